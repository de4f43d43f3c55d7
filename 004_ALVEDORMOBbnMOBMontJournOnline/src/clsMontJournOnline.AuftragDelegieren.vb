' Hands a mobile order over to another staff member through a web service, in two variants that
' share the same UI and logging pattern. The full variant packs the order, appointment, positions,
' stock infos, working times, log entries and non-signature attachments into one container and
' uploads it. It then confirms the new server record with the id that the upload returned, and
' deletes the local order only after that confirmation succeeds. The online variant sends just the
' order and appointment, with no follow-up call. Both run synchronously on the UI thread, use the
' connector's proxy and credentials and the timeout and user id from objSettings, pump messages
' with Application.DoEvents, write each step to the "LogDatenaustausch" log and report problems in
' message boxes.
Option Strict Off
Option Explicit On

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Threading
Imports System.Web.Services


Partial Public Class clsMontJournOnline
    Implements ALVEDOR.MOB.melriTix.intMOB

#Region "Webservice"

    ''' <summary>
    ''' Delegates one order with its positions, stock info, working times, history and attachments,
    ''' then confirms it and deletes the local copy. Returns False when an exception is caught or an
    ''' upload fails. Confirmation failures are logged and shown, but the function still returns True.
    ''' </summary>
    Private Function AuftragDelegieren(ByVal oAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag, ByVal oTermin As ALVEDOR.MOB.melriTix.cls_Termin, _
                                       ByVal iPersonalNr As Integer, ByVal iStatusNachAbschluss As Integer, ByRef sInnerMessage As String) As Boolean

        ' Return value: only the failed-upload branch and the Catch set it to False.
        Dim resultOK As Boolean = True

        Dim bInnerResult As Object = False

        ' With Option Strict Off the Object is compared late-bound, and False satisfies the second
        ' test, so the block always runs.
        If bInnerResult = True Or bInnerResult = False Then

            ' Two separate state objects: this one carries the upload result into the final
            ' summary, and the next one carries only the confirmation result, so a failed
            ' confirmation does not change the summary.
            Dim oDEStateInfo As New de.velvoro.mob.MobStateInfo
            Dim oDEStateInfoAuftragBestaetigen As New de.velvoro.mob.MobStateInfo

            ' The work runs on the UI thread, so DoEvents lets the form repaint the marquee and
            ' text before the blocking web calls start.
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Marquee
            Application.DoEvents()

            ' Both states start as success with an empty message, which the summary and the
            ' confirmation check rely on.
            oDEStateInfo.Message = ""
            oDEStateInfo.state = True
            oDEStateInfoAuftragBestaetigen.Message = ""
            oDEStateInfoAuftragBestaetigen.state = True

            Try

                'Aufträge sammeln
                Dim oAuftraege As New List(Of ALVEDOR.MOB.melriTix.cls_Auftrag)

                ' The list holds exactly the one order passed in, so Count is 1 and the status
                ' text reads "Es werden 1 Aufträge delegiert."
                oAuftraege.Add(oAuftrag)

                If oAuftraege.Count > 0 Then
                    MeBase.bnStatusProgressText = "Es werden " & oAuftraege.Count.ToString & " Aufträge delegiert."
                    Application.DoEvents()
                    logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Upload von insg. " & oAuftraege.Count.ToString & " zu delegierenden Aufträgen:")

                    ' A half-second pause keeps the status text readable before the upload blocks
                    ' the form.
                    Thread.Sleep(500)

                    For Each oSingleAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag In oAuftraege
                        Dim oAuftragPAC As New de.velvoro.mob.MobAuftragContainer

                        ' An order whose AuftrAusgefArb text is longer than 250 characters is
                        ' reloaded by ID and type. The reloaded instance replaces the loop
                        ' variable and is used for the upload, the confirmation, the log lines and
                        ' the delete. A Nothing AuftrAusgefArb raises here and ends in the Catch
                        ' with False.
                        If oSingleAuftrag.AuftrAusgefArb.Length > 250 Then
                            oSingleAuftrag = getAuftrag(oSingleAuftrag.ID, oSingleAuftrag.MontageauftragsART, 0)
                        End If

                        ' The order is converted first, because every lookup below is keyed on the
                        ' converted order's Montageauftragsnummer and MontageauftragsART, not on
                        ' the local object.
                        oAuftragPAC.myAuftrag = CastMOBAuftrag(oSingleAuftrag)
                        oAuftragPAC.Termin = CastMOBTermin(oTermin)

                        ' Positions come from the oPositionen member of the lookup result. Each
                        ' one grows the array by one: the first creates length 1 and fills index
                        ' 0, the second resizes to 2 and fills index 1, and so on, so order is
                        ' preserved. With no positions the container stays Nothing.
                        For Each oPosition As ALVEDOR.MOB.melriTix.cls_Position In getAuftragPositionen(oAuftragPAC.myAuftrag.Montageauftragsnummer, oAuftragPAC.myAuftrag.MontageauftragsART, 0).oPositionen
                            If Not oAuftragPAC.PositionenItemsContainer Is Nothing Then
                                Dim count As Integer = oAuftragPAC.PositionenItemsContainer.Length + 1
                                Array.Resize(oAuftragPAC.PositionenItemsContainer, count)
                                oAuftragPAC.PositionenItemsContainer(count - 1) = CastMOBPosition(oPosition)
                                ' This only drops the local reference; the array keeps the
                                ' converted element.
                                oPosition = Nothing
                            Else
                                Array.Resize(oAuftragPAC.PositionenItemsContainer, 1)
                                oAuftragPAC.PositionenItemsContainer(0) = CastMOBPosition(oPosition)
                                oPosition = Nothing
                            End If
                        Next

                        ' Stock infos use the same grow-by-one pattern, so zero results leave
                        ' PositionLagerItemsContainer as Nothing instead of an empty array.
                        For Each oPositionLager As ALVEDOR.MOB.melriTix.cls_PositionLager In getAuftragPositionenLagerinfos(oAuftragPAC.myAuftrag.Montageauftragsnummer, oAuftragPAC.myAuftrag.MontageauftragsART, 0)
                            If Not oAuftragPAC.PositionLagerItemsContainer Is Nothing Then
                                Dim count As Integer = oAuftragPAC.PositionLagerItemsContainer.Length + 1
                                Array.Resize(oAuftragPAC.PositionLagerItemsContainer, count)
                                oAuftragPAC.PositionLagerItemsContainer(count - 1) = CastMOBPositionLager(oPositionLager)
                                oPositionLager = Nothing
                            Else
                                Array.Resize(oAuftragPAC.PositionLagerItemsContainer, 1)
                                oAuftragPAC.PositionLagerItemsContainer(0) = CastMOBPositionLager(oPositionLager)
                                oPositionLager = Nothing
                            End If
                        Next

                        ' Working times follow the same pattern: three entries give an array of
                        ' length 3, and none leave the container Nothing.
                        For Each oAZToMobile As ALVEDOR.MOB.melriTix.cls_Arbeitszeit In getAuftragAZten(oAuftragPAC.myAuftrag.Montageauftragsnummer, oAuftragPAC.myAuftrag.MontageauftragsART, 0)
                            If Not oAuftragPAC.ArbeitszeitenItemsContainer Is Nothing Then
                                Dim count As Integer = oAuftragPAC.ArbeitszeitenItemsContainer.Length + 1
                                Array.Resize(oAuftragPAC.ArbeitszeitenItemsContainer, count)
                                oAuftragPAC.ArbeitszeitenItemsContainer(count - 1) = CastMOBArbeitszeit(oAZToMobile)

                            Else
                                Array.Resize(oAuftragPAC.ArbeitszeitenItemsContainer, 1)
                                oAuftragPAC.ArbeitszeitenItemsContainer(0) = CastMOBArbeitszeit(oAZToMobile)
                            End If
                        Next

                        ' Log entries for the order are appended in lookup order with the same
                        ' pattern.
                        For Each oAuftragLog As ALVEDOR.MOB.melriTix.cls_AuftragLog In getAuftragLog(oAuftragPAC.myAuftrag.Montageauftragsnummer, oAuftragPAC.myAuftrag.MontageauftragsART, 0)
                            If Not oAuftragPAC.AuftragLogItemsContainer Is Nothing Then
                                Dim count As Integer = oAuftragPAC.AuftragLogItemsContainer.Length + 1
                                Array.Resize(oAuftragPAC.AuftragLogItemsContainer, count)
                                oAuftragPAC.AuftragLogItemsContainer(count - 1) = CastMOBAuftragLog(oAuftragLog)

                                oAuftragLog = Nothing
                            Else
                                Array.Resize(oAuftragPAC.AuftragLogItemsContainer, 1)
                                oAuftragPAC.AuftragLogItemsContainer(0) = CastMOBAuftragLog(oAuftragLog)

                                oAuftragLog = Nothing
                            End If
                        Next

                        ' Unlike the other lookups, attachments are fetched by the order's
                        ' MobileID with -1 as the second argument.
                        For Each oBase64 As ALVEDOR.MOB.melriTix.cls_Base64Item In getAuftragBase64Item(oAuftragPAC.myAuftrag.MobileID, -1, oAuftragPAC.myAuftrag.MontageauftragsART, 0)
                            ' The two signatures (Art 1 and 2) are never sent with the handover.
                            If Not oBase64.Art = cls_Base64Item.Base64ItemArt.Unterschrift And Not oBase64.Art = cls_Base64Item.Base64ItemArt.UnterschriftKunde Then

                                ' Only non-signature items reach this point, so if every
                                ' attachment is a signature the container stays Nothing.
                                If Not oAuftragPAC.Base64ItemsContainer Is Nothing Then
                                    Dim count As Integer = oAuftragPAC.Base64ItemsContainer.Length + 1
                                    Array.Resize(oAuftragPAC.Base64ItemsContainer, count)
                                    oAuftragPAC.Base64ItemsContainer(count - 1) = CastMOBBase64Item(oBase64)

                                    oBase64 = Nothing
                                Else
                                    Array.Resize(oAuftragPAC.Base64ItemsContainer, 1)
                                    oAuftragPAC.Base64ItemsContainer(0) = CastMOBBase64Item(oBase64)

                                    oBase64 = Nothing
                                End If
                            End If

                        Next
                        ' The upload timeout from settings is set on the shared proxy just before
                        ' each call; it is set again before the confirmation.
                        objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                        ' Sends the container with the settings user id, the receiving staff
                        ' number and the status to apply after completion. A Nothing transfer log
                        ' would raise on the next line and end in the Catch.
                        Dim oTransferLog As de.velvoro.mob.MobAuftragTransferLog = objConnector.objService.DelegiereAuftrag(objConnector.objAuth, oDEStateInfo, oAuftragPAC, objSettings.ALVEDORUserID, iPersonalNr, iStatusNachAbschluss)

                        ' A failed upload is logged and marks oDEStateInfo as failed, and the local
                        ' order stays. The summary further down reads oDEStateInfo.
                        If oTransferLog.TransferSuccess Then
                            'rückübertragung erfolgreich -> Auftrag wurde angelegt, jetzt erfolgt die Bestätigung um den Status zu ändern
                            objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                            ' The confirmation refers to the server record by the MontJournID from
                            ' the transfer log, and passes a fixed reason text, the order's
                            ' current MOBStatus and -1.
                            objConnector.objService.ConfirmNewAuftrag(objConnector.objAuth, oDEStateInfoAuftragBestaetigen, oTransferLog.MontJournID, objSettings.ALVEDORUserID, "Auftrag zurückübertragen und delegiert", oSingleAuftrag.MOBStatus, -1)

                            ' The local order is deleted only after a confirmed upload. If the
                            ' confirmation fails, the order stays on the device even though the
                            ' server already holds the handed-over copy.
                            If oDEStateInfoAuftragBestaetigen.state Then
                                'delete mobile auftrag
                                deleteAuftrag(oSingleAuftrag.ID, oSingleAuftrag.MontageauftragsART, 0)

                                ' The log line names both the local ID and the order number, so
                                ' the upload can be matched to the server record.
                                logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Upload erfolgreich durchgeführt (mobile ID=" & oSingleAuftrag.ID.ToString & "/Auftragsnummer=" & oSingleAuftrag.Montageauftragsnummer & ")")

                                MeBase.bnStatusProgressText = "Delegieren des Auftrags '" & oSingleAuftrag.Montageauftragsnummer & "' erfolgreich."
                                Application.DoEvents()
                            Else
                                logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Die Bestätigung der Rückübertragung verlief nicht erfolgreich: (mobile ID=" & oSingleAuftrag.ID.ToString & "/Auftragsnummer=" & oSingleAuftrag.Montageauftragsnummer & ") - StateInfoConfirm-Message: " & oDEStateInfoAuftragBestaetigen.Message)
                                ' The message box blocks until dismissed, then processing
                                ' continues to the summary, which still reports success.
                                MessageBox.Show("Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & oDEStateInfoAuftragBestaetigen.Message)
                            End If


                        Else

                            ' The service's TransferMessage is logged here and is not shown to the
                            ' user; the dialog below points to the log file.
                            logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Upload fehlgeschlagen (mobile ID=" & oSingleAuftrag.ID.ToString & "/Auftragsnummer=" & oSingleAuftrag.Montageauftragsnummer & ") - Logfile-TransferMessage:" & oTransferLog.TransferMessage)
                            oDEStateInfo.state = False
                            resultOK = False

                        End If


                    Next

                    ' Both state objects start as True, so success is reported unless the service
                    ' call or a failed upload sets state to False.
                    If oDEStateInfo.state Then
                        ' Count is 1 here, so the log and status report one delegated order.
                        logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Aufträge erfolgreich zurückübertragen: " & oAuftraege.Count.ToString)

                        MeBase.bnStatusProgressText = oAuftraege.Count.ToString & " Aufträge erfolgreich delegiert"
                        Application.DoEvents()
                        ' The pause keeps the success text visible before control returns to the
                        ' caller.
                        Thread.Sleep(500)
                    Else
                        logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden.")

                        ' The dialog appends oDEStateInfo.Message, which is empty unless the
                        ' service call filled it in.
                        MessageBox.Show("Es konnten nicht alle Aufträge erfolgreich delegiert werden. " & vbCrLf & _
                                        "Für nähere Informationen sehen Sie sich bitte das Logfile an." & vbCrLf & vbCrLf & _
                                        "Webservice Ausführung nicht erfolgreich: " & oDEStateInfo.Message)
                    End If

                Else

                    ' This branch needs an empty list; with the single order added above, Count is
                    ' 1 and it is not reached.
                    logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Keine Aufträge zur Rückübertragung gefunden")

                    MeBase.bnStatusProgressText = "Keine Aufträge zum Delegieren gefunden"
                    Application.DoEvents()
                    Thread.Sleep(1000)

                End If

                ' A final pump so the last status text is painted before returning.
                Application.DoEvents()

            Catch ex As Exception

                ' Any exception, including a web timeout or a failed lookup, makes the result
                ' False, even if the upload had already succeeded.
                resultOK = False

                ' Stops the marquee so the form no longer shows activity while the error box is
                ' open.
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.None
                Application.DoEvents()

                ' The exception is logged before the blocking dialog, so the log entry exists even
                ' if the user leaves the box open.
                logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Lokale Exception beim Upload von abgeschlossenen Aufträgen: " & ex.Message)

                MessageBox.Show("Fehler beim Delegieren von Aufträgen: " & ex.Message, "Fehler", MessageBoxButtons.OK, _
                                      MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End Try

        End If

        ' True means no upload failed and no exception occurred; a failed confirmation still
        ' returns True.
        Return resultOK

    End Function


    ''' <summary>
    ''' Online-only handover: sends just the order and appointment, with no positions, stock, times,
    ''' history or attachments. No confirmation or local delete follows. Returns False on an
    ''' exception or a failed handover.
    ''' </summary>
    Private Function AuftragDelegierenOnline(ByVal oAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag, ByVal oTermin As ALVEDOR.MOB.melriTix.cls_Termin, _
                                       ByVal iPersonalNr As Integer, ByVal iStatusNachAbschluss As Integer) As Boolean

        ' Only a failed handover or the Catch sets this to False.
        Dim resultOK As Boolean = True

        Dim bInnerResult As Object = False

        ' As in the full variant, the late-bound test on False always holds, so the body runs.
        If bInnerResult = True Or bInnerResult = False Then

            Dim oDEStateInfo As New de.velvoro.mob.MobStateInfo
            Dim oDEStateInfoAuftragBestaetigen As New de.velvoro.mob.MobStateInfo

            ' The status and marquee are shown before the web call, since it blocks the UI thread.
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Marquee
            Application.DoEvents()

            ' The summary below treats state True as success, so it starts that way.
            oDEStateInfo.Message = ""
            oDEStateInfo.state = True
            oDEStateInfoAuftragBestaetigen.Message = ""
            oDEStateInfoAuftragBestaetigen.state = True

            Try

                'Aufträge sammeln
                Dim oAuftraege As New List(Of ALVEDOR.MOB.melriTix.cls_Auftrag)


                ' One order only, so Count is 1 and the loop runs once.
                oAuftraege.Add(oAuftrag)
                If oAuftraege.Count > 0 Then
                    MeBase.bnStatusProgressText = "Es werden " & oAuftraege.Count.ToString & " Aufträge delegiert."
                    Application.DoEvents()
                    logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Upload von insg. " & oAuftraege.Count.ToString & " zu delegierenden Aufträgen:")

                    Thread.Sleep(500)

                    For Each oSingleAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag In oAuftraege

                        ' The container carries only the converted order and appointment; its
                        ' other item containers stay unset.
                        Dim oAuftragPAC As New de.velvoro.mob.MobAuftragContainer
                        oAuftragPAC.myAuftrag = CastMOBAuftrag(oSingleAuftrag)
                        oAuftragPAC.Termin = CastMOBTermin(oTermin)

                        ' The same upload timeout from settings applies to this lighter call.
                        objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                        ' Same arguments as the full handover, but the online-only service method
                        ' is called.
                        Dim oTransferLog As de.velvoro.mob.MobAuftragTransferLog = objConnector.objService.DelegiereAuftragNurOnline(objConnector.objAuth, oDEStateInfo, oAuftragPAC, objSettings.ALVEDORUserID, iPersonalNr, iStatusNachAbschluss)
                        ' On failure the service's TransferMessage is logged, and both the summary
                        ' state and the return value are marked as failed.
                        If Not oTransferLog.TransferSuccess Then
                            logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Upload fehlgeschlagen (mobile ID=" & oSingleAuftrag.ID.ToString & "/Auftragsnummer=" & oSingleAuftrag.Montageauftragsnummer & ") - Logfile-TransferMessage:" & oTransferLog.TransferMessage)
                            oDEStateInfo.state = False
                            resultOK = False
                        End If
                    Next

                    ' Success here depends on oDEStateInfo.state, which a failed handover also
                    ' sets to False.
                    If oDEStateInfo.state Then
                        logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Aufträge erfolgreich zurückübertragen: " & oAuftraege.Count.ToString)

                        ' Count is 1, so the status reads "1 Aufträge erfolgreich delegiert".
                        MeBase.bnStatusProgressText = oAuftraege.Count.ToString & " Aufträge erfolgreich delegiert"
                        Application.DoEvents()
                        Thread.Sleep(500)
                    Else
                        logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden.")

                        ' Shows the service's message, which is empty unless the service filled it
                        ' in.
                        MessageBox.Show("Es konnten nicht alle Aufträge erfolgreich delegiert werden. " & vbCrLf & _
                                        "Für nähere Informationen sehen Sie sich bitte das Logfile an." & vbCrLf & vbCrLf & _
                                        "Webservice Ausführung nicht erfolgreich: " & oDEStateInfo.Message)
                    End If

                Else

                    ' Only reachable with an empty list, which the single Add above rules out.
                    logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Keine Aufträge zur Rückübertragung gefunden")

                    MeBase.bnStatusProgressText = "Keine Aufträge zum Delegieren gefunden"
                    Application.DoEvents()
                    Thread.Sleep(1000)

                End If

                ' Repaints the last status before returning to the caller.
                Application.DoEvents()

            Catch ex As Exception

                ' An exception makes the result False whether or not the handover reached the
                ' server.
                resultOK = False

                ' Clears the marquee before the error dialog.
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.None
                Application.DoEvents()

                ' The log text matches the full variant, so entries from the two variants look the
                ' same in the log file.
                logFileAppendLine("LogDatenaustausch", "Auftragsdelegieren: Lokale Exception beim Upload von abgeschlossenen Aufträgen: " & ex.Message)

                MessageBox.Show("Fehler beim Delegieren von Aufträgen: " & ex.Message, "Fehler", MessageBoxButtons.OK, _
                                      MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End Try

        End If

        ' True only when the handover reported success and no exception occurred.
        Return resultOK

    End Function


#End Region


End Class
