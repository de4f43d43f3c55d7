' Uploads locally recorded time entries and demand reports to a central web service through
' objConnector.objService, and updates the local store once the service confirms them.
' ZeitmeldungenUpload loads one person's entries for a single day and groups them by activity
' type, number and plant. Each group is wrapped in a generated order with its time lines, sent and
' then confirmed; the day's local entries are deleted only after every group has gone through.
' BedarfsmeldungenUpload sends each demand report returned by the local query, with its positions,
' as a separate transfer, and stores the central ID after confirmation. Both methods use the
' status bar and message boxes, or raise events when SilentMode is set, and track a step code that
' appears in error messages.
Option Strict Off
Option Explicit On

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBBrowser
Imports System.Web.Services.Protocols
Imports System.Threading
Imports System.Drawing


Partial Public Class clsMontJournOnline
    Implements intMOB

#Region "Globale Functions für Abgleich-Objekt und group1-3"

    ''' <summary>
    ''' Function Zeitmeldungen hochladen
    ''' </summary>
    Private Function ZeitmeldungenUpload(ByVal SilentMode As Boolean, ByVal iPersonalNr As Integer, ByVal Datum As Date) As Boolean
        ' bResult only turns False in the exception handler, so a group that fails to upload does
        ' not change the return value. bAlleGesendet tracks those failures instead, and it decides
        ' whether the local entries are deleted after the loop.
        Dim bRefrehsBrowser As Boolean = True
        Dim bResult As Boolean = True
        Dim bAlleGesendet As Boolean = True

        ' In interactive mode, progress goes to the host's status bar and Application.DoEvents
        ' lets the UI repaint, because the method runs on the calling thread. In silent mode, the
        ' same texts are raised as OnMontJournAbgleichSilentProgress or
        ' OnMontJournAbgleichSilentError events.
        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = 1
            Application.DoEvents()
        End If

        ' tmpInfoContainer is one object passed to every ReturnAuftrag call in this run, and it
        ' carries the local sync status object. Its state is checked before each group is
        ' processed.
        Dim tmpInfoContainer As New de.velvoro.mob.MobStateInfo
        tmpInfoContainer.Message = ""
        tmpInfoContainer.state = True
        tmpInfoContainer.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Dim tmpInfoConfirm As New de.velvoro.mob.MobStateInfo
        tmpInfoConfirm.Message = ""
        tmpInfoConfirm.state = True

        ' sFehlerStep is advanced from "01" to "05" as the work proceeds. The exception handler
        ' shows it in the interactive error box, so the value locates the stage that threw: "02"
        ' building the order, "03" adding time lines, "04" sending, "05" confirming.
        Dim sFehlerStep As String = "01"

        Try

            ' The same date is passed as both start and end, so the query covers exactly one day
            ' for this person. The later delete uses the same range, so it removes exactly what
            ' was loaded here.
            Dim oListZeiten As List(Of cls_ZeitErfassung) = clsFunctions.getZeitErfassungen(iPersonalNr, Datum, Datum)

            If oListZeiten.Count > 0 Then

                'group Zeitmeldungen nach VorgangsArt + VorgangsNr
                Dim dicMeldung As New Dictionary(Of String, List(Of cls_ZeitErfassung))
                ' Entries are grouped under the key "VorgangsArt|VorgangsNr|WAnlagenNr". For
                ' example, type 2, number "4711" and plant "12" give "2|4711|12". All entries with
                ' the same key are sent together as one order.
                For Each tmpZeit As cls_ZeitErfassung In oListZeiten
                    If dicMeldung.ContainsKey(tmpZeit.VorgangsArt.ToString & "|" & tmpZeit.VorgangsNr & "|" & tmpZeit.WAnlagenNr) = False Then
                        dicMeldung.Add(tmpZeit.VorgangsArt.ToString & "|" & tmpZeit.VorgangsNr & "|" & tmpZeit.WAnlagenNr, New List(Of cls_ZeitErfassung))
                    End If
                    dicMeldung(tmpZeit.VorgangsArt.ToString & "|" & tmpZeit.VorgangsNr & "|" & tmpZeit.WAnlagenNr).Add(tmpZeit)
                Next

                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Es werden " & dicMeldung.Count.ToString & " Meldung(en) mit insg. " & oListZeiten.Count.ToString & " Zeilen übertragen."
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es werden " & dicMeldung.Count.ToString & " Meldung(en) mit " & oListZeiten.Count.ToString & " Zeilen übertragen.", "")
                End If

                ' The log entry is written before any transfer starts. The half-second sleep
                ' blocks the calling thread, and in interactive mode the count text set above
                ' stays visible during it.
                clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungenupload: Es werden " & dicMeldung.Count.ToString & " Meldung(en) mit insg. " & oListZeiten.Count.ToString & " Zeilen übertragen:")
                Thread.Sleep(500)

                For Each sMeldung As String In dicMeldung.Keys

                    ' A group is skipped and bAlleGesendet is cleared when the shared container
                    ' state is no longer True. That blocks the deletion after the loop, so the
                    ' skipped entries stay local for a later run.
                    If tmpInfoContainer.state = True Then
                        ' The key is split back into its parts. Part 0 is parsed as the integer
                        ' type, part 1 is the activity number, and part 2 is the plant number. If
                        ' part 2 is absent, the catch leaves sAnlagenNr as an empty string.
                        Dim iVorgangsArt As Integer = Integer.Parse(sMeldung.Split("|"c)(0))
                        Dim sVorgangsNr As String = sMeldung.Split("|"c)(1)
                        Dim sAnlagenNr As String = ""

                        Try
                            sAnlagenNr = sMeldung.Split("|"c)(2)
                        Catch ex As Exception

                        End Try

                        Dim oMeldung As List(Of cls_ZeitErfassung) = dicMeldung(sMeldung)

                        If oMeldung.Count > 0 Then
                            sFehlerStep = "02"
                            ' A new order is built per group. Its number is "Y", then the current
                            ' time as yyMMddHHmmss, then at most the first two characters of the
                            ' user ID. For example, user "ABC" contributes "AB" and user "K" stays
                            ' "K", so the number has at most 15 characters.
                            Dim objMontJournContainer As New de.velvoro.mob.MobAuftragContainer
                            Dim objAuftrag As New cls_Auftrag
                            Dim sUser As String = objSettings.ALVEDORUserID
                            If sUser.Length > 2 Then
                                sUser = sUser.Substring(0, 2)
                            End If
                            objAuftrag.Montageauftragsnummer = "Y" & Date.Now.ToString("yyMMddHHmmss") & sUser

                            ' The number has only one-second resolution, so waiting one second
                            ' before the next group is built keeps two orders created in the same
                            ' run from getting the same number.
                            System.Threading.Thread.Sleep(1000)

                            ' Every order built here gets type 2 and the creating user and time.
                            ' The subject starts with the day and the name from the first entry of
                            ' the group.
                            objAuftrag.MontageauftragsART = 2
                            objAuftrag.CreateUser = objSettings.ALVEDORUserID
                            objAuftrag.CreateDate = Date.Now
                            If oMeldung.Count > 0 Then
                                objAuftrag.Betreff = "Stundenmeldung für " & Datum.ToString("dd.MM.yyyy") & " von " & oMeldung(0).Name & " zu "
                            Else
                                objAuftrag.Betreff = "Stundenmeldung für " & Datum.ToString("dd.MM.yyyy") & " (persönlich) zu "
                            End If

                            ' The department is taken from the referenced record. Type 0 uses the
                            ' Regieauftrag and type 1 the project. Type 2 uses the maintenance
                            ' order, or the maintenance plant when the order is missing or reports
                            ' department 0. Any other type gets department 0. If a lookup returns
                            ' Nothing, AbtNr is left unset for types 0 and 1.
                            If iVorgangsArt = 0 Then
                                objAuftrag.Betreff &= "Regieauftrag " & sVorgangsNr
                                Dim ra As cls_Regieauftrag = clsFunctions.getRegieauftrag(sVorgangsNr)
                                If ra IsNot Nothing Then
                                    objAuftrag.AbtNr = ra.AbtNr
                                End If
                            ElseIf iVorgangsArt = 1 Then
                                objAuftrag.Betreff &= "Projekt " & sVorgangsNr
                                Dim proj As cls_Projekt = clsFunctions.getProjekt(sVorgangsNr)
                                If proj IsNot Nothing Then
                                    objAuftrag.AbtNr = proj.AbtNr
                                End If
                            ElseIf iVorgangsArt = 2 Then
                                objAuftrag.Betreff &= "Wartungsauftrag " & sVorgangsNr & " Anlage " & sAnlagenNr
                                Dim tmpAbt As Integer = 0
                                Dim wartAuftrag As cls_WartungAuftrag = clsFunctions.getWartAuftrag(sVorgangsNr)
                                If wartAuftrag IsNot Nothing Then
                                    tmpAbt = wartAuftrag.AbtNr
                                End If
                                If tmpAbt = 0 Then
                                    Dim wa As cls_Wartungsanlage = clsFunctions.getWartungsanlage(sAnlagenNr)
                                    If wa IsNot Nothing Then
                                        tmpAbt = wa.AbteilungsNr
                                    End If
                                End If
                                objAuftrag.AbtNr = tmpAbt
                            Else
                                objAuftrag.Betreff &= "Sonstiges " & sVorgangsNr
                                objAuftrag.AbtNr = 0
                            End If
                            ' The activity type, number and plant number are copied onto the order
                            ' as well, so the service receives the group key both on the order and
                            ' in its subject text.
                            objAuftrag.VorgangsArt = iVorgangsArt
                            objAuftrag.VorgangsNr = sVorgangsNr
                            objAuftrag.WAnlagenNr = sAnlagenNr

                            objMontJournContainer.myAuftrag = clsFunctions.CastMOBAuftrag(objAuftrag)

                            sFehlerStep = "03"
                            ' Each local entry is copied field by field into a cls_Arbeitszeit.
                            ' Both auto-log IDs are set to 1 and KoArt fills both KoArt and
                            ' KoArtX. The converted item is then appended to the container array.
                            For Each tmp As cls_ZeitErfassung In oMeldung
                                Dim arbeitszeit As New cls_Arbeitszeit

                                arbeitszeit.Datum = tmp.Datum
                                arbeitszeit.PersonalNr = tmp.PersonalNr
                                arbeitszeit.Name = tmp.Name

                                arbeitszeit.StdBzwAnzahl = tmp.StdBzwAnzahl
                                arbeitszeit.Lohnart = tmp.Lohnart
                                arbeitszeit.AutoLogDatumVon = tmp.Von
                                arbeitszeit.AutoLogIDVon = 1
                                arbeitszeit.AutoLogDatumBis = tmp.Bis
                                arbeitszeit.AutoLogIDBis = 1
                                arbeitszeit.Bemerkung = tmp.Bemerkung
                                arbeitszeit.KTR = tmp.KTR
                                arbeitszeit.KST = tmp.KST
                                arbeitszeit.KoArt = tmp.KoArt
                                arbeitszeit.KoArtX = tmp.KoArt
                                arbeitszeit.Createuser = tmp.CreateUser
                                arbeitszeit.Createdate = tmp.CreateDate
                                arbeitszeit.LohnMerker = tmp.LohnMerker
                                arbeitszeit.KM = tmp.KM
                                arbeitszeit.EntfWO = tmp.EntfWO
                                arbeitszeit.AbwWO = tmp.AbwWO
                                arbeitszeit.Lohn = tmp.Lohn
                                arbeitszeit.BewertLohn = tmp.BewertLohn
                                arbeitszeit.FixBetrag = tmp.FixBetrag
                                arbeitszeit.ErmBetrag = tmp.ErmBetrag
                                arbeitszeit.PosKey = tmp.PosKey

                                ' The array grows by one element per entry. Array.Resize on
                                ' Nothing creates a one-element array, so the Else branch handles
                                ' the first entry and the If branch handles later ones.
                                If Not objMontJournContainer.ArbeitszeitenItemsContainer Is Nothing Then
                                    Dim iLen As Integer = objMontJournContainer.ArbeitszeitenItemsContainer.Length + 1
                                    Array.Resize(objMontJournContainer.ArbeitszeitenItemsContainer, iLen)
                                    objMontJournContainer.ArbeitszeitenItemsContainer(iLen - 1) = clsFunctions.CastMOBArbeitszeit(arbeitszeit)
                                Else
                                    Array.Resize(objMontJournContainer.ArbeitszeitenItemsContainer, 1)
                                    objMontJournContainer.ArbeitszeitenItemsContainer(0) = clsFunctions.CastMOBArbeitszeit(arbeitszeit)
                                End If
                            Next

                            sFehlerStep = "04"

                            'Übergabe des Montagejournals an Webservice
                            objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                            Dim montTransferLog As de.velvoro.mob.MobAuftragTransferLog = objConnector.objService.ReturnAuftrag(objConnector.objAuth, tmpInfoContainer, objMontJournContainer, objSettings.ALVEDORUserID)

                            'MontageJournal wurde erfolgreich hochgeladen
                            sFehlerStep = "05"
                            ' Only a successful transfer is confirmed, using the MontJournID
                            ' returned in the transfer log. The fixed values 400 and 500 are
                            ' passed as the WerkNr and status arguments. Every call writes into
                            ' the single tmpInfoConfirm, which is evaluated only after all groups
                            ' have been processed.
                            If montTransferLog.TransferSuccess = True Then

                                Dim UserName As String = objSettings.ALVEDORUserID
                                Dim VorgangsNr As String = "Zeitmeldung an Zentralsystem zurückübertragen"
                                Dim WerkNr As Object = 400
                                Dim iStatus As Object = 500
                                objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                                objConnector.objService.ConfirmNewAuftrag(objConnector.objAuth, tmpInfoConfirm, montTransferLog.MontJournID, UserName, VorgangsNr, WerkNr, iStatus)

                            Else
                                ' A failed group is logged with the service's transfer message and
                                ' the loop moves on to the next group. The entries stay local
                                ' because bAlleGesendet is now False.
                                bAlleGesendet = False
                                clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Upload fehlgeschlagen (" & Datum.ToString("dd.MM.yyyy") & ") - Logfile-TransferMessage:" & montTransferLog.TransferMessage)
                            End If


                        End If

                    Else
                        bAlleGesendet = False
                    End If

                Next

                ' The local entries for the whole person and day are deleted in one step, only if
                ' every group was sent successfully and the single tmpInfoConfirm shared by all
                ' groups is still True. That object starts True and is only passed to ConfirmNewAuftrag.
                If tmpInfoConfirm.state = True AndAlso bAlleGesendet = True Then
                    ' The day's entries for this person are deleted only here. If a group fails,
                    ' no entry of that day is deleted, including those from groups that were sent
                    ' successfully.
                    clsFunctions.deleteZeitErfassungen(iPersonalNr, Datum, Datum)

                    ' The send protocol keeps one record per person and day, holding the last send
                    ' time and the sending user. An existing record is updated; otherwise a new
                    ' one is inserted.
                    Dim oProtokoll As cls_ZeitProtokoll = clsFunctions.getZeitProtokoll(iPersonalNr, Datum)
                    If oProtokoll Is Nothing Then
                        oProtokoll = New cls_ZeitProtokoll
                        oProtokoll.PersonalNr = iPersonalNr
                        oProtokoll.Datum = Datum
                        oProtokoll.VersandAm = Date.Now
                        oProtokoll.VersandDurch = objSettings.ALVEDORUserID
                        clsFunctions.insertZeitProtokoll(oProtokoll)
                    Else
                        oProtokoll.VersandAm = Date.Now
                        oProtokoll.VersandDurch = objSettings.ALVEDORUserID
                        clsFunctions.updateZeitProtokoll(oProtokoll)
                    End If


                    clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Upload erfolgreich durchgeführt (" & Datum.ToString("dd.MM.yyyy") & ")")
                    If SilentMode = False Then
                        MeBase.bnStatusProgressText = "Rückübertragung der Zeitmeldung für " & Datum.ToString("dd.MM.yyyy") & " erfolgreich."
                        Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, "Rückübertragung der Zeitmeldunge für " & Datum.ToString("dd.MM.yyyy") & " erfolgreich.", "")
                    End If


                Else
                    ' This branch also runs when a group failed or was skipped while the
                    ' confirmations succeeded. In that case the text shown is
                    ' tmpInfoConfirm.Message, which may still be the empty string set at the
                    ' start.
                    clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Die Bestätigung der Rückübertragung verlief nicht erfolgreich: (" & Datum.ToString("dd.MM.yyyy") & ") - StateInfoConfirm-Message: " & tmpInfoConfirm.Message)
                    If SilentMode = False Then
                        MessageBox.Show("Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & tmpInfoConfirm.Message)
                    Else
                        RaiseEvent OnMontJournAbgleichSilentError(False, "Die Bestätigung der Rückübertragung verlief nicht erfolgreich.", "Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & tmpInfoConfirm.Message)
                    End If

                End If

            Else
                ' With no entries for the day, nothing is sent or deleted, and the method returns
                ' True after the one-second pause.
                clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Keine Zeitmeldungen zur Rückübertragung gefunden")
                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Keine Zeitmeldungen zur Rückübertragung gefunden"
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Zeitmeldungen zur Rückübertragung gefunden", "")
                End If
                Thread.Sleep(1000)
            End If

            If SilentMode = False Then
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' An exception ends the whole run. Groups already uploaded and confirmed before it are
            ' not deleted locally, because the deletion step after the loop is never reached. In
            ' interactive mode the progress value is set to -1 before the error box with the step
            ' code is shown.
            bResult = False
            clsFunctions.logFileAppendLine("LogZeitmeldungen", "Zeitmeldungen-Upload: Lokale Exception beim Upload von Zeitmeldungen: " & ex.Message)
            If SilentMode = False Then
                MeBase.bnStatusProgress = -1
                Application.DoEvents()
                MessageBox.Show("Fehler beim Upload von Zeitmeldungen, bei " & sFehlerStep & vbNewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Upload von Zeitmeldungen.", "Fehler beim Upload von Zeitmeldungen: " & ex.Message)
            End If
        End Try

        If SilentMode = False Then
        End If
        ' True unless an exception was caught. Per-group upload failures and failed confirmations
        ' are reported through the log, message box or events, not through this value.
        Return bResult

    End Function

    ''' <summary>
    ''' Function Bedarfsmeldungen hochladen
    ''' </summary>
    Private Function BedarfsmeldungenUpload(ByVal SilentMode As Boolean) As Boolean
        ' As in the time upload, bResult only reflects exceptions. Each demand report succeeds or
        ' fails on its own, and earlier reports remain stored even if a later one fails.
        Dim bResult As Boolean = True

        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = 1
            Application.DoEvents()
        End If

        ' The container state object is shared by every ReturnBedarfsMeldung2 call in this run,
        ' and the confirm state object by every ConfirmNewBedarfsMeldung call.
        Dim tmpInfoContainer As New de.velvoro.mob.MobStateInfo
        tmpInfoContainer.Message = ""
        tmpInfoContainer.state = True
        tmpInfoContainer.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Dim tmpInfoConfirm As New de.velvoro.mob.MobStateInfo
        tmpInfoConfirm.Message = ""
        tmpInfoConfirm.state = True

        Dim sFehlerStep As String = "01"

        Try

            ' The reports to send are whatever this local query returns for the arguments 1 and
            ' 400. Nothing in this method filters the list further.
            Dim oBedarfsMeldungen As List(Of cls_BedarfsMeldung) = clsFunctions.getBedarfsMeldungen(1, 400)

            If oBedarfsMeldungen.Count > 0 Then

                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Es werden " & oBedarfsMeldungen.Count.ToString & " Bedarfsmeldungen übertragen."
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es werden " & oBedarfsMeldungen.Count.ToString & " Bedarfsmeldungen übertragen.", "")
                End If

                sFehlerStep = "02"

                clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungsupload: Es werden " & oBedarfsMeldungen.Count.ToString & " Bedarfsmeldungen übertragen:")
                Thread.Sleep(500)

                ' Reports are sent one by one, each in its own container, so a failure only
                ' affects that report. The loop always continues with the next one.
                For Each oBM As cls_BedarfsMeldung In oBedarfsMeldungen

                    Dim objBMContainer As New de.velvoro.mob.MobBedarfsMeldungContainer

                    ' Status, reporter and report time are set on the local object before it is
                    ' converted. This way the copy sent to the service carries them. They are
                    ' written back to the local store only in the confirmed branch below.
                    oBM.Status = 2
                    oBM.GemeldetVon = objSettings.ALVEDORUserID
                    oBM.GemeldetAm = Date.Now
                    objBMContainer.myBM = clsFunctions.CastMOBBedarfsMeldung(oBM)

                    'Bedarfspositionen für Bedarfsmeldung laden
                    sFehlerStep = "03"
                    ' Positions are loaded by the report's local ID and changed in memory before
                    ' conversion. Only the converted copies are added to the container.
                    Dim aPos As List(Of cls_BedarfsPosition) = clsFunctions.getBedarfsPositionen(oBM.ID)

                    For Each tmp As cls_BedarfsPosition In aPos
                        ' The delivery date is taken from the report header. A real date after the
                        ' 1900 placeholder is formatted as day.month.year hours:minutes. Otherwise
                        ' the free-text date is used if it is not empty. If neither applies, the
                        ' position keeps its own value.
                        If oBM.Bedarfszeitpunkt > New Date(1900, 1, 1) Then
                            tmp.Liefertermin = oBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy HH:mm")
                        ElseIf oBM.BedarfszeitpunktText <> "" Then
                            tmp.Liefertermin = oBM.BedarfszeitpunktText
                        End If
                        ' Every position inherits the direct-delivery flag and the activity type,
                        ' number and plant number of its report, so they always match the header.
                        tmp.Direkt = oBM.Direktlieferung

                        tmp.VorgangsArt = oBM.VorgangsArt
                        tmp.VorgangsNr = oBM.VorgangsNr
                        tmp.WAnlagenNr = oBM.WAnlagenNr

                        ' A position with neither catalog nor article number is marked "manuell"
                        ' in both fields, so the service receives non-empty values for free-text
                        ' positions.
                        If tmp.Katalog = "" And tmp.ArtNr = "" Then
                            tmp.Katalog = "manuell"
                            tmp.ArtNr = "manuell"
                        End If

                        ' The array grows one element at a time. The first position creates a
                        ' one-element array through Array.Resize on Nothing.
                        If Not objBMContainer.PositionenItemsContainer Is Nothing Then
                            Dim iLen As Integer = objBMContainer.PositionenItemsContainer.Length + 1
                            Array.Resize(objBMContainer.PositionenItemsContainer, iLen)
                            objBMContainer.PositionenItemsContainer(iLen - 1) = clsFunctions.CastMOBBedarfsPosition(tmp)
                        Else
                            Array.Resize(objBMContainer.PositionenItemsContainer, 1)
                            objBMContainer.PositionenItemsContainer(0) = clsFunctions.CastMOBBedarfsPosition(tmp)
                        End If

                    Next

                    'Übergabe der Bedarfsmeldung an Webservice 
                    sFehlerStep = "04"

                    objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                    Dim BMTransferLog As de.velvoro.mob.MobBedarfsMeldungTransferLog = objConnector.objService.ReturnBedarfsMeldung2(objConnector.objAuth, tmpInfoContainer, objBMContainer, objSettings.ALVEDORUserID)

                    'Bedarfsmeldung wurde erfolgreich hochgeladen
                    sFehlerStep = "05"
                    ' A successful transfer returns the central ID, which is confirmed first. The
                    ' local record gets that ID, status 2 and MOBStatus 500 only if the
                    ' confirmation state is still True afterwards.
                    If BMTransferLog.TransferSuccess = True Then

                        objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                        objConnector.objService.ConfirmNewBedarfsMeldung(objConnector.objAuth, tmpInfoConfirm, BMTransferLog.BedarfsmeldungID)
                        If tmpInfoConfirm.state = True Then
                            oBM.ID_Hauptsystem = BMTransferLog.BedarfsmeldungID
                            oBM.Status = 2
                            oBM.MOBStatus = 500
                            clsFunctions.updateBedarfsMeldung(oBM)
                        Else
                            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Upload: Die Bestätigung der Rückübertragung verlief nicht erfolgreich: (" & oBM.Nummer & ") - StateInfoConfirm-Message: " & tmpInfoConfirm.Message)
                            If SilentMode = False Then
                                MessageBox.Show("Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & tmpInfoConfirm.Message)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Die Bestätigung der Rückübertragung verlief nicht erfolgreich.", "Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & tmpInfoConfirm.Message)
                            End If
                        End If

                    Else
                        ' In interactive mode the service's failure text stays in the status bar
                        ' for five seconds, blocking the thread, before it is logged. In silent
                        ' mode it is only logged.
                        If SilentMode = False Then
                            MeBase.bnStatusProgressText = BMTransferLog.TransferMessage
                            Application.DoEvents()
                            Thread.Sleep(5000)
                        End If
                        clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Upload: Upload fehlgeschlagen (" & oBM.Nummer & ") - Logfile-TransferMessage:" & BMTransferLog.TransferMessage)
                    End If


                Next

            Else
                ' With nothing to send, the method only logs and reports this, waits one second
                ' and returns True.
                clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Upload: Keine Bedarfsmeldungen zur Rückübertragung gefunden")

                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Keine Bedarfsmeldungen zur Rückübertragung gefunden"
                    Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Bedarfsmeldungen zur Rückübertragung gefunden", "")
                End If
                Thread.Sleep(1000)
            End If

            If SilentMode = False Then
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' The exception aborts the remaining reports. Reports already confirmed in earlier
            ' iterations keep their updated local records.
            bResult = False

            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Upload: Abgefangene Exception beim Upload von Bedarfsmeldungen: " & ex.Message)
            If SilentMode = False Then
                MeBase.bnStatusProgress = -1
                Application.DoEvents()
                MessageBox.Show("Fehler beim Upload von Bedarfsmeldungen, bei " & sFehlerStep & vbNewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Upload von Bedarfsmeldungen.", "Fehler beim Upload von Bedarfsmeldungen: " & ex.Message)
            End If
        End Try

        If SilentMode = False Then
        End If

        ' True unless an exception was caught. Individual transfer or confirmation failures leave
        ' it True.
        Return bResult

    End Function

#End Region

End Class
