' Synchronizes appointment data for assembly orders of one order type with a remote web service
' reached through objConnector. AuftragsTerminVerschiebungen asks the service which linked
' appointments were moved in the main system. It rewrites those local appointments with a history
' note and confirms only the ones it stored. AuftragsStatusUpdate chains four steps in a fixed
' order; two of them are here: sending all linked local appointments to the service, and creating
' server appointments for orders that only carry a local date. Each step reports through the
' status bar and message boxes, or through the silent progress and error events in silent mode,
' and returns False on failure instead of throwing.
Imports System.Collections.Generic
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob


Partial Public Class clsMontJournOnline
    Implements ALVEDOR.MOB.melriTix.intMOB


#Region "Classlevel declarations"

#End Region

#Region "Events"

#End Region

    ''' <summary>
    ''' Returns True unless loading, the check call, a local appointment update or the confirmation
    ''' fails; failures are reported, not thrown. The whole run works on one snapshot of orders
    ''' loaded at its start.
    ''' </summary>
    Private Function AuftragsTerminVerschiebungen(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean

        Dim blnSuccess As Boolean = True
        Dim objMobState As MobStateInfo
        Dim objAuftraege As List(Of cls_Auftrag)

        Dim curDic As Dictionary(Of Integer, cls_Auftrag)

        ' Outside silent mode the form status is set directly and DoEvents lets the form repaint.
        ' In silent mode the same texts go out through events instead, and no form member is
        ' touched.
        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Aktiv
            Application.DoEvents()
        End If

        ' Each service call of this run gets this state object. It carries the local status-sync
        ' object built from objSettings, and its Message text is appended to every error report
        ' below.
        objMobState = New MobStateInfo
        objMobState.Message = ""
        objMobState.state = True
        objMobState.oStatusAbgleich = bnMOBBasis.clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Try
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Beginne Überprüfung auf Terminverschiebungen"
                Application.DoEvents()
            Else
                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Beginne Überprüfung auf Terminverschiebungen", "")
            End If

            objAuftraege = New List(Of cls_Auftrag)
            objAuftraege = bnMOBBasis.clsFunctions.getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)

            If objAuftraege.Count > 0 Then
                ' Only orders with a positive MontJournID and a positive TerminId are checked, and
                ' each appointment ID is kept once. curDic maps that ID to the first order found
                ' with it. For orders A and B both on TerminId 7 and order C on TerminId 0, the
                ' list becomes {7} and curDic holds 7 to A, so B never gets a log entry for a
                ' shift of appointment 7.
                curDic = New Dictionary(Of Integer, cls_Auftrag)

                Dim arrTerminID As List(Of Integer) = New List(Of Integer)
                For Each oa As cls_Auftrag In objAuftraege
                    If (oa.MontJournID > 0) Then
                        If (oa.TerminId > 0) Then
                            If Not arrTerminID Is Nothing Then
                                If Not arrTerminID.Contains(oa.TerminId) Then
                                    arrTerminID.Add(oa.TerminId)
                                    curDic.Add(oa.TerminId, oa)
                                End If
                            End If
                        End If
                    End If
                Next

                ' The distinct IDs go to the service as a plain Integer array. When none were
                ' collected, nothing is sent and the method returns True.
                Dim CheckTerminVerschiebungen() As Integer = arrTerminID.ToArray

                If CheckTerminVerschiebungen Is Nothing Then CheckTerminVerschiebungen = New Integer() {}
                If CheckTerminVerschiebungen.Length > 0 Then

                    If Not SilentMode Then
                        MeBase.bnStatusProgressText = "Überprüfung der aktuellen Termine"
                        Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, "Überprüfung der aktuellen Termine", "")
                    End If

                    Dim objChecks As MobTerminVerschiebungCheckLog
                    objChecks = New MobTerminVerschiebungCheckLog
                    Try
                        ' The order-check timeout is set on the shared service proxy before the
                        ' call, because the status-update methods set a different timeout on the
                        ' same proxy.
                        objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
                        ' The returned log lists the appointments the main system has moved. If
                        ' the call throws, blnSuccess turns False and objChecks is never read.
                        objChecks = objConnector.objService.CheckTerminVerschiebungen(objConnector.objAuth, objMobState, CheckTerminVerschiebungen)
                    Catch ex As Exception
                        blnSuccess = False
                        If Not SilentMode Then
                            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                            Application.DoEvents()
                            MessageBox.Show("Fehler beim Überprüfen aktueller Terminverschiebungen (online): " & ex.Message & vbCrLf & vbCrLf & objMobState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Else
                            RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen aktueller Terminverschiebungen", "Fehler beim Überprüfen aktueller Terminverschiebungen: " & ex.Message & vbCrLf & vbCrLf & objMobState.Message)
                        End If
                        ' Exit Try leaves only this inner block. The code after it still runs, but
                        ' the False flag skips all further processing.
                        Exit Try
                    End Try

                    If blnSuccess Then
                        ' A Nothing array produces the "none found" message. An empty array ends
                        ' without any message and without a confirmation call.
                        If Not objChecks.MontStrgTerminVerschiebungenMM Is Nothing Then
                            If objChecks.MontStrgTerminVerschiebungenMM.Length > 0 Then

                                If Not SilentMode Then
                                    MeBase.bnStatusProgressText = "Es wurden " & objChecks.MontStrgTerminVerschiebungenMM.Length.ToString & " Terminverschiebungen festgestellt."
                                    Application.DoEvents()
                                Else
                                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es wurden " & objChecks.MontStrgTerminVerschiebungenMM.Length.ToString & "Terminverschiebungen festgestellt.", "")
                                End If

                                ' One summary line with the number of shifts goes to the
                                ' data-exchange log before the single appointments are handled.
                                bnMOBBasis.clsFunctions.logFileAppendLine("LogDatenaustausch", "Terminverschiebungsprüfung: VERSCHIEBUNG von insg. " & objChecks.MontStrgTerminVerschiebungenMM.Length.ToString & " Terminen:")
                                ' The calling thread is blocked for 5000 ms before any appointment
                                ' is touched. No DoEvents runs during that time, so in non-silent
                                ' mode the form does not repaint.
                                Threading.Thread.Sleep(5000)
                                ' Collects the AutoID of each shift record whose new times were
                                ' stored locally. Only these IDs are confirmed to the service
                                ' afterwards.
                                Dim ListTerminSuccessful As New List(Of Integer)
                                For Each objTV As MobTerminVerschiebungMM In objChecks.MontStrgTerminVerschiebungenMM
                                    Dim objTerminHR As cls_Termin

                                    ' The shift refers to the local appointment by fkTerminID. A
                                    ' Nothing result, or a TerminID of 0 or less, skips the
                                    ' record, and that record then stays out of the confirmation.
                                    objTerminHR = bnMOBBasis.clsFunctions.getTermin(objTV.fkTerminID)
                                    If Not objTerminHR Is Nothing Then
                                        If objTerminHR.TerminID > 0 Then
                                            ' The appointment is stamped with the user and time of
                                            ' the shift in the main system, not with the local
                                            ' user.
                                            objTerminHR.Edituser = objTV.Createuser
                                            objTerminHR.Editdate = objTV.Createdate

                                            ' The history note is appended to the existing
                                            ' description, with a line break first only when the
                                            ' description is not empty. A description "Gate code
                                            ' at office" becomes that text, then a line naming the
                                            ' main-system user and time, then a "Bisher:" line
                                            ' with the old From and To, then a "Neu:" line with
                                            ' the new ones, each in dd.MM.yyyy HH:mm format.
                                            If Not objTerminHR.Beschreibung = "" Then
                                                objTerminHR.Beschreibung &= vbCrLf
                                            End If

                                            objTerminHR.Beschreibung &= "Terminverschiebung im Hauptsystem (" + objTV.Createuser + " am: " & objTV.Createdate.ToString("dd.MM.yyyy HH:mm") & ")" + vbCrLf

                                            ' Date.MinValue marks an appointment without agreed
                                            ' times, so the old range is written out only when
                                            ' TerminVon is later than that. The same rule applies
                                            ' to the new range below.
                                            If objTerminHR.TerminVon > Date.MinValue Then
                                                objTerminHR.Beschreibung &= "Bisher: " + objTerminHR.TerminVon.ToString("dd.MM.yyyy HH:mm") & " bis " & objTerminHR.TerminBis.ToString("dd.MM.yyyy HH:mm") + vbCrLf
                                            Else
                                                objTerminHR.Beschreibung &= "Bisher: kein Termin vereinbart" + vbCrLf
                                            End If

                                            If objTV.TerminVonNeu > Date.MinValue Then
                                                objTerminHR.Beschreibung &= "Neu:    " + objTV.TerminVonNeu.ToString("dd.MM.yyyy HH:mm") & " bis " & objTV.TerminBisNeu.ToString("dd.MM.yyyy HH:mm") + vbCrLf
                                            Else
                                                objTerminHR.Beschreibung &= "Neu:    kein Termin vereinbart" + vbCrLf
                                            End If

                                            ' The old range has to be written into the note before
                                            ' these two assignments overwrite it.
                                            objTerminHR.TerminVon = objTV.TerminVonNeu
                                            objTerminHR.TerminBis = objTV.TerminBisNeu

                                            ' Any failed updateTermin call sets blnSuccess to
                                            ' False for the whole run. The confirmation below
                                            ' runs in either case.
                                            Dim blnTerminUpdated As Boolean = updateTermin(objTerminHR)
                                            If Not blnTerminUpdated Then blnSuccess = False

                                            If blnTerminUpdated Then
                                                ListTerminSuccessful.Add(objTV.AutoID)
                                                ' curDic is looked up by the stored appointment's
                                                ' ID. If that ID was not among the submitted ones,
                                                ' Item throws, the outer Catch ends the run with
                                                ' False, and no shift is confirmed. On success the
                                                ' order gets a log entry with its current MOBStatus
                                                ' and the configured user.
                                                insertAuftragLog(curDic.Item(objTerminHR.TerminID).ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.TerminVerschiebungProtokolliert, curDic.Item(objTerminHR.TerminID).MOBStatus, objSettings.ALVEDORUserID, False, iMontageauftragsART, 0, "", "")
                                                bnMOBBasis.clsFunctions.logFileAppendLine("LogDatenaustausch", "Terminverschiebungsprüfung: Verschiebung eines Termins (TerminID=" & objTerminHR.TerminID.ToString & "/mobile ID=" & curDic.Item(objTerminHR.TerminID).ID.ToString & "/Auftragsnummer=" & curDic.Item(objTerminHR.TerminID).Montageauftragsnummer & ")")
                                            End If
                                        End If
                                    End If
                                    objTerminHR = Nothing
                                Next

                                If Not SilentMode Then
                                    MeBase.bnStatusProgressText = "Bestätigung von Terminverschiebungen"
                                    Application.DoEvents()
                                Else
                                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Bestätigung von Terminverschiebungen", "")
                                End If

                                ' The confirmation is sent even when no update succeeded; in that
                                ' case the ID array is empty. Shifts missing from the array are
                                ' not confirmed.
                                Try
                                    objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
                                    objConnector.objService.ConfirmTerminVerschiebungen(objConnector.objAuth, objMobState, ListTerminSuccessful.ToArray, objSettings.ALVEDORUserID)
                                Catch ex As Exception
                                    blnSuccess = False
                                    If Not SilentMode Then
                                        MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                                        Application.DoEvents()
                                        MessageBox.Show("Fehler beim Bestätigen aktueller Terminverschiebungen: " & ex.Message & vbCrLf & vbCrLf & objMobState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                    Else
                                        RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Bestätigen aktueller Terminverschiebungen", "Fehler beim Überprüfen aktueller Terminverschiebungen: " & ex.Message & vbCrLf & vbCrLf & objMobState.Message)
                                    End If
                                    Exit Try
                                End Try

                            End If
                        Else
                            If Not SilentMode Then
                                MeBase.bnStatusProgressText = "Keine Terminverschiebungen gefunden"
                                Application.DoEvents()
                            Else
                                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Terminverschiebungen gefunden", "")
                            End If
                        End If
                    End If
                End If
            End If

            If Not SilentMode Then
                Application.DoEvents()
            Else
            End If

        Catch ex As Exception
            ' Any exception not caught by the inner blocks lands here and makes the method return
            ' False. This includes failures while loading orders or appointments, and an unknown
            ' key in curDic.
            blnSuccess = False

            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                Application.DoEvents()
                MessageBox.Show("Fehler beim Überprüfen der Terminverschiebungen: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen der Terminverschiebungen.", "Fehler beim Überprüfen der Terminverschiebungen: " & ex.Message)
            End If

            Exit Try
        End Try

        If Not SilentMode Then
        Else
        End If

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Runs the four update steps in this order and stops at the first one that returns False,
    ''' since each later call only happens while blnSuccess is still True. For example, if the
    ''' appointment update fails, neither appointment insertion nor the status update runs, and the
    ''' timestamp is not written.
    ''' </summary>
    Private Function AuftragsStatusUpdate(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean

        Dim blnSuccess As Boolean = True
        ' Auftrags-Update per Webservice durchführen

        blnSuccess = AuftragsStatusUpdateMobAuftragInsert(SilentMode, iMontageauftragsART)
        If blnSuccess Then blnSuccess = AuftragsStatusUpdateTerminUpdate(SilentMode, iMontageauftragsART)
        If blnSuccess Then blnSuccess = AuftragsStatusUpdateTerminInsert(SilentMode, iMontageauftragsART)
        If blnSuccess Then blnSuccess = AuftragsStatusUpdateMobStatusUpdate(SilentMode, iMontageauftragsART)

        ' The time of the last complete status sync is stored as text in the current culture's
        ' default format under MobLStatusabgleichMA. This happens only after all four steps
        ' succeeded.
        If blnSuccess Then bnMOBBasis.clsFunctions.setGrdFeld("MobLStatusabgleichMA", DateTime.Now.ToString())

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Sends the current local copy of every appointment linked to an order of the given type to
    ''' the service in one UpdateTermine call. Returns False if loading or the call fails.
    ''' </summary>
    Private Function AuftragsStatusUpdateTerminUpdate(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean
        Dim blnSuccess As Boolean = True
        ' Auftrags-Update per Webservice durchführen

        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Aktiv
            Application.DoEvents()
        End If

        Dim objMobState As MobStateInfo
        objMobState = New MobStateInfo
        objMobState.Message = ""
        objMobState.state = True
        objMobState.oStatusAbgleich = bnMOBBasis.clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Try
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Beginne Update der Termindaten"
                Application.DoEvents()
            Else
                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Beginne Update der Termindaten", "")
            End If

            Dim objAuftraege As List(Of cls_Auftrag)
            objAuftraege = New List(Of cls_Auftrag)

            objAuftraege = bnMOBBasis.clsFunctions.getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)

            If objAuftraege.Count > 0 Then
                Dim arrTerminID As List(Of Integer) = New List(Of Integer)
                For Each auftrag As cls_Auftrag In objAuftraege
                    ' Unlike the shift check, no MontJournID filter and no de-duplication apply
                    ' here. Two orders on TerminId 7 put 7 into the list passed to getTermine
                    ' twice.
                    If auftrag.TerminId > 0 Then
                        arrTerminID.Add(auftrag.TerminId)
                    End If
                Next
                If arrTerminID.Count > 0 Then
                    If Not SilentMode Then
                        MeBase.bnStatusProgressText = "Lade Termindaten"
                        Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, "Lade Termindaten", "")
                    End If

                    Dim oTermine As List(Of cls_Termin)
                    oTermine = bnMOBBasis.clsFunctions.getTermine(arrTerminID)

                    If oTermine.Count > 0 Then
                        ' The array is declared with upper bound Count - 1, so it holds exactly
                        ' Count elements, and the loop below fills each one through CastMOBTermin.
                        ' For 3 appointments, indexes 0 to 2 are used.
                        Dim termine(oTermine.Count - 1) As MobTermin
                        Dim i As Integer = 0
                        For Each oTerminHR As cls_Termin In oTermine
                            termine(i) = bnMOBBasis.clsFunctions.CastMOBTermin(oTerminHR)
                            i += 1
                        Next

                        Try
                            If Not SilentMode Then
                                MeBase.bnStatusProgressText = "Führe Termin-Update durch"
                                Application.DoEvents()
                            Else
                                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Führe Termin-Update durch", "")
                            End If
                            ' This step uses the status-sync timeout, not the order-check timeout
                            ' used by the shift check.
                            objConnector.objService.Timeout = objSettings.Timeout_MontJournStatusAbgleich
                            ' All appointments go in a single request, so one failure marks the
                            ' whole batch as failed.
                            objConnector.objService.UpdateTermine(objConnector.objAuth, objMobState, termine)
                        Catch ex As Exception
                            blnSuccess = False
                            If Not SilentMode Then
                                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                                Application.DoEvents()
                                MessageBox.Show("Fehler beim Update der Termindaten: " & ex.Message & vbCrLf & vbCrLf & objMobState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update der Termindaten.", "Fehler beim Update der Termindaten: " & ex.Message & vbCrLf & vbCrLf & objMobState.Message)
                            End If
                            Exit Try
                        End Try
                    End If
                End If
            End If

            If Not SilentMode Then
                Application.DoEvents()
            Else
            End If
        Catch ex As Exception
            blnSuccess = False

            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                Application.DoEvents()
                MessageBox.Show("Fehler beim Überprüfen der aktuellen Aufträge: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen der aktuellen Aufträge.", "Fehler beim Überprüfen der aktuellen Aufträge: " & ex.Message)
            End If

            Exit Try
        End Try

        If Not SilentMode Then
        Else
        End If

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Creates a server appointment for each order that has a local date but no linked appointment,
    ''' then stores the returned appointment locally and links it to the order. A failure for one
    ''' order sets the result to False, but the loop goes on with the next order.
    ''' </summary>
    Private Function AuftragsStatusUpdateTerminInsert(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean
        Dim blnSuccess As Boolean = True

        If Not SilentMode Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Aktiv
            Application.DoEvents()
        End If

        Dim objMobState As MobStateInfo
        objMobState = New MobStateInfo
        objMobState.Message = ""
        objMobState.state = True
        objMobState.oStatusAbgleich = bnMOBBasis.clsFunctions.getStatusAbgleichObjektLokal(objSettings)

        Try
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Beginne Anlage neuer Termindaten"
                Application.DoEvents()
            Else
                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Beginne Anlage neuer Termindaten", "")
            End If

            Dim objAuftraege As List(Of cls_Auftrag)
            objAuftraege = New List(Of cls_Auftrag)
            objAuftraege = bnMOBBasis.clsFunctions.getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)

            If objAuftraege.Count > 0 Then
                For Each oAuftrag As cls_Auftrag In objAuftraege
                    ' TerminId -1 together with a set Termin date marks an order whose date exists
                    ' only locally. Orders whose Termin equals Date.MinValue are skipped.
                    If oAuftrag.TerminId = -1 And Not oAuftrag.Termin = Date.MinValue Then
                        Dim objTerminOnline As MobTermin
                        objTerminOnline = New MobTermin

                        objTerminOnline.Art = "F"
                        Select Case oAuftrag.VorgangsArt
                            ' Maps VorgangsArt to a one-letter type: Regie to R, Projekt to P, Wartung
                            ' to W, and any other value to O.
                            Case clsFunctions.enuAuftragsArt.Regieauftrag : objTerminOnline.Typ = "R"
                            Case clsFunctions.enuAuftragsArt.Projekt : objTerminOnline.Typ = "P"
                            Case clsFunctions.enuAuftragsArt.Wartung : objTerminOnline.Typ = "W"
                            Case Else : objTerminOnline.Typ = "O"
                        End Select
                        objTerminOnline.Status = "1"

                        ' For maintenance appointments, the plant number becomes TypNr and the
                        ' order's VorgangsNr goes to WartTerminNr. For every other type,
                        ' VorgangsNr itself becomes TypNr. An empty source value leaves its target
                        ' field unset.
                        If objTerminOnline.Typ = "W" Then
                            If Not oAuftrag.WAnlagenNr = "" Then objTerminOnline.TypNr = oAuftrag.WAnlagenNr
                            If Not oAuftrag.VorgangsNr = "" Then objTerminOnline.WartTerminNr = oAuftrag.VorgangsNr
                        Else
                            If Not oAuftrag.VorgangsNr = "" Then objTerminOnline.TypNr = oAuftrag.VorgangsNr
                        End If

                        objTerminOnline.TerminArt = "F"
                        objTerminOnline.WV = False

                        ' The short title is the subject followed directly by the order number and
                        ' the configured user ID. Subject "Heater", number "M-12" and user "U1"
                        ' give "Heater(M-12 / U1)". Titles longer than 255 characters are cut to
                        ' the first 255.
                        objTerminOnline.Kurzbezeichnung = oAuftrag.Betreff
                        objTerminOnline.Kurzbezeichnung &= "(" & oAuftrag.Montageauftragsnummer & " / " & objSettings.ALVEDORUserID & ")"
                        If objTerminOnline.Kurzbezeichnung.Length > 255 Then
                            objTerminOnline.Kurzbezeichnung = objTerminOnline.Kurzbezeichnung.Substring(0, 255)
                        End If


                        objTerminOnline.Beschreibung = "Termin aus mob. Monteur, manueller Auftrag " & oAuftrag.Montageauftragsnummer & vbCrLf
                        ' Name, street address and client are written into the description only
                        ' when the order has no address number. With an address number, the
                        ' appointment references it through Adresse instead, set below.
                        If oAuftrag.AdrNrGes = "" Then
                            objTerminOnline.Beschreibung &= oAuftrag.Name & ", " & oAuftrag.Strasse & ", " & oAuftrag.PLZ & " " & oAuftrag.Ort & vbCrLf
                            If Not oAuftrag.AuftrGeber = "" Then
                                objTerminOnline.Beschreibung &= "Auftraggeber: " & oAuftrag.AuftrGeber & vbCrLf
                            End If
                        End If

                        objTerminOnline.TerminDauertermin = "0"
                        If Not oAuftrag.AdrNrGes = "" Then
                            objTerminOnline.Adresse = oAuftrag.AdrNrGes
                        End If
                        ' The date range comes from the order's own Termin and TerminBis fields.
                        objTerminOnline.TerminVon = CDate(oAuftrag.Termin)
                        objTerminOnline.TerminBis = oAuftrag.TerminBis
                        objTerminOnline.BStatus = 0
                        objTerminOnline.BTyp = 0
                        ' The follow-up date and the creation time are both set to the moment the
                        ' appointment is built.
                        objTerminOnline.WVDatum = Date.Now
                        objTerminOnline.Createuser = objSettings.ALVEDORUserID
                        objTerminOnline.Createdate = Date.Now


                        Try
                            If Not SilentMode Then
                                MeBase.bnStatusProgressText = "Anlage Termin für " & oAuftrag.Montageauftragsnummer
                                Application.DoEvents()
                            Else
                                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Anlage Termin für " & oAuftrag.Montageauftragsnummer, "")
                            End If

                            objConnector.objService.Timeout = objSettings.Timeout_MontJournStatusAbgleich
                            ' The call passes the configured technician's personnel number. After
                            ' a True result, the new ID is read back from objTerminOnline. A False
                            ' result, or an ID of 0 or less, skips the order without changing
                            ' blnSuccess.
                            If objConnector.objService.InsertTermin(objConnector.objAuth, objMobState, objTerminOnline, objSettings.ALVEDORMonteurPersonalNr) = True Then
                                Dim iTerminid As Integer = objTerminOnline.TerminID
                                If iTerminid > 0 Then
                                    Dim oTerminHR As cls_Termin
                                    oTerminHR = CastMOBTermin(objTerminOnline)
                                    ' The local copy is stored only when the cast kept the
                                    ' server's ID.
                                    If oTerminHR.TerminID = iTerminid Then
                                        If insertTermin(oTerminHR) Then
                                            ' After the local insert, the order points to the new
                                            ' appointment and its own date fields are cleared to
                                            ' Date.MinValue. updateAuftragTerminVerknuepfung then
                                            ' records the link for the order's ID.
                                            oAuftrag.TerminId = iTerminid
                                            oAuftrag.Termin = Date.MinValue
                                            oAuftrag.TerminBis = Date.MinValue
                                            updateAuftragTerminVerknuepfung(oAuftrag.ID, iTerminid, iMontageauftragsART, 0)
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' An error for one order is reported with its order number. Exit Try
                            ' ends only that order's attempt, and the loop continues.
                            blnSuccess = False
                            If Not SilentMode Then
                                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                                Application.DoEvents()
                                MessageBox.Show("Fehler beim Anlegen der Termindaten via Webservice für Auftrag " & oAuftrag.Montageauftragsnummer & ": " & ex.Message & vbCrLf & vbCrLf & objMobState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Anlegen der Termindaten via Webservice für Auftrag " & oAuftrag.Montageauftragsnummer, "Fehler beim Anlegen der Termindaten via Webservice für Auftrag " & oAuftrag.Montageauftragsnummer & ": " & ex.Message & vbCrLf & vbCrLf & objMobState.Message)
                            End If
                            Exit Try
                        End Try
                    End If
                Next
            End If
            If Not SilentMode Then
                Application.DoEvents()
            Else
            End If
        Catch ex As Exception
            ' Reached when loading the orders fails, or on any error outside the per-order block.
            ' The method then returns False.
            blnSuccess = False

            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                Application.DoEvents()
                MessageBox.Show("Fehler bei Anlage neuer Termindatensätze: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Anlage neuer Termindatensätze.", "Fehler bei Anlage neuer Termindatensätze: " & ex.Message)
            End If

            Exit Try
        End Try


        If Not SilentMode Then
        Else
        End If

        Return blnSuccess
    End Function

End Class
