' Shows and applies server-side changes to local orders once the form is first displayed. The
' caller hands over the local orders, the changes keyed by MontJournID and the new server order
' data through initUpdateDaten before showing the form. verarbeiteAktualisierungen matches each
' key to a local order, writes a header row and one row per change to the grid, sorts the changes
' by ActionKey and passes each group to its handler. Withdrawals delete the local order, detail
' changes overwrite local fields from the new data, and unknown types are rejected. Each handler
' then confirms its changes to the web service through ConfirmAuftragsAenderungen.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsRegistry
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.de.velvoro
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Public Class frmAuftragsaktualisierung

    ''' <summary>
    ''' Settings passed in by the constructor; they supply the user IDs, the service timeout and the
    ''' archive and extended-log switches that the handlers read.
    ''' </summary>
    Private objSettings As clsSettings
    ''' <summary>
    ''' Service connection passed in by the constructor; objService and objAuth from it are used for
    ''' every ConfirmAuftragsAenderungen call.
    ''' </summary>
    Private objConnector As clsConnector

    ''' <summary>
    ''' When True, the handlers skip status-bar text, DoEvents calls and error message boxes, so
    ''' failures during confirmation pass without any visible sign.
    ''' </summary>
    Private SilentMode As Boolean = False
    ''' <summary>
    ''' Guard set after the first Shown event, so processing runs once even if the form is shown
    ''' again.
    ''' </summary>
    Private bAusgeführt As Boolean = False

    ''' <summary>
    ''' Local orders; verarbeiteAktualisierungen scans this list in order to find the entry whose
    ''' MontJournID equals a change key.
    ''' </summary>
    Friend myAufträge As New List(Of cls_Auftrag)
    Friend objMobAuftragsAenderungenCheckLog As New MobTerminVerschiebungCheckLog
    ''' <summary>
    ''' Changes from the server keyed by MontJournID; a Nothing value here makes
    ''' verarbeiteAktualisierungen skip all processing and only resize the grid.
    ''' </summary>
    Friend myÄnderungsliste As New Dictionary(Of Integer, List(Of MobTerminVerschiebungMM))
    ''' <summary>
    ''' New order data keyed by MontJournID; the detail handler uses an entry only when its
    ''' MobAuftragContainerItemsContainer holds exactly one item.
    ''' </summary>
    Friend myAuftragsNeuListe As New Dictionary(Of Integer, MobAufträgeContainer)

    ''' <summary>
    ''' Stores only settings and connector; the order and change data arrive separately through
    ''' initUpdateDaten, which has to run before the form is shown.
    ''' </summary>
    Public Sub New(ByVal myObjSettings As clsSettings, ByVal myObjConnector As clsConnector, ByVal sParam1 As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, because the Shown handler starts processing with
    ''' whatever the fields hold at that moment.
    ''' </summary>
    Public Sub initUpdateDaten(ByVal lmyAufträge As List(Of cls_Auftrag), _
                                ByVal lobjMobAACL As MobTerminVerschiebungCheckLog, _
                                 ByVal lmyÄnderungsliste As Dictionary(Of Integer, List(Of MobTerminVerschiebungMM)), _
                                 ByVal lmyAuftragsNeuListe As Dictionary(Of Integer, MobAufträgeContainer))

        ' The fields take the caller's references, so the Editdate, MMSync and other flags the
        ' handlers set on the change objects are also visible to the caller afterwards.
        myAufträge = lmyAufträge
        objMobAuftragsAenderungenCheckLog = lobjMobAACL
        myÄnderungsliste = lmyÄnderungsliste
        myAuftragsNeuListe = lmyAuftragsNeuListe

    End Sub

    ''' <summary>
    ''' Puts the global status display into marquee mode with a fixed text; DoEvents lets the UI
    ''' repaint before longer work blocks the thread.
    ''' </summary>
    Public Sub setSplash()

        bnStatusProgress = enuStatusProgress.marquee
        bnStatusProgressText = "Änderungen an Auftragen durchführen"
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Appends one grid row from a clsGridzeile; each addZeile helper builds its row object and
    ''' ends here.
    ''' </summary>
    Friend Sub addRow(ByVal myZeile As clsGridzeile)

        Dim r = Grid_Aktualisierungen.Rows.Add()
        ' Row height scales with the row object's iRowSize; for example, an iRowSize of 3 with a
        ' default row height of 20 gives a 60-pixel row.
        r.Height = myZeile.iRowSize * Grid_Aktualisierungen.Rows.DefaultSize

        ' Only MontJournID, order number and the text column are written to the grid; iStatus and
        ' iActionKey on the row object are not shown.
        Grid_Aktualisierungen.SetData(r.Index, "fkMontJournID", myZeile.fkMontJournID, False)
        Grid_Aktualisierungen.SetData(r.Index, "AuftrNr", myZeile.sMontageauftragsnummer, False)
        Grid_Aktualisierungen.SetData(r.Index, "Betreff", myZeile.sBetreffBezeichnung, False)

    End Sub

    ''' <summary>
    ''' Runs processing in Shown rather than Load, so the form is already visible while rows are
    ''' added and the status bar changes.
    ''' </summary>
    Private Sub frmAuftragsaktualisierung_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        If (Not bAusgeführt) Then
            verarbeiteAktualisierungen()
            bAusgeführt = True
        End If

    End Sub

    ''' <summary>
    ''' Restores the stored window placement under a fixed registry key; FormClosing saves it under
    ''' the same key.
    ''' </summary>
    Private Sub frmAuftragsaktualisierung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormFromRegistry(Me, "bnMOBMontJournOnline_frmAuftragsaktualisierung", True)

    End Sub

    Private Sub frmAuftragsaktualisierung_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        FormToRegistry(Me, "bnMOBMontJournOnline_frmAuftragsaktualisierung", True)

    End Sub

    Private Sub frmAuftragsaktualisierung_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub but_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' For each changed MontJournID: find the local order, list the order and its changes in the
    ''' grid, sort the changes by ActionKey and process each group.
    ''' </summary>
    Private Sub verarbeiteAktualisierungen()

        'Terminverschiebungen sollen hier immer zuerst abgehandelt werden, wenn vorhanden
        If Not myÄnderungsliste Is Nothing Then
            ' Keys without a matching local order are skipped entirely: no grid row appears and
            ' their changes are not confirmed to the service.
            For Each iID As Integer In myÄnderungsliste.Keys
                Dim myAuftrag As cls_Auftrag = Nothing
                For Each o As cls_Auftrag In myAufträge
                    If o.MontJournID = iID Then
                        myAuftrag = o
                        Exit For
                    End If
                Next
                ' Only after a match is the header row added, so every change row appears directly
                ' below the row of its order.
                If Not myAuftrag Is Nothing Then
                    addZeileAuftrag(myAuftrag)
                    'für jede mögliche Art von Auftragsänderung einzelne Teillisten erstellen
                    Dim myAenderungenTV As New List(Of MobTerminVerschiebungMM)
                    Dim myAenderungenAE As New List(Of MobTerminVerschiebungMM)
                    Dim myAenderungenAD As New List(Of MobTerminVerschiebungMM)
                    Dim myAenderungenUK As New List(Of MobTerminVerschiebungMM)
                    'MM-Änderungen durchgehen und Aufträge in ihre Teillisten sortieren
                    Dim myAenderungen As List(Of MobTerminVerschiebungMM) = myÄnderungsliste(iID)
                    ' Each change gets its own grid row before it is sorted, so unknown types are
                    ' shown as well.
                    For Each oAenderung As MobTerminVerschiebungMM In myAenderungen
                        addZeileAenderung(oAenderung)
                        ' Sorting example: ActionKey -1 or 0 goes to the schedule list, 1 to
                        ' details, 2 to withdrawal, and any other value such as 5 to the unknown
                        ' list; addZeileAenderung labels rows with the same mapping.
                        Select Case oAenderung.ActionKey
                            Case -1, 0
                                myAenderungenTV.Add(oAenderung)
                            Case 1
                                myAenderungenAD.Add(oAenderung)
                            Case 2
                                myAenderungenAE.Add(oAenderung)
                            Case Else
                                myAenderungenUK.Add(oAenderung)
                        End Select
                    Next
                    'die einzelnen Teillisten gemäß Special-Code abarbeiten
                    verarbeiteAktualisierungenTerminverschiebungen(myAenderungenTV, myAuftrag)
                    verarbeiteAktualisierungenAuftragsentzug(myAenderungenAE, myAuftrag)
                    verarbeiteAktualisierungenDetaildaten(myAenderungenAD, myAuftrag)
                    verarbeiteAktualisierungenUnbekannt(myAenderungenUK, myAuftrag)
                End If
            Next
        End If

        ' Columns and rows are resized once after all rows exist, so multi-line texts such as the
        ' change descriptions fit.
        Grid_Aktualisierungen.AutoSizeCols()
        Grid_Aktualisierungen.AutoSizeRows()

        ' Resets the global progress display once all orders have been handled.
        bnStatusProgress = -1

    End Sub

    ''' <summary>
    ''' Receives the changes with ActionKey -1 or 0 for one order; it is called for every matched
    ''' order, including those with an empty list.
    ''' </summary>
    Private Sub verarbeiteAktualisierungenTerminverschiebungen(ByRef myAenderungen As List(Of MobTerminVerschiebungMM), ByRef myAuftragAlt As cls_Auftrag)

        If myAenderungen.Count > 0 Then

            Dim bSuccess As Boolean = True

        End If

    End Sub

    ''' <summary>
    ''' Handles withdrawals for one order: writes a log entry, optionally archives, deletes the
    ''' local order, shows the result and confirms all withdrawal changes to the service.
    ''' </summary>
    Private Sub verarbeiteAktualisierungenAuftragsentzug(ByRef myAenderungen As List(Of MobTerminVerschiebungMM), ByRef myAuftragAlt As cls_Auftrag)

        If myAenderungen.Count > 0 Then

            Dim bSuccess As Boolean = False
            Dim sBemerkung As String = ""

            '---Auftrag löschen (deleteAuftrag())
            If myAenderungen.Count > 0 Then
                ' A local ID of 0 or less means no log, no archive and no deletion; sBemerkung
                ' then stays empty and the changes are still confirmed with that empty remark.
                If myAuftragAlt.ID > 0 Then
                    ' The withdrawal log entry is written before deletion, using the order's
                    ' current MOBStatus and the ALVEDOR user ID.
                    Call insertAuftragLog(myAuftragAlt.ID, _
                                            clsFunctions.MontAuftragLogArt.Auftragsentzug, _
                                            myAuftragAlt.MOBStatus, _
                                            objSettings.ALVEDORUserID, _
                                            False, myAuftragAlt.MontageauftragsART, 0, "", "")

                    ' Example remark: MontJournID 17, mobile ID 5 and order number A1 give
                    ' "Auftragsprüfung Abgleich: ENTZUG eines Auftrages (MontJournID=17/mobile
                    ' ID=5/Auftragsnummer=A1)".
                    sBemerkung = "Auftragsprüfung Abgleich: ENTZUG eines Auftrages " & _
                                             "(MontJournID=" & myAuftragAlt.MontJournID.ToString & _
                                             "/mobile ID=" & myAuftragAlt.ID.ToString & _
                                             "/Auftragsnummer=" & myAuftragAlt.Montageauftragsnummer & ")"


                    logFileAppendLine("LogDatenaustausch", sBemerkung)

                    ' When the archive setting is 1, the order is copied to the history before
                    ' deleteAuftrag runs, while its data can still be read by ID.
                    If objSettings.AllgArchivierenFunktion = 1 Then

                        copyAuftragToHistory(myAuftragAlt.ID, myAuftragAlt.MontageauftragsART)

                    End If

                    ' The prefix Erfolgreich or NICHT Erfolgreich goes into both the grid row and
                    ' the remark sent back to the service.
                    bSuccess = deleteAuftrag(myAuftragAlt.ID, myAuftragAlt.MontageauftragsART, 0)
                    If bSuccess Then
                        sBemerkung = "Erfolgreich: " & sBemerkung
                        addZeileAuftragsentzug(myAuftragAlt, sBemerkung)
                    Else
                        sBemerkung = "NICHT Erfolgreich: " & sBemerkung
                        addZeileAuftragsentzug(myAuftragAlt, sBemerkung)
                    End If

                End If
            End If

            ' Every withdrawal change is marked as accepted even when the local delete failed;
            ' only the remark text shows the outcome.
            Dim myAenderungenQuittierung As New List(Of MobTerminVerschiebungMM)
            For Each oAenderung As MobTerminVerschiebungMM In myAenderungen
                ' The same change objects are modified in place, so these values also appear in
                ' the caller's change dictionary.
                oAenderung.Editdate = Date.Now
                oAenderung.Edituser = objSettings.ALVEDORMonteurBenutzerKrzl
                oAenderung.MMAenderungAkzeptiert = True
                oAenderung.MMAenderungBemerkung = sBemerkung
                oAenderung.MMSync = True
                oAenderung.MMSyncAm = Date.Now
                myAenderungenQuittierung.Add(oAenderung)
            Next

            ' The status text and marquee are set before the state object is built, because
            ' getStatusAbgleichObjektLokal and the service call can take time.
            If Not SilentMode Then
                bnStatusProgressText = "Fernzugriff - bitte warten"
                bnStatusProgress = enuStatusProgress.marquee
                Application.DoEvents()
            End If
            ' State object sent with the confirmation; it starts with an empty Message and state
            ' True, and its Message is shown if the call throws.
            Dim objStateObjekt As New bnMOBBasis.de.velvoro.mob.MobStateInfo
            objStateObjekt.Message = ""
            objStateObjekt.state = True
            objStateObjekt.oStatusAbgleich = getStatusAbgleichObjektLokal(objSettings)

            Try

                If Not SilentMode Then
                    bnStatusProgressText = "Quittiere die entzogenen Aufträge"
                    Application.DoEvents()
                Else
                End If

                Dim oMobTerminverschiebungenCheckLog As New MobTerminVerschiebungCheckLog
                ' The confirmation list travels as an array inside a new check log, so only this
                ' handler's changes are sent in this call.
                oMobTerminverschiebungenCheckLog.MontStrgTerminVerschiebungenMM = myAenderungenQuittierung.ToArray

                ' The service timeout is set before each call, using the same setting in all three
                ' confirming handlers.
                objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
                objConnector.objService.ConfirmAuftragsAenderungen( _
                                    objConnector.objAuth, _
                                    objStateObjekt, _
                                    oMobTerminverschiebungenCheckLog, _
                                    objSettings.ALVEDORMonteurBenutzerKrzl)

            Catch ex As Exception
                ' Any exception from the confirmation lands here; the changes stay locally flagged
                ' as synced because their flags were set before the call.
                bSuccess = False
                If Not SilentMode Then
                    bnStatusProgress = -1
                    Application.DoEvents()
                    ' The message combines the exception text with the state object's Message,
                    ' separated by a blank line.
                    MessageBox.Show("Fehler beim Quittieren der Aufragsentzüge: " & ex.Message & vbCrLf & vbCrLf & _
                        objStateObjekt.Message, _
                        "Fehler", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation, _
                        MessageBoxDefaultButton.Button1)
                Else
                End If

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Applies detail changes for one order by comparing the old local order with the new server
    ''' order and writing back only what differs, then confirms the changes.
    ''' </summary>
    Private Sub verarbeiteAktualisierungenDetaildaten(ByRef myAenderungen As List(Of MobTerminVerschiebungMM), ByRef myAuftragAlt As cls_Auftrag)

        If myAenderungen.Count > 0 Then

            Dim bSuccess As Boolean = True
            Dim myAuftragNeu As cls_Auftrag = Nothing
            ' Without an entry for this MontJournID, or with a container count other than exactly
            ' one, nothing local changes, but the changes are still confirmed as accepted below.
            If myAuftragsNeuListe.ContainsKey(myAuftragAlt.MontJournID) Then
                If myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer IsNot Nothing Then
                    If myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer.Length = 1 Then
                        ' The first and only container item holds the new order, which is turned
                        ' into a cls_Auftrag for field-by-field comparison.
                        myAuftragNeu = CastMOBAuftrag(myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).myAuftrag)
                        ' One row object is shared by all detail rows of this order; each
                        ' addZeileDetaildatenänderung call overwrites its text and adds a new grid
                        ' row.
                        Dim myGridZeile As New clsGridzeile
                        myGridZeile.fkMontJournID = myAuftragNeu.MontJournID
                        myGridZeile.iActionKey = 1

                        ' These four fields start with the old values, so updateAuftragDetails
                        ' rewrites unchanged fields with what they already held.
                        Dim sBetreff As String = myAuftragAlt.Betreff
                        Dim sAuftraggeber As String = myAuftragAlt.AuftrGeber
                        Dim sExtAuftragsnummer As String = myAuftragAlt.ExtAuftragsNummer
                        Dim dblStunden As Double = myAuftragAlt.PlanStunden
                        Dim bMussGespeichertWerden As Boolean = False
                        ' Text fields are compared without regard to case: "Meier" against "MEIER"
                        ' counts as unchanged and is neither shown nor saved.
                        If Not myAuftragNeu.Betreff.ToUpper = myAuftragAlt.Betreff.ToUpper Then
                            sBetreff = myAuftragNeu.Betreff
                            addZeileDetaildatenänderung(myGridZeile, "Betreff geändert." & vbCrLf & _
                                                        "Alt: " & myAuftragAlt.Betreff & vbCrLf & _
                                                        " / Neu: " & sBetreff)
                            bMussGespeichertWerden = True
                        End If
                        If Not myAuftragNeu.AuftrGeber.ToUpper = myAuftragAlt.AuftrGeber.ToUpper Then
                            sAuftraggeber = myAuftragNeu.AuftrGeber
                            addZeileDetaildatenänderung(myGridZeile, "Auftraggeber geändert." & _
                                                        "Alt: " & myAuftragAlt.AuftrGeber & _
                                                        " / Neu: " & sAuftraggeber)
                            bMussGespeichertWerden = True
                        End If
                        If Not myAuftragNeu.ExtAuftragsNummer.ToUpper = myAuftragAlt.ExtAuftragsNummer.ToUpper Then
                            sExtAuftragsnummer = myAuftragNeu.ExtAuftragsNummer
                            addZeileDetaildatenänderung(myGridZeile, "Ext. Auftragsnummer geändert." & _
                                                        "Alt: " & myAuftragAlt.ExtAuftragsNummer & _
                                                        " / Neu: " & sExtAuftragsnummer)
                            bMussGespeichertWerden = True
                        End If
                        ' Plan hours are compared as exact Double values; 7.5 against 7.50001
                        ' counts as a change.
                        If Not myAuftragNeu.PlanStunden = myAuftragAlt.PlanStunden Then
                            dblStunden = myAuftragNeu.PlanStunden
                            addZeileDetaildatenänderung(myGridZeile, "Planstunden geändert." & _
                                                        "Alt: " & myAuftragAlt.PlanStunden.ToString & _
                                                        " / Neu: " & dblStunden.ToString)
                            bMussGespeichertWerden = True
                        End If
                        ' Subject, client, external number and hours are saved together in one
                        ' call, and only when at least one of them changed.
                        If bMussGespeichertWerden Then
                            updateAuftragDetails(myAuftragAlt.ID, sAuftraggeber, sExtAuftragsnummer, sBetreff, dblStunden, myAuftragAlt.MontageauftragsART, 0)
                        End If

                        Dim sBemerkung As String = ""
                        ' Remark, fitter info and site address are each saved by their own update
                        ' call right after their own difference is found.
                        If Not myAuftragNeu.Bemerkung.ToUpper = myAuftragAlt.Bemerkung.ToUpper Then
                            sBemerkung = myAuftragNeu.Bemerkung
                            addZeileDetaildatenänderung(myGridZeile, "Bemerkung geändert." & vbCrLf & _
                                                        "Alt: " & myAuftragAlt.Bemerkung & vbCrLf & _
                                                        " / Neu: " & sBemerkung)
                            updateAuftragBemerkung(myAuftragAlt.ID, sBemerkung, myAuftragAlt.MontageauftragsART, 0)
                        End If
                        Dim sInfoFuerMonteur As String = ""
                        If Not myAuftragNeu.InfoFuerMonteur.ToUpper = myAuftragAlt.InfoFuerMonteur.ToUpper Then
                            sInfoFuerMonteur = myAuftragNeu.InfoFuerMonteur
                            addZeileDetaildatenänderung(myGridZeile, "Info für Monteur geändert." & vbCrLf & _
                                                        "Alt: " & myAuftragAlt.InfoFuerMonteur & vbCrLf & _
                                                        " / Neu: " & sInfoFuerMonteur)
                            updateAuftragInfoFuerMonteur(myAuftragAlt.ID, sInfoFuerMonteur, myAuftragAlt.MontageauftragsART, 0)
                        End If
                        Dim sAdrNrGes As String = ""
                        ' A changed site address stores the new address number on the order and
                        ' then tries to insert the matching address record.
                        If Not myAuftragNeu.AdrNrGes.ToUpper = myAuftragAlt.AdrNrGes.ToUpper Then
                            sAdrNrGes = myAuftragNeu.AdrNrGes
                            addZeileDetaildatenänderung(myGridZeile, "Baustellenadresse geändert." & vbCrLf & _
                                                        "Alt: " & myAuftragAlt.AdrNrGes & vbCrLf & _
                                                        " / Neu: " & sAdrNrGes)
                            updateAuftragAdresse(myAuftragAlt.ID, sAdrNrGes, myAuftragAlt.MontageauftragsART, 0)
                            ' Errors while looking up or inserting the address are discarded; the
                            ' address number change made above stays in place.
                            Try
                                Dim myAdressen As MobAdressen = Nothing
                                If Not myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).Adressen Is Nothing Then
                                    myAdressen = myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).Adressen
                                    If Not myAdressen Is Nothing Then
                                        For Each oAdresse As MobAdresse In myAdressen.ItemsContainer
                                            ' This lookup compares address numbers with case,
                                            ' unlike the case-insensitive difference test above;
                                            ' only the first match is inserted.
                                            If oAdresse.AdrNrGes = sAdrNrGes Then
                                                insertAdresse(CastMOBAdresse(oAdresse))
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Positions are only checked when the new data brings a position
                        ' container.
                        If Not myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).PositionenItemsContainer Is Nothing Then
                            'hier einfach Positionen löschen und neue anfügen
                            Dim iAnzahlPosAlt As Integer = getAuftragPositionen(myAuftragAlt.Montageauftragsnummer, myAuftragAlt.MontageauftragsART, 0).oPositionen.Count
                            Dim iAnzahlPosNeu As Integer = myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).PositionenItemsContainer.Length
                            ' Positions are replaced only when the count differs: 3 old against 5
                            ' new deletes all 3 and inserts 5, while 3 against 3 with other
                            ' content keeps the old positions.
                            If Not iAnzahlPosNeu = iAnzahlPosAlt Then
                                deleteAuftragPositionen(myAuftragAlt.Montageauftragsnummer, myAuftragAlt.MontageauftragsART, 0)
                                For Each oPosition As MobPosition In myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).PositionenItemsContainer
                                    Dim oPos As cls_Position = CastMOBPosition(oPosition, cls_Position.enPosArt.Antizipiert)
                                    ' After the first failed insert bSuccess stays False, so the
                                    ' remaining positions and all later attachment inserts are
                                    ' skipped.
                                    If bSuccess Then
                                        bSuccess = insertAuftragPosition(oPos, myAuftragAlt.MontageauftragsART, 0)
                                    End If
                                Next
                                addZeileDetaildatenänderung(myGridZeile, "Positionen geändert. Es wurden " & iAnzahlPosAlt.ToString & " Positionen vorgelöscht und " & iAnzahlPosNeu.ToString & " Positionen neu eingefügt.")
                            End If
                        End If
                        ' Attachments follow the same rule as positions: replaced completely, and
                        ' only when the old and new counts differ.
                        If Not myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).Base64ItemsContainer Is Nothing Then
                            'hier Base64Items löschen und neue anfügen
                            Dim iAnzahlB64Alt As Integer = getAuftragBase64Item(myAuftragAlt.ID, -1, myAuftragAlt.MontageauftragsART, 0).Count
                            Dim iAnzahlB64neu As Integer = myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).Base64ItemsContainer.Length
                            If Not iAnzahlB64neu = iAnzahlB64Alt Then
                                deleteAuftragBase64Items(myAuftragAlt.ID, myAuftragAlt.MontageauftragsART, 0)
                                For Each oItem As MobBase64Item In myAuftragsNeuListe(myAuftragAlt.MontJournID).MobAuftragContainerItemsContainer(0).Base64ItemsContainer
                                    Dim oItemO As cls_Base64Item = CastMOBBase64Item(oItem)
                                    ' Each new attachment is tied to the old local order ID, since
                                    ' the order itself is updated in place and not re-created.
                                    oItemO.fk_MontAuftragID = myAuftragAlt.ID
                                    If bSuccess Then
                                        bSuccess = insertAuftragBase64Item(oItemO, myAuftragAlt.MontageauftragsART, 0)
                                    End If
                                Next
                                addZeileDetaildatenänderung(myGridZeile, "Anhänge geändert. Es wurden " & iAnzahlB64Alt.ToString & " Anhänge vorgelöscht und " & iAnzahlB64neu.ToString & " Anhänge neu eingefügt.")
                            End If
                        End If
                    End If
                End If

                ' Confirmation runs whether or not any field was found or written, and every
                ' change is marked as accepted with a fixed remark.
                Dim myAenderungenQuittierung As New List(Of MobTerminVerschiebungMM)
                For Each oAenderung As MobTerminVerschiebungMM In myAenderungen
                    oAenderung.Editdate = Date.Now
                    oAenderung.Edituser = objSettings.ALVEDORMonteurBenutzerKrzl
                    oAenderung.MMAenderungAkzeptiert = True
                    oAenderung.MMAenderungBemerkung = "Änderungen an Auftragsdetails/daten übernommen."
                    oAenderung.MMSync = True
                    oAenderung.MMSyncAm = Date.Now
                    myAenderungenQuittierung.Add(oAenderung)
                Next

                If Not SilentMode Then
                    bnStatusProgressText = "Fernzugriff - bitte warten"
                    bnStatusProgress = enuStatusProgress.marquee
                    Application.DoEvents()
                End If
                Dim objStateObjekt As New bnMOBBasis.de.velvoro.mob.MobStateInfo
                objStateObjekt.Message = ""
                objStateObjekt.state = True
                objStateObjekt.oStatusAbgleich = getStatusAbgleichObjektLokal(objSettings)

                Try

                    If Not SilentMode Then
                        bnStatusProgressText = "Quittiere Auftragsänderungen"
                        Application.DoEvents()
                    Else
                    End If

                    Dim oMobTerminverschiebungenCheckLog As New MobTerminVerschiebungCheckLog
                    oMobTerminverschiebungenCheckLog.MontStrgTerminVerschiebungenMM = myAenderungenQuittierung.ToArray

                    objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
                    objConnector.objService.ConfirmAuftragsAenderungen( _
                                        objConnector.objAuth, _
                                        objStateObjekt, _
                                        oMobTerminverschiebungenCheckLog, _
                                        objSettings.ALVEDORMonteurBenutzerKrzl)

                Catch ex As Exception
                    bSuccess = False
                    If Not SilentMode Then
                        bnStatusProgress = -1
                        Application.DoEvents()
                        MessageBox.Show("Fehler beim Quittieren der Auftragsänderungen: " & ex.Message & vbCrLf & vbCrLf & _
                            objStateObjekt.Message, _
                            "Fehler", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1)
                    Else
                    End If

                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rejects changes whose ActionKey matches no known type, telling the service the type is
    ''' unknown together with the local version.
    ''' </summary>
    Private Sub verarbeiteAktualisierungenUnbekannt(ByRef myAenderungen As List(Of MobTerminVerschiebungMM), ByRef myAuftragAlt As cls_Auftrag)

        If myAenderungen.Count > 0 Then

            Dim myAenderungenQuittierung As New List(Of MobTerminVerschiebungMM)
            For Each oAenderung As MobTerminVerschiebungMM In myAenderungen
                oAenderung.Editdate = Date.Now
                oAenderung.Edituser = objSettings.ALVEDORMonteurBenutzerKrzl
                ' These changes are confirmed as not accepted, unlike the withdrawal and detail
                ' handlers, which mark every change as accepted.
                oAenderung.MMAenderungAkzeptiert = False
                ' Example remark for ActionKey 7: "Der Änderungstyp mit Action-Key 7 ist
                ' unbekannt." followed by the MobMonteurVersion setting.
                oAenderung.MMAenderungBemerkung = "Der Änderungstyp mit Action-Key " & oAenderung.ActionKey.ToString & " ist unbekannt. " & _
                                                    "MM classic Version: " & objSettings.MobMonteurVersion
                oAenderung.MMSync = True
                oAenderung.MMSyncAm = Date.Now
                myAenderungenQuittierung.Add(oAenderung)
            Next

            If Not SilentMode Then
                bnStatusProgressText = "Fernzugriff - bitte warten"
                bnStatusProgress = enuStatusProgress.marquee
                Application.DoEvents()
            End If
            Dim objStateObjekt As New bnMOBBasis.de.velvoro.mob.MobStateInfo
            objStateObjekt.Message = ""
            objStateObjekt.state = True
            objStateObjekt.oStatusAbgleich = getStatusAbgleichObjektLokal(objSettings)

            Try

                If Not SilentMode Then
                    bnStatusProgressText = "Quittiere unbekannte Änderungstypen"
                    Application.DoEvents()
                Else
                End If

                Dim oMobTerminverschiebungenCheckLog As New MobTerminVerschiebungCheckLog
                oMobTerminverschiebungenCheckLog.MontStrgTerminVerschiebungenMM = myAenderungenQuittierung.ToArray

                objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
                objConnector.objService.ConfirmAuftragsAenderungen( _
                                    objConnector.objAuth, _
                                    objStateObjekt, _
                                    oMobTerminverschiebungenCheckLog, _
                                    objSettings.ALVEDORMonteurBenutzerKrzl)

            Catch ex As Exception
                If Not SilentMode Then
                    bnStatusProgress = -1
                    Application.DoEvents()
                    MessageBox.Show("Fehler beim Quittieren unbekannter Änderungstypen: " & ex.Message & vbCrLf & vbCrLf & _
                        objStateObjekt.Message, _
                        "Fehler", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation, _
                        MessageBoxDefaultButton.Button1)
                Else
                End If

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Builds the header row for one order, carrying its status, MontJournID and order number.
    ''' </summary>
    Private Sub addZeileAuftrag(ByRef myAuftrag As cls_Auftrag)

        Dim myGridZeile As New clsGridzeile
        myGridZeile.iStatus = myAuftrag.Status
        myGridZeile.fkMontJournID = myAuftrag.MontJournID
        myGridZeile.sMontageauftragsnummer = myAuftrag.Montageauftragsnummer
        ' The text column holds two lines: "Auftrag bei" with the site address number, then the
        ' subject.
        myGridZeile.sBetreffBezeichnung = "Auftrag bei " & myAuftrag.AdrNrGes & vbCrLf & _
                                            myAuftrag.Betreff
        addRow(myGridZeile)

    End Sub

    ''' <summary>
    ''' Builds the grid row for one change: a type label, creation time and user, and the change
    ''' description, each on its own line.
    ''' </summary>
    Private Sub addZeileAenderung(ByRef myAenderung As MobTerminVerschiebungMM)

        Dim myGridZeile As New clsGridzeile
        myGridZeile.iStatus = -1 'Basis-/Status zeile
        myGridZeile.fkMontJournID = myAenderung.fkMontJournID
        myGridZeile.sMontageauftragsnummer = ""
        myGridZeile.iActionKey = myAenderung.ActionKey

        Dim sBemerkung As String = ""
        ' Label mapping matches the sorting in verarbeiteAktualisierungen: -1 and 0 schedule
        ' change, 1 details, 2 withdrawal, others unknown with the key shown.
        Select Case myAenderung.ActionKey
            Case -1, 0
                sBemerkung = "Änderungstyp: TERMINVERSCHIEBUNG" & vbCrLf
            Case 1
                sBemerkung = "Änderungstyp: ÄNDERUNG AUFTRAGSDETAILS" & vbCrLf
            Case 2
                sBemerkung = "Änderungstyp: AUFTRAGSENTZUG" & vbCrLf
            Case Else
                sBemerkung = "Änderungstyp: UNBEKANNT - Key: " & myAenderung.ActionKey.ToString & vbCrLf
        End Select
        ' Creation time is formatted as day.month.year hours:minutes in 24-hour form.
        sBemerkung = sBemerkung & "Änderungszeitpunkt: " & myAenderung.Createdate.ToString("dd.MM.yyyy HH:mm") & _
                    " durch " & myAenderung.Createuser & vbCrLf
        sBemerkung = sBemerkung & "Bemerkung: " & myAenderung.Beschreibung

        myGridZeile.sBetreffBezeichnung = sBemerkung
        addRow(myGridZeile)

    End Sub

    ''' <summary>
    ''' Adds the result row of a withdrawal; sBemerkung already carries the success or failure
    ''' prefix.
    ''' </summary>
    Private Sub addZeileAuftragsentzug(ByRef myAuftragAlt As cls_Auftrag, ByVal sBemerkung As String)

        Dim myGridZeile As New clsGridzeile
        myGridZeile.iStatus = -1 'Basis-/Status zeile
        myGridZeile.fkMontJournID = myAuftragAlt.MontJournID
        myGridZeile.iActionKey = 2
        myGridZeile.sBetreffBezeichnung = sBemerkung
        addRow(myGridZeile)

    End Sub

    ''' <summary>
    ''' Takes the row object by reference value, so the text set here stays on the shared object
    ''' until the next call overwrites it.
    ''' </summary>
    Private Sub addZeileDetaildatenänderung(ByVal myGridZeile As clsGridzeile, ByVal sBemerkung As String)

        myGridZeile.sBetreffBezeichnung = sBemerkung
        addRow(myGridZeile)

    End Sub

    ''' <summary>
    ''' Saves a complete server order container locally in stages: order, positions, stock info,
    ''' working times, logs, attachments, appointment, type-specific details and addresses.
    ''' </summary>
    Private Function insertDBAuftragsdaten(ByVal objMobAuftragContainer As bnMOBBasis.de.velvoro.mob.MobAuftragContainer, Optional ByVal bInsertLogEintrag As Boolean = False) As Boolean

        Dim _success As Boolean = True

        ' With the extended-log setting at 1, steps 001 to 011 write the current success flag to
        ' the exchange log, which shows where a save stopped.
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 001")

        'Auftragsdaten
        Dim oAuftrag As cls_Auftrag = CastMOBAuftrag(objMobAuftragContainer.myAuftrag)
        ' Every later stage checks _success, so a failed order insert skips all position, time,
        ' log, attachment and appointment inserts.
        _success = insertAuftrag(oAuftrag, oAuftrag.MontageauftragsART)

        Dim MaxID As Integer = -1
        ' MaxID is taken as the ID of the order just inserted and becomes the foreign key for
        ' working times, logs and attachments; it stays -1 if the insert failed.
        If _success Then MaxID = getAuftragMaxID(oAuftrag.MontageauftragsART, 0)

        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 002")
        ' With bInsertLogEintrag set, the order is reloaded by number to get its database ID
        ' before the log entry is written.
        If _success And bInsertLogEintrag Then
            ' oAuftrag is replaced by the reloaded record, so later stages use the
            ' MontageauftragsART read back from the database.
            oAuftrag = getAuftrag(oAuftrag.Montageauftragsnummer, oAuftrag.MontageauftragsART, 0)
            _success = insertAuftragLog(oAuftrag.ID, _
                                        clsFunctions.MontAuftragLogArt.ABGLEICH_AUSWIEDERVORLAGE, _
                                        oAuftrag.MOBStatus, _
                                        objSettings.ALVEDORUserID, True, oAuftrag.MontageauftragsART, 0, "", "")
        End If

        'Positionen
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 003")
        If _success Then
            ' A Nothing container skips the stage without changing _success, so a container with
            ' no positions still counts as saved.
            If Not objMobAuftragContainer.PositionenItemsContainer Is Nothing Then
                For Each oPosition As bnMOBBasis.de.velvoro.mob.MobPosition In objMobAuftragContainer.PositionenItemsContainer
                    Dim oPos As cls_Position = CastMOBPosition(oPosition, cls_Position.enPosArt.Antizipiert)
                    ' Once one insert fails, the remaining items of the loop are skipped and every
                    ' later stage that checks _success is skipped too.
                    If _success Then _success = insertAuftragPosition(oPos, oAuftrag.MontageauftragsART, 0)
                Next
            End If
        End If

        'PositionLager
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 004")
        If _success Then
            If Not objMobAuftragContainer.PositionLagerItemsContainer Is Nothing Then
                For Each oPositionLager As bnMOBBasis.de.velvoro.mob.MobPositionLager In objMobAuftragContainer.PositionLagerItemsContainer
                    Dim oPosLager As cls_PositionLager = CastMOBPositionLager(oPositionLager)
                    If _success Then _success = insertAuftragPositionLagerinfo(oPosLager, oAuftrag.MontageauftragsART, 0)
                Next
            End If
        End If

        'Arbeitszeiten
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 005")
        If _success Then
            If Not objMobAuftragContainer.ArbeitszeitenItemsContainer Is Nothing Then
                For Each oArbeitszeiten As bnMOBBasis.de.velvoro.mob.MobArbeitszeit In objMobAuftragContainer.ArbeitszeitenItemsContainer
                    Dim oAlvedorArbeit As cls_Arbeitszeit = CastMOBArbeitszeit(oArbeitszeiten)
                    ' Working times get MaxID, not the ID of the reloaded order, so both IDs must
                    ' refer to the same record.
                    oAlvedorArbeit.fk_MontAuftragID = MaxID
                    If _success Then _success = insertAuftragAZt(oAlvedorArbeit, oAuftrag.MontageauftragsART, 0)
                Next
            End If
        End If

        'AuftragLog
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 006")
        If _success Then
            If Not objMobAuftragContainer.AuftragLogItemsContainer Is Nothing Then
                For Each oAuftragLog As bnMOBBasis.de.velvoro.mob.MobAuftragLog In objMobAuftragContainer.AuftragLogItemsContainer
                    Dim oAuftr As cls_AuftragLog = CastMOBAuftragLog(oAuftragLog)
                    oAuftr.fk_MontAuftragID = MaxID
                    If _success Then _success = insertAuftragLog(oAuftr, oAuftrag.MontageauftragsART, 0)
                Next
            End If
        End If

        'Base64Items
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 007")
        If _success Then
            If Not objMobAuftragContainer.Base64ItemsContainer Is Nothing Then
                For Each oBase64Item As bnMOBBasis.de.velvoro.mob.MobBase64Item In objMobAuftragContainer.Base64ItemsContainer
                    Dim oBase64 As cls_Base64Item = CastMOBBase64Item(oBase64Item)
                    oBase64.fk_MontAuftragID = MaxID
                    If _success Then _success = insertAuftragBase64Item(oBase64, oAuftrag.MontageauftragsART, 0)
                Next
            End If
        End If

        'Termin
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 008")
        ' The appointment result replaces _success, which then decides whether the type-specific
        ' details are saved.
        If _success Then
            If Not objMobAuftragContainer.Termin Is Nothing Then
                Dim oTermin As cls_Termin = CastMOBTermin(objMobAuftragContainer.Termin)
                _success = insertTermin(oTermin)
            End If
        End If

        'Detaildaten - Regieauftrag, Projekt oder Wartung    
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 009")
        If _success Then
            ' Termin and the detail data each overwrite _success with their own result. A later
            ' success can therefore replace an earlier failure.
            Select Case oAuftrag.VorgangsArt
                ' The order's VorgangsArt picks exactly one detail stage: Regie, Projekt or
                ' Wartung; other types save no detail data.
                Case clsFunctions.enuAuftragsArt.Regieauftrag
                    If Not objMobAuftragContainer.VorgRegie Is Nothing Then
                        Dim oRegieauftrag As cls_Regieauftrag = CastMOBRegieauftrag(objMobAuftragContainer.VorgRegie)
                        _success = insertRegieauftrag(oRegieauftrag)
                    End If
                Case clsFunctions.enuAuftragsArt.Projekt
                    If Not objMobAuftragContainer.VorgProjekt Is Nothing Then
                        Dim oProjekt As cls_Projekt = CastMOBProjekt(objMobAuftragContainer.VorgProjekt)
                        _success = insertProjekt(oProjekt)
                    End If
                Case clsFunctions.enuAuftragsArt.Wartung
                    If Not objMobAuftragContainer.VorgWartung Is Nothing Then
                        ' A maintenance record with an empty AnlagenNr is skipped without changing
                        ' _success.
                        If Not objMobAuftragContainer.VorgWartung.AnlagenNr = "" Then
                            Dim oWartungsanlage As cls_Wartungsanlage = CastMOBWartungsanlage(objMobAuftragContainer.VorgWartung)
                            _success = insertWartungsanlage(oWartungsanlage)
                        End If
                    End If
                    If Not objMobAuftragContainer.VorgWartung2 Is Nothing Then
                        If Not objMobAuftragContainer.VorgWartung2.AnlagenNr = "" Then
                            Dim oW2Anlage As cls_W2Anlage = CastMOBWartungsanlage(objMobAuftragContainer.VorgWartung2)
                            _success = insertW2Anlage(oW2Anlage)
                            If _success Then
                                ' After the first successful W2 insert the WWv2Aktiviert field is
                                ' set to "1" when the settings still show 0.
                                If objSettings.AllgWWv2WurdeAktiviert = 0 Then
                                    setGrdFeld("WWv2Aktiviert", "1")
                                End If
                                If Not objMobAuftragContainer.VorgWartung2.WartAllgMessdatenArten Is Nothing Then
                                    ' The three W2 lookup tables are replaced completely, each
                                    ' only if its delete succeeds; the results of these inserts do
                                    ' not change _success.
                                    If deleteW2MessdatenArten() Then
                                        Dim myDaten As List(Of cls_W2MessdatenArten) = CastMOBWartungMessdatenArten(objMobAuftragContainer.VorgWartung2.WartAllgMessdatenArten)
                                        insertW2MessdatenArten(myDaten)
                                    End If
                                End If
                                If Not objMobAuftragContainer.VorgWartung2.WartAllgLogbuchArten Is Nothing Then
                                    If deleteW2LogbuchArten() Then
                                        Dim myDaten As List(Of cls_W2LogbuchArt) = CastMOBWartungLogbuchArt(objMobAuftragContainer.VorgWartung2.WartAllgLogbuchArten)
                                        insertW2LogbuchArten(myDaten)
                                    End If
                                End If
                                If Not objMobAuftragContainer.VorgWartung2.WartAllgAntrittsPrioritaeten Is Nothing Then
                                    If deleteW2AntrittsPrioritaeten() Then
                                        Dim myDaten As List(Of cls_W2AntrittsPrioritaet) = CastMOBWartungAntrittsPrioritaet(objMobAuftragContainer.VorgWartung2.WartAllgAntrittsPrioritaeten)
                                        insertW2AntrittsPrioritaeten(myDaten)
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select
        End If

        'Adressen
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 010")
        ' Addresses are saved only when the earlier stages succeeded and the container holds at
        ' least one address.
        If _success Then
            If Not objMobAuftragContainer.Adressen Is Nothing Then
                If Not objMobAuftragContainer.Adressen.ItemsContainer Is Nothing Then
                    If objMobAuftragContainer.Adressen.ItemsContainer.Length > 0 Then
                        For Each oAdr As bnMOBBasis.de.velvoro.mob.MobAdresse In objMobAuftragContainer.Adressen.ItemsContainer
                            Dim _adr As cls_Adresse = CastMOBAdresse(oAdr)
                            ' Every address is inserted; one failed insert leaves _success False.
                            _success = insertAdresse(_adr) And _success
                        Next
                    End If
                End If
            End If
        End If

        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & _success.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 011")
        ' True only if every stage that ran succeeded, except that the detail stage can replace an
        ' earlier failed appointment insert.
        Return _success

    End Function

End Class
