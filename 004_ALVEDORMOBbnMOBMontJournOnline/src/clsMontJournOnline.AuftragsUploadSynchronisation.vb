' Uploads every locally stored order of one order type to the central web service, one order at a
' time, and confirms each successful upload back to that service. For each order it builds a
' transfer container from the order, its appointment, positions, stock positions, working times,
' log entries, non-signature attachments and, for one order type, measurement lines. It then calls
' SynchAuftrag, and calls ConfirmNewAuftrag only if that transfer succeeds. Progress and errors go
' either to the status bar and message boxes or, in silent mode, to the
' OnMontJournAbgleichSilentProgress and OnMontJournAbgleichSilentError events. Each run ends by
' writing the current time to the registry.
Option Strict Off
Option Explicit On

Imports System.Linq
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix

Partial Public Class clsMontJournOnline
    Implements bnMOBBasis.intMOB

    'Const

    ''' <summary>
    ''' Überträgt alle neuen/geänderten Aufträge an das Zentralsystem und bestätigt den Erhalt der Änderungen
    ''' </summary>
    ''' <param name="SilentMode">Gibt an, ob die Synchronisation im Silent Modus ausgeführt wird</param>
    ''' <returns>Erfolg als boolean</returns>
    Private Function AuftragsUploadSynchronisation(ByVal SilentMode As Boolean, iMontageauftragsART As Integer) As Boolean
        ' The function's result turns False only in the Catch block, so a run where some orders
        ' fail to transfer still returns True.
        Dim bolResult As Boolean = True
        ' Set to False when any order's transfer log reports failure; the loop still carries on
        ' with the remaining orders.
        Dim bolAlleUebertragen As Boolean = True

        ' In silent mode the UI is not touched; DoEvents lets the status bar repaint before the
        ' slower data access starts.
        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = 1
            Application.DoEvents()
        End If

        ' This one instance is passed to every SynchAuftrag call, and its state is read only after
        ' the loop. Together with the per-order transfer results it decides the summary message.
        Dim oStateInfo As New de.velvoro.mob.MobStateInfo With _
                {
                    .Message = "",
                    .state = True,
                    .oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)
                }

        ' Separate state object for the confirmation calls, shared by all orders in the loop; its
        ' state is checked right after each confirmation.
        Dim oStateInfoConfirm As New de.velvoro.mob.MobStateInfo With _
                {
                    .Message = "",
                    .state = True
                }

        ' Checkpoint code, overwritten as the method progresses; the Catch block shows the last
        ' value reached, so a failure can be placed in a section of the loop.
        Dim strErr As String = "01"
        Try
            Dim oAuftraege As New List(Of bnMOBBasis.cls_Auftrag)
            ' The orders for the requested type are loaded once; their Count drives the progress
            ' texts and the final summary.
            oAuftraege = clsFunctions.getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)

            If (oAuftraege.Count > 0) Then
                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Es werden " + oAuftraege.Count.ToString + " Aufträge synchronisiert."
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es werden " + oAuftraege.Count.ToString + " Aufträge synchronisiert.", "")
                End If

                strErr = "02"
                clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragsupload: Synchronisation von insg. " + oAuftraege.Count.ToString + " Aufträgen:")
                ' Short pause, in milliseconds, before the upload loop starts; it blocks the
                ' calling thread.
                System.Threading.Thread.Sleep(500)

                For Each oAuftrag As bnMOBBasis.cls_Auftrag In oAuftraege
                    'genau einen Auftrag zum Upload aufbereiten
                    Dim oAuftragContainer As New de.velvoro.mob.MobAuftragContainer
                    strErr = "03"
                    ' Orders whose AuftrAusgefArb text is longer than 250 characters are reloaded
                    ' one by one by ID before conversion; shorter ones are used as the list query
                    ' returned them. If AuftrAusgefArb is Nothing, Length throws and the Catch
                    ' block ends the whole run.
                    If oAuftrag.AuftrAusgefArb.Length > 250 Then
                        oAuftrag = clsFunctions.getAuftrag(oAuftrag.ID, iMontageauftragsART, 0)
                    End If
                    ' The converted order supplies Montageauftragsnummer and MobileID, the keys
                    ' used by all child queries below.
                    oAuftragContainer.myAuftrag = clsFunctions.CastMOBAuftrag(oAuftrag)
                    strErr = "04"

                    ' An appointment is attached only when TerminId is positive and the lookup
                    ' returns an object; otherwise the container's Termin stays unset.
                    If (oAuftrag.TerminId > 0) Then
                        strErr = "04a"
                        Dim oTermin As bnMOBBasis.cls_Termin = clsFunctions.getTermin(oAuftrag.TerminId)
                        If (oTermin IsNot Nothing) Then
                            oAuftragContainer.Termin = clsFunctions.CastMOBTermin(oTermin)
                        End If
                    End If
                    strErr = "05"
                    'Positionen
                    For Each oPosition As bnMOBBasis.cls_Position In clsFunctions.getAuftragPositionen(oAuftragContainer.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0).oPositionen
                        ' Each child list grows the array by one per item. With three positions
                        ' the array becomes length 1, then 2, then 3. When a query returns no
                        ' items, the container field stays Nothing rather than an empty array.
                        If (Not oAuftragContainer.PositionenItemsContainer Is Nothing) Then
                            Dim intNewSize As Integer = oAuftragContainer.PositionenItemsContainer.Length + 1
                            Array.Resize(oAuftragContainer.PositionenItemsContainer, intNewSize)
                            oAuftragContainer.PositionenItemsContainer(intNewSize - 1) = clsFunctions.CastMOBPosition(oPosition)
                        Else
                            Array.Resize(oAuftragContainer.PositionenItemsContainer, 1)
                            oAuftragContainer.PositionenItemsContainer(0) = clsFunctions.CastMOBPosition(oPosition)
                        End If
                    Next
                    strErr = "11"
                    'LagerPositionen
                    For Each oPositionLager As bnMOBBasis.cls_PositionLager In clsFunctions.getAuftragPositionenLagerinfos(oAuftragContainer.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                        If (Not oAuftragContainer.PositionLagerItemsContainer Is Nothing) Then
                            Dim intNewSize As Integer = oAuftragContainer.PositionLagerItemsContainer.Length + 1
                            Array.Resize(oAuftragContainer.PositionLagerItemsContainer, intNewSize)
                            oAuftragContainer.PositionLagerItemsContainer(intNewSize - 1) = clsFunctions.CastMOBPositionLager(oPositionLager)
                        Else
                            Array.Resize(oAuftragContainer.PositionLagerItemsContainer, 1)
                            oAuftragContainer.PositionLagerItemsContainer(0) = clsFunctions.CastMOBPositionLager(oPositionLager)
                        End If
                    Next
                    strErr = "11a"
                    'Arbeitszeiten
                    For Each oArbeitszeit As bnMOBBasis.cls_Arbeitszeit In clsFunctions.getAuftragAZten(oAuftragContainer.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                        If (Not oAuftragContainer.ArbeitszeitenItemsContainer Is Nothing) Then
                            Dim intNewSize As Integer = oAuftragContainer.ArbeitszeitenItemsContainer.Length + 1
                            Array.Resize(oAuftragContainer.ArbeitszeitenItemsContainer, intNewSize)
                            oAuftragContainer.ArbeitszeitenItemsContainer(intNewSize - 1) = clsFunctions.CastMOBArbeitszeit(oArbeitszeit)
                        Else
                            Array.Resize(oAuftragContainer.ArbeitszeitenItemsContainer, 1)
                            oAuftragContainer.ArbeitszeitenItemsContainer(0) = clsFunctions.CastMOBArbeitszeit(oArbeitszeit)
                        End If
                    Next
                    strErr = "12"
                    'Log
                    For Each oAuftragLog As bnMOBBasis.cls_AuftragLog In clsFunctions.getAuftragLog(oAuftragContainer.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                        If (Not oAuftragContainer.AuftragLogItemsContainer Is Nothing) Then
                            Dim intNewSize As Integer = oAuftragContainer.AuftragLogItemsContainer.Length + 1
                            Array.Resize(oAuftragContainer.AuftragLogItemsContainer, intNewSize)
                            oAuftragContainer.AuftragLogItemsContainer(intNewSize - 1) = clsFunctions.CastMOBAuftragLog(oAuftragLog)
                        Else
                            Array.Resize(oAuftragContainer.AuftragLogItemsContainer, 1)
                            oAuftragContainer.AuftragLogItemsContainer(0) = clsFunctions.CastMOBAuftragLog(oAuftragLog)
                        End If
                    Next
                    strErr = "13"
                    'Base64-Items
                    For Each oBase64Item As bnMOBBasis.cls_Base64Item In clsFunctions.getAuftragBase64Item(oAuftragContainer.myAuftrag.MobileID, -1, iMontageauftragsART, 0)
                        ' VB evaluates the comparisons before Not, so items of kind
                        ' UnterschriftKunde or Unterschrift are skipped; every other attachment
                        ' kind is sent.
                        If (Not oBase64Item.Art = cls_Base64Item.Base64ItemArt.UnterschriftKunde And Not oBase64Item.Art = cls_Base64Item.Base64ItemArt.Unterschrift) Then
                            If (Not oAuftragContainer.Base64ItemsContainer Is Nothing) Then
                                Dim intNewSize As Integer = oAuftragContainer.Base64ItemsContainer.Length + 1
                                Array.Resize(oAuftragContainer.Base64ItemsContainer, intNewSize)
                                oAuftragContainer.Base64ItemsContainer(intNewSize - 1) = clsFunctions.CastMOBBase64Item(oBase64Item)
                            Else
                                Array.Resize(oAuftragContainer.Base64ItemsContainer, 1)
                                oAuftragContainer.Base64ItemsContainer(0) = clsFunctions.CastMOBBase64Item(oBase64Item)
                            End If
                        End If
                    Next
                    strErr = "14"

                    strErr = "15"
                    'Aufmasszeilen übergeben - nur bei Projekten!
                    If (iMontageauftragsART = 4) Then
                        ' Measurement lines are also looked up by MobileID and are read from the
                        ' oAufmasszeilen list of the returned object.
                        For Each oAufmasszeiele As bnMOBBasis.cls_ProjektAufmass In clsFunctions.getAuftragAufmasse(oAuftragContainer.myAuftrag.MobileID, iMontageauftragsART, 0).oAufmasszeilen
                            If (Not oAuftragContainer.AufmassItemsContainer Is Nothing) Then
                                Dim intNewSize As Integer = oAuftragContainer.AufmassItemsContainer.Length + 1
                                Array.Resize(oAuftragContainer.AufmassItemsContainer, intNewSize)
                                oAuftragContainer.AufmassItemsContainer(intNewSize - 1) = clsFunctions.CastMOBProjektAufmass(oAufmasszeiele)
                            Else
                                Array.Resize(oAuftragContainer.AufmassItemsContainer, 1)
                                oAuftragContainer.AufmassItemsContainer(0) = clsFunctions.CastMOBProjektAufmass(oAufmasszeiele)
                            End If
                        Next
                    End If
                    strErr = "16"

                    'Webservice zur Übertragung ausführen
                    objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                    ' Sends the complete container for this single order. The returned transfer
                    ' log decides whether a confirmation follows; oStateInfo is reused by the next
                    ' order's call.
                    Dim objTransferLog As de.velvoro.mob.MobAuftragTransferLog = objConnector.objService.SynchAuftrag(objConnector.objAuth, oStateInfo, oAuftragContainer, objSettings.ALVEDORUserID)
                    strErr = "17"

                    If objTransferLog.TransferSuccess = True Then
                        ' Old and new status are both the order's current MOBStatus, so the
                        ' confirmation passes the status through unchanged.
                        Dim iNewStatus As Integer = oAuftrag.MOBStatus
                        Dim iAlterStatus As Integer = oAuftrag.MOBStatus
                        'Auftragsstatus wird wieder auf den alten Status gesetzt! WICHTIG!
                        objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                        ' Uses the MontJournID from this order's transfer log to confirm receipt;
                        ' its outcome is reported through oStateInfoConfirm.
                        objConnector.objService.ConfirmNewAuftrag(objConnector.objAuth, oStateInfoConfirm, objTransferLog.MontJournID, objSettings.ALVEDORUserID, "Auftrag mit Zentralsystem synchronisiert", iAlterStatus, iNewStatus)
                        strErr = "17a"

                        'Transfer wird in lokaler Logging-Datei protokolliert
                        If (oStateInfoConfirm.state = True) Then
                            clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Synchronisation erfolgreich durchgeführt (mobile ID=" + oAuftrag.ID.ToString + "/Auftragsnummer=" + oAuftrag.Montageauftragsnummer + ")")

                            If (SilentMode = False) Then
                                MeBase.bnStatusProgressText = "Synchronisation des Auftrags '" + oAuftrag.Montageauftragsnummer + "' erfolgreich."
                                Application.DoEvents()
                            Else
                                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Synchronisation des Auftrags '" + oAuftrag.Montageauftragsnummer + "' erfolgreich.", "")
                            End If
                        Else
                            clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Die Bestätigung der Synchronisation verlief nicht erfolgreich: (mobile ID=" + oAuftrag.ID.ToString + "/Auftragsnummer=" + oAuftrag.Montageauftragsnummer + ") - StateInfoConfirm-Message: " + oStateInfoConfirm.Message)

                            If (SilentMode = False) Then
                                ' In interactive mode this message box halts the loop until the
                                ' user closes it.
                                MessageBox.Show("Die Bestätigung der Synchronisation verlief nicht erfolgreich: " + oStateInfoConfirm.Message)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Die Bestätigung der Synchronisation verlief nicht erfolgreich.", "Die Bestätigung der Synchronisation verlief nicht erfolgreich: " + oStateInfoConfirm.Message)
                            End If
                        End If
                    Else
                        ' Only the log file receives the failure reason; no message is shown per
                        ' order, and the summary after the loop reports the overall result.
                        clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Synchronisation fehlgeschlagen (mobile ID=" + oAuftrag.ID.ToString + "/Auftragsnummer=" + oAuftrag.Montageauftragsnummer + ") - Logfile-TransferMessage:" + objTransferLog.TransferMessage)
                        bolAlleUebertragen = False
                    End If
                Next

                strErr = "18"
                ' The count is the number of orders loaded, not the number transferred. It is
                ' reported as successful only if oStateInfo.state is still True and every transfer succeeded.
                If oStateInfo.state = True AndAlso bolAlleUebertragen Then
                    clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Aufträge erfolgreich synchronisiert: " + oAuftraege.Count.ToString)

                    If (SilentMode = False) Then
                        MeBase.bnStatusProgressText = oAuftraege.Count.ToString + " Aufträge erfolgreich synchronisiert"
                        Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, oAuftraege.Count.ToString + " Aufträge erfolgreich synchronisiert", "")
                    End If
                    System.Threading.Thread.Sleep(500)
                Else
                    ' Reached when any transfer failed or oStateInfo came back with state False;
                    ' the text tells the user to check the log file.
                    clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Es konnten nicht alle Aufträge erfolgreich synchronisiert werden.")

                    If (SilentMode = False) Then
                        ' The appended message is whatever oStateInfo.Message holds after the last
                        ' SynchAuftrag call.
                        MessageBox.Show("Es konnten nicht alle Aufträge erfolgreich synchronisiert werden. " + vbNewLine + "Für nähere Informationen sehen Sie sich bitte das Logfile an." + vbNewLine + vbNewLine + "Webservice Ausführung nicht erfolgreich: " + oStateInfo.Message)
                    Else
                        RaiseEvent OnMontJournAbgleichSilentError(False, "Es konnten nicht alle Aufträge erfolgreich synchronisiert werden.", "Es konnten nicht alle Aufträge erfolgreich synchronisiert werden. " + vbNewLine + "Für nähere Informationen sehen Sie sich bitte das Logfile an." + vbNewLine + vbNewLine + "Webservice Ausführung nicht erfolgreich: " + oStateInfo.Message)
                    End If
                End If
                strErr = "19"
            Else
                'keine Aufträge vorhanden!
                clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Keine Aufträge zur Synchronisation gefunden")

                If (SilentMode = False) Then
                    MeBase.bnStatusProgressText = "Keine Aufträge zur Synchronisation gefunden"
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Aufträge zur Synchronisation gefunden", "")
                End If
                ' Longer pause of one second here, so the status text stays visible before control
                ' returns.
                System.Threading.Thread.Sleep(1000)
            End If

            If SilentMode = False Then
                Application.DoEvents()
            End If
        Catch ex As Exception
            ' Any exception, whether from data access, conversion or a web service call, stops the
            ' remaining orders. Orders already sent and confirmed stay uploaded.
            bolResult = False
            clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragssynchronisation: Lokale Exception beim Synchronisieren von Aufträgen: " + ex.Message)
            If SilentMode = False Then
                ' A progress value of -1 is set only on this error path before the dialog appears.
                MeBase.bnStatusProgress = -1
                Application.DoEvents()
                ' The checkpoint code shows the section reached. For example, "05" means the
                ' failure happened after the appointment step and before stock positions, that is,
                ' while loading or converting positions.
                MessageBox.Show("Fehler beim Synchronisieren von Aufträgen, bei " + strErr + vbNewLine + ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                ' In silent mode the error event carries a short text and a detailed text with the
                ' exception message, but not the checkpoint code.
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Synchronisieren von Aufträgen.", "Fehler beim Synchronisieren von Aufträgen: " + ex.Message)
            End If
        End Try

        If SilentMode = False Then
        End If

        ' Runs after the Try block on every path, including failures and exceptions. The timestamp
        ' is stored as a culture-formatted string under LastMAJSync.
        clsRegistry.ValueToRegistry(DateTime.Now.ToString, RegValueApp, "LastMAJSync")

        ' True unless an exception was caught; per-order transfer or confirmation failures do not
        ' affect this value.
        Return bolResult
    End Function

End Class
