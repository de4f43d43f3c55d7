' Keeps local Bedarfsmeldungen and their positions in step with a remote web service, checks that
' the service can be reached, reports the sync status back, and pushes order header changes. Each
' routine fills a de.velvoro.mob.MobStateInfo, calls a method on objConnector.objService with
' objConnector.objAuth, and then reads state and Message from that object. Received
' Bedarfsmeldungen replace local ones in four steps: find the local row by its main-system ID,
' delete it, insert the converted header, then insert its positions under the highest local ID.
' Every routine takes SilentMode. When it is False, progress goes to MeBase and errors appear in
' message boxes; when it is True, progress and errors are raised as
' OnMontJournAbgleichSilentProgress and OnMontJournAbgleichSilentError events.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Web.Services.Protocols
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm

Partial Public Class clsMontJournOnline
    Implements intMOB

    ''' <summary>
    ''' Reloads every local Bedarfsmeldung returned by getBedarfsMeldungen("&gt; 0", "= 500") from
    ''' the service and replaces each local copy with the server version, positions included. The
    ''' result starts True and is never changed, so every outcome returns True. Failures show up
    ''' only in the LogBedarfsmeldungen log, a message box or a silent error event, and a failure on
    ''' one item does not stop the loop over the others.
    ''' </summary>
    Private Function BedarfsmeldungenStatusabgleich(ByVal SilentMode As Boolean) As Boolean
        Dim res As Boolean = True

        ' DoEvents lets the form repaint the new status text before the blocking service call that
        ' follows.
        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.undefined
            Application.DoEvents()
        End If

        Dim stateInfoConfirm As New de.velvoro.mob.MobStateInfo
        stateInfoConfirm.Message = ""
        stateInfoConfirm.state = True
        ' The local sync-status object goes out with the request, so the service receives the
        ' client's current status along with the query.
        stateInfoConfirm.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Dim stateInfoGetVorgang As New de.velvoro.mob.MobStateInfo
        stateInfoGetVorgang.Message = ""
        stateInfoGetVorgang.state = True

        Dim errStep As String = "01"
        ' The two filter strings are handed to getBedarfsMeldungen as they stand. The 500 matches
        ' the MOBStatus this method assigns when it re-inserts a record, so records it has
        ' reloaded qualify again on the next run.
        Dim lBedarfsmeldungen As List(Of cls_BedarfsMeldung) = clsFunctions.getBedarfsMeldungen("> 0", "= 500")
        If lBedarfsmeldungen.Count > 0 Then
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Es werden " & lBedarfsmeldungen.Count.ToString & " Bedarfsmeldungen abgeglichen."
                Application.DoEvents()
            Else
                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es werden " & lBedarfsmeldungen.Count.ToString & " Bedarfsmeldungen abgeglichen.", "")
            End If

            errStep = "02"
            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungsstatusabgleich: Es werden " & lBedarfsmeldungen.Count.ToString & " Bedarfsmeldungen abgeglichen:")

            ' A short 300 ms pause, during which the progress text set just above stays visible.
            System.Threading.Thread.Sleep(300)

            ' Collects the distinct main-system IDs to send. A record with an ID of -1 or lower is
            ' left out. For example, IDs 7, 7, -1 and 12 produce the array {7, 12}.
            Dim lProjektIDs As New List(Of Integer)
            For Each oBM As cls_BedarfsMeldung In lBedarfsmeldungen
                If oBM.ID_Hauptsystem > -1 Then
                    If Not lProjektIDs.Contains(oBM.ID_Hauptsystem) Then
                        lProjektIDs.Add(oBM.ID_Hauptsystem)
                    End If
                End If
            Next

            errStep = "03"
            Dim BedarfsmeldungenContainer As de.velvoro.mob.MobBedarfsMeldungenContainer = Nothing
            ' The timeout comes from the upload setting and is set on the shared service object,
            ' so it also applies to later calls made on that object.
            objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
            ' The service answers with a container of Bedarfsmeldungen for the given project IDs
            ' and reports success or failure by setting stateInfoConfirm.
            BedarfsmeldungenContainer = objConnector.objService.GetBedarfsmeldungenCheck2(objConnector.objAuth,
                                                                                          stateInfoConfirm,
                                                                                          lProjektIDs.ToArray)
            errStep = "04"
            ' state starts as True and is read after the call as the success flag. If the
            ' container or its item array is Nothing while state is True, nothing is changed and
            ' nothing is reported.
            If stateInfoConfirm.state = True Then
                If Not BedarfsmeldungenContainer Is Nothing Then
                    If Not BedarfsmeldungenContainer.BedarfsmeldungenItemsContainer Is Nothing Then
                        For Each oBMContainer As de.velvoro.mob.MobBedarfsMeldungContainer In _
                            BedarfsmeldungenContainer.BedarfsmeldungenItemsContainer

                            ' Maps the server's ID to the local ID. A value of 0 or lower means
                            ' there is no local match, and that item is reported as an error.
                            Dim ID_Bedarfsmeldung As Integer = clsFunctions.getBedarfsMeldungIDByIDHauptsystem(oBMContainer.myBM.BedarfsmeldungID)

                            If ID_Bedarfsmeldung > 0 Then
                                errStep = "05"
                                ' The local row is deleted before the server copy is inserted. If
                                ' the delete fails, nothing is inserted, so the old local record
                                ' stays as it was.
                                If clsFunctions.deleteBedarfsMeldung(ID_Bedarfsmeldung) Then
                                    Dim oBM As cls_BedarfsMeldung = clsFunctions.CastMOBBedarfsMeldung(oBMContainer.myBM)
                                    ' Every record replaced here is stored with MOBStatus 500,
                                    ' whatever status the server copy had.
                                    oBM.MOBStatus = 500

                                    ' Everything in this block is best effort. Any exception, for
                                    ' example a Nothing PositionenItemsContainer stopping the For
                                    ' Each, is swallowed, and the header keeps the Direktlieferung
                                    ' and date values that CastMOBBedarfsMeldung produced.
                                    Try
                                        Dim numDirekt As Integer = 0
                                        Dim numNichtDirekt As Integer = 0
                                        Dim ltLiefertermine As New List(Of Date)
                                        Dim ltLiefertermineText As New List(Of String)
                                        For Each oBP As de.velvoro.mob.MobBedarfsPosition In oBMContainer.PositionenItemsContainer
                                            If oBP.Direkt = True Then
                                                numDirekt += 1
                                            Else
                                                numNichtDirekt += 1
                                            End If

                                            ' Date.TryParse uses the current culture. A
                                            ' Liefertermin that does not parse is kept as distinct
                                            ' text, and empty values are skipped.
                                            If oBP.Liefertermin <> "" Then
                                                Dim oLiefertermin As Date = Nothing
                                                If Date.TryParse(oBP.Liefertermin, oLiefertermin) Then
                                                    If Not ltLiefertermine.Contains(oLiefertermin) Then
                                                        ltLiefertermine.Add(oLiefertermin)
                                                    End If
                                                Else
                                                    If Not ltLiefertermineText.Contains(oBP.Liefertermin) Then
                                                        ltLiefertermineText.Add(oBP.Liefertermin)
                                                    End If
                                                End If
                                            End If
                                        Next

                                        ' Direktlieferung is derived only when all positions
                                        ' agree. Three direct positions and no others give True;
                                        ' two non-direct positions and no direct ones give False.
                                        ' A mix, or no positions at all, leaves the converted
                                        ' value unchanged.
                                        If numDirekt > 0 And numNichtDirekt = 0 Then
                                            oBM.Direktlieferung = True
                                        ElseIf numNichtDirekt > 0 And numDirekt = 0 Then
                                            oBM.Direktlieferung = False
                                        ElseIf numNichtDirekt > 0 And numDirekt > 0 Then

                                        End If

                                        ' Reduces all delivery dates to one. For example, two
                                        ' positions with the same parseable date and none with
                                        ' text give exactly one date, and that date becomes
                                        ' Bedarfszeitpunkt. A single unparseable text becomes
                                        ' BedarfszeitpunktText, no values at all give "k.A.", and
                                        ' any other combination, such as one date and one text,
                                        ' gives "div.".
                                        If ltLiefertermine.Count = 1 And ltLiefertermineText.Count = 0 Then
                                            oBM.Bedarfszeitpunkt = ltLiefertermine(0)
                                        ElseIf ltLiefertermine.Count = 0 And ltLiefertermineText.Count = 1 Then
                                            oBM.BedarfszeitpunktText = ltLiefertermineText(0)
                                        ElseIf ltLiefertermine.Count = 0 And ltLiefertermineText.Count = 0 Then
                                            oBM.BedarfszeitpunktText = "k.A."
                                        Else
                                            oBM.BedarfszeitpunktText = "div."
                                        End If
                                    Catch
                                    End Try

                                    ' If the header insert fails, its positions are not inserted.
                                    If clsFunctions.insertBedarfsMeldung(oBM) Then
                                        errStep = "06"
                                        ' The new header's ID is read as the current maximum local
                                        ' ID. This requires that no other Bedarfsmeldung is
                                        ' inserted between the insert and this read, or the
                                        ' positions would be linked to the wrong header.
                                        Dim ID_MOB As Integer = clsFunctions.getBedarfsMeldungMAXID
                                        If ID_MOB > 0 Then
                                            If Not oBMContainer.PositionenItemsContainer Is Nothing Then
                                                For Each oBP As de.velvoro.mob.MobBedarfsPosition In oBMContainer.PositionenItemsContainer
                                                    errStep = "07"
                                                    Dim oBedarfsPosition As cls_BedarfsPosition = clsFunctions.CastMOBBedarfsPosition(oBP)
                                                    oBedarfsPosition.fk_IDBedarfsmeldung = ID_MOB
                                                    ' Each stored position is stamped with the local
                                                    ' time of this run as its order status time.
                                                    oBedarfsPosition.fi_BestellStatusZeitpunkt = DateTime.Now
                                                    ' When a position fails to save, it is reported and
                                                    ' the loop moves on, so a header can end up stored
                                                    ' with only some of its positions.
                                                    If clsFunctions.insertBedarfsPosition(oBedarfsPosition) Then

                                                    Else
                                                        clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Statusabgleich: Der Statusabgleich verlief nicht erfolgreich. - Abgeglichene Bedarfsposition konnte nicht gespeichert werden")
                                                        If Not SilentMode Then
                                                            MessageBox.Show("Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene Bedarfsposition konnte nicht gespeichert werden")
                                                        Else
                                                            ' The try block keeps an exception thrown in an
                                                            ' event handler from breaking off the rest of the
                                                            ' position loop.
                                                            Try
                                                                RaiseEvent OnMontJournAbgleichSilentError(False, "Der Statusabgleich verlief nicht erfolgreich.", "Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene Bedarfsposition konnte nicht gespeichert werden")
                                                            Catch
                                                            End Try
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Else
                                        clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Statusabgleich: Der Statusabgleich verlief nicht erfolgreich. - Abgeglichene Bedarfsmeldung konnte nicht gespeichert werden")
                                        If Not SilentMode Then
                                            MessageBox.Show("Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene Bedarfsmeldung konnte nicht gespeichert werden")
                                        Else
                                            RaiseEvent OnMontJournAbgleichSilentError(False, "Der Statusabgleich verlief nicht erfolgreich.", "Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene Bedarfsmeldung konnte nicht gespeichert werden")
                                        End If
                                    End If
                                Else
                                    clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Statusabgleich: Der Statusabgleich verlief nicht erfolgreich. - Vorlöschen einer abgeglichenen Bedarfsmeldung nicht möglich")
                                    If Not SilentMode Then
                                        MessageBox.Show("Der Statusabgleich verlief nicht erfolgreich: - Vorlöschen einer abgeglichenen Bedarfsmeldung nicht möglich")
                                    Else
                                        RaiseEvent OnMontJournAbgleichSilentError(False, "Der Statusabgleich verlief nicht erfolgreich.", "Der Statusabgleich verlief nicht erfolgreich: - Vorlöschen einer abgeglichenen Bedarfsmeldung nicht möglich")
                                    End If
                                End If
                            Else
                                clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Statusabgleich: Der Statusabgleich verlief nicht erfolgreich. - Abgeglichene ID konnte nicht gefunden werden")
                                If Not SilentMode Then
                                    MessageBox.Show("Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene ID konnte nicht gefunden werden")
                                Else
                                    RaiseEvent OnMontJournAbgleichSilentError(False, "Der Statusabgleich verlief nicht erfolgreich.", "Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene ID konnte nicht gefunden werden")
                                End If
                            End If
                        Next
                    End If
                End If
            Else
                ' Reached when the service set state to False. The Message it returned is logged
                ' and shown to the user.
                clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Statusabgleich: Der Statusabgleich verlief nicht erfolgreich. - StateInfoConfirm-Message: " & stateInfoConfirm.Message)
                If Not SilentMode Then
                    MessageBox.Show("Der Statusabgleich verlief nicht erfolgreich: " & stateInfoConfirm.Message)
                    ' Adds a 5-second pause after the user closes the message box.
                    System.Threading.Thread.Sleep(5000)
                Else
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Der Statusabgleich verlief nicht erfolgreich.", "Der Statusabgleich verlief nicht erfolgreich: " & stateInfoConfirm.Message)
                End If
            End If
        Else
            ' No local Bedarfsmeldung matched the filters, so no service call is made.
            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Statusabgleich: Keine Bedarfsmeldungen zum Statusabgleich gefunden")
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Keine Bedarfsmeldungen zum Statusabgleich gefunden"
                Application.DoEvents()
            Else
                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Bedarfsmeldungen zum Statusabgleich gefunden", "")
            End If

            System.Threading.Thread.Sleep(300)
        End If

        If Not SilentMode Then
            Application.DoEvents()
        End If

        If Not SilentMode Then
        End If

        Return res
    End Function

    ''' <summary>
    ''' Downloads all Bedarfsmeldungen for the given process type and number, then replaces or adds
    ''' them locally with the same delete, insert and position steps as
    ''' BedarfsmeldungenStatusabgleich. Unlike that method, it does not need a matching local
    ''' record, and the status of each record depends on the local hidden list. The result stays
    ''' True on every path; failures are only logged and reported.
    ''' </summary>
    Private Function BedarfsmeldungenDownload(ByVal SilentMode As Boolean, iVorgangsArt As Integer, sVorgangsNr As String) As Boolean
        Dim res As Boolean = True

        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.undefined
            Application.DoEvents()
        End If

        Dim stateInfoConfirm As New de.velvoro.mob.MobStateInfo
        stateInfoConfirm.Message = ""
        stateInfoConfirm.state = True
        stateInfoConfirm.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Dim stateInfoGetVorgang As New de.velvoro.mob.MobStateInfo
        stateInfoGetVorgang.Message = ""
        stateInfoGetVorgang.state = True

        Dim errStep As String = "01"
        ' Read before anything is deleted, because the IDs in this list are compared with the old
        ' local IDs further down.
        Dim lkBedMeldungen As List(Of Integer) = clsFunctions.getBedarfsmeldungenIDsAusgeblendetZuVorgang(iVorgangsArt, sVorgangsNr)
        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Es werden Bedarfsmeldungen übertragen."
            Application.DoEvents()
        Else
            RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es werden Bedarfsmeldungen übertragen.", "")
        End If

        errStep = "02"
        clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungsdownload: Es werden Bedarfsmeldungen zum Projekt heruntergeladen:")

        System.Threading.Thread.Sleep(300)

        errStep = "03"
        Dim BedarfsmeldungenContainer As de.velvoro.mob.MobBedarfsMeldungenContainer = Nothing
        objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
        ' Besides the authentication and the state object, the request carries the fixed value 999
        ' and the process type and number passed in.
        BedarfsmeldungenContainer = objConnector.objService.GetBedarfsmeldungenFuerVorgang2(objConnector.objAuth,
                                                                                            stateInfoConfirm,
                                                                                            999,
                                                                                            iVorgangsArt,
                                                                                            sVorgangsNr)

        errStep = "04"
        If stateInfoConfirm.state = True Then
            If Not BedarfsmeldungenContainer Is Nothing Then
                If Not BedarfsmeldungenContainer.BedarfsmeldungenItemsContainer Is Nothing Then
                    If Not SilentMode Then
                        ' Length of the item array, shown before any record is processed, so it
                        ' counts what arrived, not what was stored.
                        MeBase.bnStatusProgressText = "Es wurden " & BedarfsmeldungenContainer.BedarfsmeldungenItemsContainer.Length.ToString & " Bedarfsmeldungen übertragen."
                        Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es wurden " & BedarfsmeldungenContainer.BedarfsmeldungenItemsContainer.Length.ToString & " Bedarfsmeldungen übertragen.", "")
                    End If

                    For Each oBMContainer As de.velvoro.mob.MobBedarfsMeldungContainer In _
                        BedarfsmeldungenContainer.BedarfsmeldungenItemsContainer

                        ' A result of 0 or lower means the record is new locally. In that case,
                        ' and when the delete fails, the insert still goes ahead, because the
                        ' delete result is ignored here.
                        Dim ID_Bedarfsmeldung As Integer = clsFunctions.getBedarfsMeldungIDByIDHauptsystem(oBMContainer.myBM.BedarfsmeldungID)

                        If ID_Bedarfsmeldung > 0 Then
                            clsFunctions.deleteBedarfsMeldung(ID_Bedarfsmeldung)
                        End If

                        errStep = "05"
                        Dim oBM As cls_BedarfsMeldung = clsFunctions.CastMOBBedarfsMeldung(oBMContainer.myBM)
                        ' Keeps a record's hidden state across the replacement. If the list holds
                        ' 17 and the server item maps to old local ID 17, the new row gets 600;
                        ' any other item gets 500.
                        If lkBedMeldungen.Contains(ID_Bedarfsmeldung) Then
                            oBM.MOBStatus = 600
                        Else
                            oBM.MOBStatus = 500
                        End If

                        ' Same date and direct-delivery rules as in
                        ' BedarfsmeldungenStatusabgleich, with exceptions swallowed in the same
                        ' way.
                        Try
                            Dim numDirekt As Integer = 0
                            Dim numNichtDirekt As Integer = 0
                            Dim ltLiefertermine As New List(Of Date)
                            Dim ltLiefertermineText As New List(Of String)
                            For Each oBP As de.velvoro.mob.MobBedarfsPosition In oBMContainer.PositionenItemsContainer
                                If oBP.Direkt = True Then
                                    numDirekt += 1
                                Else
                                    numNichtDirekt += 1
                                End If

                                If oBP.Liefertermin <> "" Then
                                    Dim oLiefertermin As Date = Nothing
                                    If Date.TryParse(oBP.Liefertermin, oLiefertermin) Then
                                        If Not ltLiefertermine.Contains(oLiefertermin) Then
                                            ltLiefertermine.Add(oLiefertermin)
                                        End If
                                    Else
                                        If Not ltLiefertermineText.Contains(oBP.Liefertermin) Then
                                            ltLiefertermineText.Add(oBP.Liefertermin)
                                        End If
                                    End If
                                End If
                            Next

                            If numDirekt > 0 And numNichtDirekt = 0 Then
                                oBM.Direktlieferung = True
                            ElseIf numNichtDirekt > 0 And numDirekt = 0 Then
                                oBM.Direktlieferung = False
                            ElseIf numNichtDirekt > 0 And numDirekt > 0 Then

                            End If

                            If ltLiefertermine.Count = 1 And ltLiefertermineText.Count = 0 Then
                                oBM.Bedarfszeitpunkt = ltLiefertermine(0)
                            ElseIf ltLiefertermine.Count = 0 And ltLiefertermineText.Count = 1 Then
                                oBM.BedarfszeitpunktText = ltLiefertermineText(0)
                            ElseIf ltLiefertermine.Count = 0 And ltLiefertermineText.Count = 0 Then
                                oBM.BedarfszeitpunktText = "k.A."
                            Else
                                oBM.BedarfszeitpunktText = "div."
                            End If
                        Catch
                        End Try


                        ' The new row gets a new local ID, so anything that held the old ID no
                        ' longer points to it.
                        If clsFunctions.insertBedarfsMeldung(oBM) Then
                            errStep = "06"
                            ' Links the positions to the highest local ID, under the same rule
                            ' that no other insert may happen in between.
                            Dim ID_MOB As Integer = clsFunctions.getBedarfsMeldungMAXID
                            If ID_MOB > 0 Then
                                If Not oBMContainer.PositionenItemsContainer Is Nothing Then
                                    For Each oBP As de.velvoro.mob.MobBedarfsPosition In oBMContainer.PositionenItemsContainer
                                        errStep = "07"
                                        Dim oBedarfsPosition As cls_BedarfsPosition = clsFunctions.CastMOBBedarfsPosition(oBP)
                                        oBedarfsPosition.fk_IDBedarfsmeldung = ID_MOB
                                        oBedarfsPosition.fi_BestellStatusZeitpunkt = DateTime.Now
                                        If clsFunctions.insertBedarfsPosition(oBedarfsPosition) Then

                                        Else
                                            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Download: Der Statusabgleich verlief nicht erfolgreich. - Abgeglichene Bedarfsposition konnte nicht gespeichert werden")
                                            If Not SilentMode Then
                                                MessageBox.Show("Der Download verlief nicht erfolgreich: - Abgeglichene Bedarfsposition konnte nicht gespeichert werden")
                                            Else
                                                Try
                                                    RaiseEvent OnMontJournAbgleichSilentError(False, "Der Download verlief nicht erfolgreich.", "Der Statusabgleich verlief nicht erfolgreich: - Abgeglichene Bedarfsposition konnte nicht gespeichert werden")
                                                Catch
                                                End Try
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Else
                            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Download: Der Statusabgleich verlief nicht erfolgreich. - Abgeglichene Bedarfsmeldung konnte nicht gespeichert werden")
                            If Not SilentMode Then
                                MessageBox.Show("Der Download verlief nicht erfolgreich: - Abgeglichene Bedarfsmeldung konnte nicht gespeichert werden")
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Der Download verlief nicht erfolgreich.", "Der Download verlief nicht erfolgreich: - Abgeglichene Bedarfsmeldung konnte nicht gespeichert werden")
                            End If
                        End If
                    Next
                Else
                    ' Unlike BedarfsmeldungenStatusabgleich, a missing item array or a Nothing
                    ' container counts here as an error that is reported.
                    clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Download: Der Statusabgleich verlief nicht erfolgreich. - Keine Bedarfsmeldungen erhalten")
                    If Not SilentMode Then
                        MessageBox.Show("Der Download verlief nicht erfolgreich: - Keine Bedarfsmeldungen erhalten")
                    Else
                        RaiseEvent OnMontJournAbgleichSilentError(False, "Der Download verlief nicht erfolgreich.", "Der Download verlief nicht erfolgreich: - Keine Bedarfsmeldungen erhalten")
                    End If
                    ' Pauses 500 ms after the report.
                    System.Threading.Thread.Sleep(500)
                End If
            Else
                clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Download: Der Statusabgleich verlief nicht erfolgreich. - Keine Bedarfsmeldungen erhalten")
                If Not SilentMode Then
                    MessageBox.Show("Der Download verlief nicht erfolgreich: - Keine Bedarfsmeldungen erhalten")
                Else
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Der Download verlief nicht erfolgreich.", "Der Download verlief nicht erfolgreich: - Keine Bedarfsmeldungen erhalten")
                End If
                System.Threading.Thread.Sleep(500)
            End If
        Else
            clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Bedarfsmeldungen-Download: Der Statusabgleich verlief nicht erfolgreich. - StateInfoConfirm-Message: " & stateInfoConfirm.Message)
            If Not SilentMode Then
                MessageBox.Show("Der Download verlief nicht erfolgreich: " & stateInfoConfirm.Message)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Der Download verlief nicht erfolgreich.", "Der Download verlief nicht erfolgreich: " & stateInfoConfirm.Message)
            End If
            System.Threading.Thread.Sleep(500)
        End If

        If Not SilentMode Then
            Application.DoEvents()
        End If

        If Not SilentMode Then
        End If

        Return res
    End Function

    ''' <summary>
    ''' Checks that the service can be reached through objConnector.testZugriff, which fills msg
    ''' with the reason when it fails. Returns False only when that test fails; in both modes the
    ''' failure is reported before returning.
    ''' </summary>
    Private Function TestWebserviceConnection(ByVal SilentMode As Boolean) As Boolean
        Dim res As Boolean = True
        If Not SilentMode Then
            Me.MeBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            Me.MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.undefined
            Application.DoEvents()

            Dim msg As String = ""
            If Not Me.objConnector.testZugriff(msg) Then
                res = False
                ' The status is set to done_bad before the message box opens, so the form already
                ' shows the failure while the dialog is up.
                Me.MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.done_bad
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." &
                                vbNewLine & vbNewLine & msg,
                                "Kein Webservice-Zugriff",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
                Return False
            End If

            Application.DoEvents()
        Else
            If SilentMode Then
                ' In silent mode the progress event is raised before the test, so a listener sees
                ' the attempt even if the test later hangs or fails.
                RaiseEvent OnMontJournAbgleichSilentProgress(True, "teste Webservicezugriff", "")
                Dim msg As String = ""
                If Not Me.objConnector.testZugriff(msg) Then
                    res = False
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Der Zugriff auf den Webservice (via INET) war nicht erfolgreich.", "Der Zugriff auf den Webservice (via INET) war nicht erfolgreich: " & msg)
                    Return False
                End If
            End If
        End If

        Return res
    End Function

    ''' <summary>
    ''' Sends the local sync-status object to the service with SetStatus and stores the object it
    ''' sends back. Only an exception thrown by SetStatus counts as failure. Neither the call's
    ''' return value nor stateInfoConfirm.state is checked.
    ''' </summary>
    Private Function logStatusAbgleich(ByVal SilentMode As Boolean) As Boolean
        Dim res As Boolean = True

        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.undefined
            Application.DoEvents()
        End If

        Dim stateInfoConfirm As New de.velvoro.mob.MobStateInfo
        stateInfoConfirm.Message = ""
        stateInfoConfirm.state = True
        stateInfoConfirm.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Try
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Abgleich abschliessen"
                Application.DoEvents()
            End If

            ' The object returned by SetStatus is stored afterwards through
            ' setStatusAbgleichObjektWeb.
            objConnector.objService.SetStatus(objConnector.objAuth, stateInfoConfirm)
        Catch
            ' Any exception from the preparation or the call makes the method return False.
            res = False
        End Try

        ' Runs only when SetStatus succeeded.
        If res Then
            clsFunctions.setStatusAbgleichObjektWeb(stateInfoConfirm.oStatusAbgleich)
        End If

        ' Only the progress indicator is changed here; no message box or silent event reports this
        ' failure.
        If Not SilentMode Then
            If Not res Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.done_bad
            End If
            Application.DoEvents()
        End If

        If Not SilentMode Then
        End If

        Return res
    End Function

    ''' <summary>
    ''' Converts the order with CastMOBAuftrag and sends it, together with the configured user ID,
    ''' to UpdateAuftragMOBKopfdaten. No sync-status object is attached, unlike the other routines.
    ''' A False answer from the service is reported but still returns True; only an exception makes
    ''' the method return False.
    ''' </summary>
    Private Function AuftragsKopfdatenUpdate(ByVal SilentMode As Boolean, ByVal oAuftrag As cls_Auftrag) As Boolean
        Dim res As Boolean = True

        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.undefined
            Application.DoEvents()
        End If

        Dim stateInfoConfirm As New de.velvoro.mob.MobStateInfo
        stateInfoConfirm.Message = ""
        stateInfoConfirm.state = True

        Dim errStep As String = "00"
        Try

            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Update des Montageauftrags"
                Application.DoEvents()
            End If

            ' An empty success branch means a True answer just continues. On False,
            ' stateInfoConfirm.Message carries the service's reason. errStep stays "00"
            ' throughout, so every error message names that step.
            If objConnector.objService.UpdateAuftragMOBKopfdaten(objConnector.objAuth, stateInfoConfirm, clsFunctions.CastMOBAuftrag(oAuftrag), objSettings.ALVEDORUserID) Then

            Else
                If Not SilentMode Then
                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.done_bad
                    Application.DoEvents()
                    MessageBox.Show("Fehler beim Update von Aufträgen, bei " & errStep & vbNewLine & stateInfoConfirm.Message,
                                    "Fehler",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1)
                Else
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update von Aufträgen.", "Fehler beim Update Aufträgen: " & stateInfoConfirm.Message)
                End If
            End If

            If Not SilentMode Then
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' Exceptions from the conversion, the call or the UI updates all end up here, and
            ' ex.Message is shown or raised instead of the service message.
            res = False
            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.done_bad
                Application.DoEvents()
                MessageBox.Show("Fehler beim Update von Aufträgen, bei " & errStep & vbNewLine & ex.Message,
                                "Fehler",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation,
                                MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update von Aufträgen.", "Fehler beim Update Aufträgen: " & ex.Message)
            End If
        End Try

        ' True unless an exception was caught, even when the service rejected the update.
        Return res
    End Function

End Class
