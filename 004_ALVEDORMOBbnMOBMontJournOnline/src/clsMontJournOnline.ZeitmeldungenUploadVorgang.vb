' Sends one day's locally recorded time entries for a single job to the central system as a
' generated order, then confirms it and clears them locally. ZeitmeldungenUpload reads the entries
' and builds the order header, looking up the department from the job type. It turns each entry
' into an order line and calls ReturnAuftrag, then calls ConfirmNewAuftrag with the returned ID.
' Only after both succeed are the local entries deleted and the send record written or updated.
' Progress and errors go to the form's status bar and message boxes, or are raised as events when
' running silently.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBForm
Imports System.Web.Services.Protocols

Partial Public Class clsMontJournOnline
    Implements intMOB

    ''' <summary>
    ''' Returns True when no entries exist for the date or when transfer and confirmation both
    ''' succeed, and False on any failure or exception. SilentMode picks between UI feedback and the
    ''' OnMontJournAbgleichSilent events on every path.
    ''' </summary>
    Private Function ZeitmeldungenUpload(SilentMode As Boolean, iVorgangsArt As Integer, sVorgangsNr As String, sWAnlagenNr As String, Datum As Date) As Boolean
        Dim bSuccess As Boolean = True
        ' In interactive mode the status bar is updated through MeBase and DoEvents lets the form
        ' repaint before the blocking service calls that follow.
        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.isChecking
            Application.DoEvents()
        End If

        ' StateInfo goes along with ReturnAuftrag, carrying the local sync-status object taken
        ' from objSettings.
        Dim StateInfo As New de.velvoro.mob.MobStateInfo
        StateInfo.Message = ""
        StateInfo.state = True
        StateInfo.oStatusAbgleich = ALVEDOR.MOB.melriTix.clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        ' Separate state object for ConfirmNewAuftrag; it starts with state True and its state and
        ' Message are read after the confirm call to decide the outcome.
        Dim StateInfoConfirm As New de.velvoro.mob.MobStateInfo
        StateInfoConfirm.Message = ""
        StateInfoConfirm.state = True

        ' sTyp records the last stage reached ("01" to "05") and only appears in the interactive
        ' exception message, showing where the upload stopped.
        Dim sTyp As String = "01"
        Try
            ' From and to dates are both Datum, so only entries of that single day are collected.
            Dim lZeiten As List(Of cls_ZeitErfassung) = clsFunctions.getZeitErfassungen(iVorgangsArt, sVorgangsNr, Datum, Datum)
            If lZeiten.Count > 0 Then
                If Not SilentMode Then
                    MeBase.bnStatusProgressText = "Es wird 1 Meldung mit " & lZeiten.Count.ToString & " Zeilen übertragen."
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es wird 1 Meldung mit " & lZeiten.Count.ToString & " Zeilen übertragen.", "")
                End If

                sTyp = "02"
                ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungenupload: Es wird 1 Meldung mit " & lZeiten.Count.ToString & " Zeilen übertragen:")

                System.Threading.Thread.Sleep(500)    'Warten, sonst kann es zu doppelteten Datensätzen kommen

                Dim myMOBAuftrag As New de.velvoro.mob.MobAuftragContainer()
                Dim myAuftrag As New ALVEDOR.MOB.melriTix.cls_Auftrag

                ' Only the first two characters of the user ID are used in the order number;
                ' shorter IDs are kept whole.
                Dim sPerNr As String = objSettings.ALVEDORUserID
                If sPerNr.Length > 2 Then
                    sPerNr = sPerNr.Substring(0, 2)
                End If

                ' The order number is "Z", then a 12-digit timestamp to the second, then the user
                ' prefix, so a user ID of "ABC" gives 15 characters ending in "AB".
                myAuftrag.Montageauftragsnummer = "Z" & DateTime.Now.ToString("yyMMddHHmmss") & sPerNr
                myAuftrag.MontageauftragsART = 2
                myAuftrag.CreateUser = objSettings.ALVEDORUserID
                myAuftrag.CreateDate = DateTime.Now
                myAuftrag.Betreff = "Stundenmeldung für " & Datum.ToString("dd.MM.yyyy") & " zu "

                ' Department and subject text depend on the job type: 0 looks up the Regieauftrag,
                ' 1 the project, 2 the maintenance order, and anything else gets department 0. For
                ' 0 and 1 the department is only set when the lookup returns an object.
                If iVorgangsArt = 0 Then
                    myAuftrag.Betreff &= "Regieauftrag " & sVorgangsNr
                    Dim myRegieAuftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(sVorgangsNr)
                    If Not myRegieAuftrag Is Nothing Then myAuftrag.AbtNr = myRegieAuftrag.AbtNr
                ElseIf iVorgangsArt = 1 Then
                    myAuftrag.Betreff &= "Projekt " & sVorgangsNr
                    Dim myProjekt As cls_Projekt = clsFunctions.getProjekt(sVorgangsNr)
                    If Not myProjekt Is Nothing Then myAuftrag.AbtNr = myProjekt.AbtNr
                ElseIf iVorgangsArt = 2 Then
                    myAuftrag.Betreff &= "Wartungsauftrag " & sVorgangsNr

                    Dim iAbtnr As Integer = 0
                    Dim myWKopfAuftrag As cls_WartungAuftrag = clsFunctions.getWartAuftrag(sVorgangsNr)
                    If Not myWKopfAuftrag Is Nothing Then iAbtnr = myWKopfAuftrag.AbtNr

                    ' For maintenance orders a department of 0, whether from the order or because
                    ' no order was found, falls back to the plant's department. If neither lookup
                    ' finds one, 0 is kept.
                    If iAbtnr = 0 Then
                        Dim myWAnlage As cls_Wartungsanlage = clsFunctions.getWartungsanlage(sWAnlagenNr)
                        If Not myWAnlage Is Nothing Then iAbtnr = myWAnlage.AbteilungsNr
                    End If
                    myAuftrag.AbtNr = iAbtnr
                Else
                    myAuftrag.Betreff &= "Sonstiges " & sVorgangsNr
                    myAuftrag.AbtNr = 0
                End If

                myAuftrag.VorgangsArt = iVorgangsArt
                myAuftrag.VorgangsNr = sVorgangsNr
                myAuftrag.WAnlagenNr = sWAnlagenNr

                ' The header is converted to the service type first, so the lines below are added
                ' to the container that is actually sent.
                myMOBAuftrag.myAuftrag = clsFunctions.CastMOBAuftrag(myAuftrag)

                sTyp = "03"
                ' Each local entry is copied field by field into a cls_Arbeitszeit and then
                ' converted to the service type; KoArtX receives the same value as KoArt.
                For Each zzeit As cls_ZeitErfassung In lZeiten
                    Dim myonlinezeit As New cls_Arbeitszeit
                    myonlinezeit.Datum = zzeit.Datum
                    myonlinezeit.PersonalNr = zzeit.PersonalNr
                    myonlinezeit.Name = zzeit.Name
                    myonlinezeit.StdBzwAnzahl = zzeit.StdBzwAnzahl
                    myonlinezeit.Lohnart = zzeit.Lohnart
                    myonlinezeit.AutoLogDatumVon = zzeit.Von
                    myonlinezeit.AutoLogIDVon = 1
                    myonlinezeit.AutoLogDatumBis = zzeit.Bis
                    myonlinezeit.AutoLogIDBis = 1
                    myonlinezeit.Bemerkung = zzeit.Bemerkung
                    myonlinezeit.KTR = zzeit.KTR
                    myonlinezeit.KST = zzeit.KST
                    myonlinezeit.KoArt = zzeit.KoArt
                    myonlinezeit.KoArtX = zzeit.KoArt
                    myonlinezeit.Createuser = zzeit.CreateUser
                    myonlinezeit.Createdate = zzeit.CreateDate
                    myonlinezeit.LohnMerker = zzeit.LohnMerker
                    myonlinezeit.KM = zzeit.KM
                    myonlinezeit.EntfWO = zzeit.EntfWO
                    myonlinezeit.AbwWO = zzeit.AbwWO
                    myonlinezeit.Lohn = zzeit.Lohn
                    myonlinezeit.BewertLohn = zzeit.BewertLohn
                    myonlinezeit.FixBetrag = zzeit.FixBetrag
                    myonlinezeit.ErmBetrag = zzeit.ErmBetrag
                    myonlinezeit.PosKey = zzeit.PosKey

                    '[+] Neue, eingegebene Zeit zum Container hinzufügen
                    If Not myMOBAuftrag.ArbeitszeitenItemsContainer Is Nothing Then
                        Dim iNewLen As Integer = myMOBAuftrag.ArbeitszeitenItemsContainer.Length + 1
                        Array.Resize(myMOBAuftrag.ArbeitszeitenItemsContainer, iNewLen)
                        myMOBAuftrag.ArbeitszeitenItemsContainer(iNewLen - 1) = clsFunctions.CastMOBArbeitszeit(myonlinezeit)
                    Else
                        Array.Resize(myMOBAuftrag.ArbeitszeitenItemsContainer, 1)
                        myMOBAuftrag.ArbeitszeitenItemsContainer(0) = clsFunctions.CastMOBArbeitszeit(myonlinezeit)
                    End If
                Next

                sTyp = "04"
                ' The upload timeout from the settings is applied before each service call, here
                ' and again before the confirm call.
                objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                ' A failing web service call throws, for example a SOAP exception, and ends in the
                ' Catch block with sTyp "04". A normal reply reports success or failure through
                ' TransferLog instead.
                Dim TransferLog As de.velvoro.mob.MobAuftragTransferLog = objConnector.objService.ReturnAuftrag(objConnector.objAuth, StateInfo, myMOBAuftrag, objSettings.ALVEDORUserID)

                sTyp = "05"
                ' Confirmation is only attempted after a successful transfer, and it refers to the
                ' order by the MontJournID the server returned.
                If TransferLog.TransferSuccess Then
                    Dim iStatusSuccess As Integer = 400                               'Status "in Bearbeitung"
                    Dim iSubStatusSuccess As Integer = 500                               'Status "wurde angenommen"

                    Dim CUser As String = objSettings.ALVEDORUserID
                    Dim sText As String = "Zeitmeldung an Zentralsystem zurückübertragen"

                    objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                    objConnector.objService.ConfirmNewAuftrag(objConnector.objAuth, StateInfoConfirm, TransferLog.MontJournID, CUser, sText, iStatusSuccess, iSubStatusSuccess)

                    ' Local entries are deleted only when the confirmation succeeds too. If either
                    ' step fails they stay in place, and a later call with the same job and date
                    ' would read and send them again.
                    If StateInfoConfirm.state Then
                        'Bei positivem Transfer die Zeiterfassungen löschen und Liste der retournierten Zeiterfassungen aktualisieren!

                        'Zeiten löschen
                        ALVEDOR.MOB.melriTix.clsFunctions.deleteZeitErfassungen(iVorgangsArt, sVorgangsNr, Datum, Datum)

                        'Protokollieren
                        Dim myLeistLog As cls_ZeitProtokoll = clsFunctions.getZeitProtokoll(iVorgangsArt, sVorgangsNr, Datum)
                        ' Keeps one send record per job type, number and date: it is created the
                        ' first time and after that only the send time and user are overwritten.
                        If myLeistLog Is Nothing Then
                            myLeistLog = New cls_ZeitProtokoll
                            myLeistLog.VorgangsArt = iVorgangsArt
                            myLeistLog.VorgangsNr = sVorgangsNr
                            myLeistLog.Datum = Datum
                            myLeistLog.VersandAm = DateTime.Now
                            myLeistLog.VersandDurch = objSettings.ALVEDORUserID
                            clsFunctions.insertZeitProtokoll(myLeistLog)
                        Else
                            myLeistLog.VersandAm = DateTime.Now
                            myLeistLog.VersandDurch = objSettings.ALVEDORUserID
                            clsFunctions.updateZeitProtokoll(myLeistLog)
                        End If
                        ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Upload erfolgreich durchgeführt (" & Datum.ToString("dd.MM.yyyy") & ")")
                        If Not SilentMode Then
                            MeBase.bnStatusProgressText = "Rückübertragung der Zeitmeldung für " & Datum.ToString("dd.MM.yyyy") & " erfolgreich."
                            Application.DoEvents()
                        Else
                            RaiseEvent OnMontJournAbgleichSilentProgress(True, "Rückübertragung der Zeitmeldunge für " & Datum.ToString("dd.MM.yyyy") & " erfolgreich.", "")
                        End If
                    Else
                        ' Confirmation failure: the server accepted the order but did not confirm
                        ' it. The local entries are kept and the server message is logged and
                        ' shown or raised.
                        bSuccess = False
                        ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Die Bestätigung der Rückübertragung verlief nicht erfolgreich: (" & Datum.ToString("dd.MM.yyyy") & ") - StateInfoConfirm-Message: " & StateInfoConfirm.Message)
                        If Not SilentMode Then
                            MessageBox.Show("Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & StateInfoConfirm.Message)
                        Else
                            RaiseEvent OnMontJournAbgleichSilentError(False, "Die Bestätigung der Rückübertragung verlief nicht erfolgreich.", "Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & StateInfoConfirm.Message)
                        End If
                    End If
                Else
                    ' Transfer failure: TransferMessage from the server is logged and passed to
                    ' the user or to the silent error event, and nothing local is changed.
                    bSuccess = False
                    ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Upload fehlgeschlagen (" & Datum.ToString("dd.MM.yyyy") & ") - Logfile-TransferMessage:" & TransferLog.TransferMessage)
                    If Not SilentMode Then
                        MessageBox.Show("Upload von Zeitmeldungen fehlgeschlagen: " & TransferLog.TransferMessage)
                    Else
                        RaiseEvent OnMontJournAbgleichSilentError(False, "Upload von Zeitmeldungen fehlgeschlagen.", "Upload von Zeitmeldungen fehlgeschlagen: " & TransferLog.TransferMessage)
                    End If
                End If
            Else
                ' No entries for the date counts as success, so bSuccess stays True.
                ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Keine Zeitmeldungen zur Rückübertragung gefunden")
                If Not SilentMode Then
                    MeBase.bnStatusProgressText = "Keine Zeitmeldungen zur Rückübertragung gefunden"
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Zeitmeldungen zur Rückübertragung gefunden", "")
                End If
                ' Pauses one second on this path, blocking the calling thread, whether or not
                ' SilentMode is set.
                System.Threading.Thread.Sleep(1000)
            End If
            If Not SilentMode Then
                Application.DoEvents()
            End If


        Catch ex As Exception
            ' Any exception, local or from the service, ends here. Deletion and send-record
            ' updates before the failing step may already have happened, and the error is logged
            ' before being shown or raised.
            bSuccess = False
            ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Lokale Exception beim Upload von Zeitmeldungen: " & ex.Message)
            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.ErrorStep
                Application.DoEvents()
                ' Only the interactive message includes the stage code from sTyp; the silent error
                ' event carries just the exception text.
                MessageBox.Show("Fehler beim Upload von Zeitmeldungen, bei " & sTyp & vbNewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Upload von Zeitmeldungen.", "Fehler beim Upload von Zeitmeldungen: " & ex.Message)
            End If
        End Try

        If Not SilentMode Then
        End If

        ' A False result covers every failure path, so callers must rely on the log, message boxes
        ' or events for the reason.
        Return bSuccess

    End Function
End Class
