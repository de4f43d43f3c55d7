Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

Imports MOB.bnMOBBasis.bnMOBParameter
Imports MOB.bnMOBBasis.bnMOBFunctions
Imports Janus.Windows.CalendarCombo


Partial Public Class clsMontJournOnline
    Implements intMOB

    ''' <summary>
    ''' A handler of this delegate receives a MontJournOnlineEventArgs, which holds nothing beyond
    ''' System.EventArgs. The call itself is the only information passed.
    ''' </summary>
    Public Delegate Sub OnMontJournAbgleichAbgeschlossenEventHandler(ByVal e As MontJournOnlineEventArgs)
    ''' <summary>
    ''' In the calls shown, bState is False, the short message is a fixed summary and the long
    ''' message adds the service or exception text. A handler can show the short text and log the
    ''' long one.
    ''' </summary>
    Public Delegate Sub OnMontJournAbgleichSilentErrorEventHandler(ByVal bState As Boolean, ByVal sShortMessage As String, ByVal sLongMessage As String)
    ''' <summary>
    ''' Same signature as the error delegate, so one handler method can serve both. The progress
    ''' raises in this class pass True and an empty long message.
    ''' </summary>
    Public Delegate Sub OnMontJournAbgleichSilentProgressEventHandler(ByVal bState As Boolean, ByVal sShortMessage As String, ByVal sLongMessage As String)



    '==========================================================================================================================================================
    ' Fernzugriff aktualisieren - eines Auftrages
    Private Function AuftragsKopfdatenUpdateV2(ByVal SilentMode As Boolean, ByVal oAuftrag As cls_Auftrag) As Boolean
        ' Sends the changed header data of one order to the service. Returns False only when the
        ' call throws. An update rejected by the service is reported by message box or event but
        ' still returns True.
        AuftragsKopfdatenUpdateV2 = True

        ' In silent mode no UI is touched. Otherwise DoEvents lets the status bar repaint before
        ' the blocking service call.
        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            ' The Marquee state is set here, before the Try. A failure sets ClearFehler, but a
            ' successful update does not reset the progress state anywhere in this method.
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Marquee
            Application.DoEvents()
        End If

        ' The error text for a rejected update is read from this object after the service call. It
        ' starts with an empty message and state True, so the text stays blank unless the service
        ' call fills it in.
        Dim mystatusInfo As New MobStateInfo
        mystatusInfo.Message = ""
        mystatusInfo.state = True

        ' This value is never reassigned in this method, so both error texts below show "00" and
        ' not the number of the order that was sent.
        Dim WFM_Auftrag_ID As String = "00"
        Try
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Update des Montageauftrags"
                Application.DoEvents()
            End If

            ' The order is converted into the service type before sending. The service result
            ' decides only whether an error is reported.
            Dim bResult = objConnector.objService.UpdateAuftragMOBKopfdatenV2(objConnector.objAuth, mystatusInfo, clsFunctions.CastMOBAuftrag(oAuftrag), objSettings.ALVEDORUserID)
            ' False here means the service answered but rejected the update. This is different
            ' from the Catch below, which handles a call that threw.
            If Not bResult Then
                If Not SilentMode Then
                    ' The progress display is switched to ClearFehler, and DoEvents runs, before
                    ' the modal message box. This lets the status bar show the error state while
                    ' the box blocks.
                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.ClearFehler
                    Application.DoEvents()

                    ' The text is the fixed prefix, "00", a line break and then the service
                    ' message. For example, a service message "Sperre" gives "Fehler beim Update
                    ' von Aufträgen, bei 00" followed by "Sperre" on the next line.
                    MessageBox.Show("Fehler beim Update von Aufträgen, bei " & WFM_Auftrag_ID & vbNewLine &
                                    mystatusInfo.Message,
                                    "Fehler",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1)
                Else
                    ' Silent mode reports through the event instead of a message box. With no
                    ' handler attached, RaiseEvent does nothing and the error goes unreported.
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update von Aufträgen.", "Fehler beim Update Aufträgen: " & mystatusInfo.Message)
                End If
            End If

            ' This is also reached after a rejected update, so the UI gets one more message pump
            ' before the method returns True.
            If Not SilentMode Then
                Application.DoEvents()
            End If
        Catch ex As Exception
            ' Only this path changes the return value to False.
            AuftragsKopfdatenUpdateV2 = False
            ' The UI handling matches the rejected-update branch, except that the text after the
            ' line break is the exception message instead of the service message.
            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.ClearFehler
                Application.DoEvents()

                MessageBox.Show("Fehler beim Update von Aufträgen, bei " & WFM_Auftrag_ID & vbNewLine &
                                ex.Message,
                                "Fehler",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                                MessageBoxDefaultButton.Button1)
            Else
                ' Unlike the rejected case, this event is raised together with a False return
                ' value. A silent caller can therefore see the failure both ways.
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update von Aufträgen.", "Fehler beim Update Aufträgen: " & ex.Message)
            End If
        End Try
    End Function


    ''' <summary>
    ''' Same flow and return rule as AuftragsKopfdatenUpdateV2, but the order goes to the remark
    ''' update call.
    ''' </summary>
    Private Function AuftragsKopfdatenUpdateBemerkung(ByVal SilentMode As Boolean, ByVal oAuftrag As cls_Auftrag) As Boolean
        ' Starts as True, and only the Catch below sets it to False. A service rejection is
        ' reported but still returns True.
        AuftragsKopfdatenUpdateBemerkung = True

        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Marquee
            Application.DoEvents()
        End If

        ' As in the header update, any rejection text is read from this object after the call.
        ' Starting with an empty message means no stale text is shown.
        Dim mystatusInfo As New MobStateInfo
        mystatusInfo.Message = ""
        mystatusInfo.state = True

        ' This value is never reassigned here either, so the error texts below always show "00".
        Dim WFM_Auftrag_ID As String = "00"
        Try
            If Not SilentMode Then
                MeBase.bnStatusProgressText = "Update des Montageauftrags"
                Application.DoEvents()
            End If

            ' The whole order is converted and sent, just as in the header update. Only the
            ' service operation called differs.
            Dim bResult = objConnector.objService.UpdateAuftragMOBKopfdatenBemerkung(objConnector.objAuth, mystatusInfo, clsFunctions.CastMOBAuftrag(oAuftrag), objSettings.ALVEDORUserID)
            If Not bResult Then
                If Not SilentMode Then
                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.ClearFehler
                    Application.DoEvents()

                    MessageBox.Show("Fehler beim Update von Aufträgen, bei " & WFM_Auftrag_ID & vbNewLine &
                                    mystatusInfo.Message,
                                    "Fehler",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1)
                Else
                    ' The short and long texts are the same as in the header update. A silent
                    ' handler cannot tell from the text which of the two updates failed.
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update von Aufträgen.", "Fehler beim Update Aufträgen: " & mystatusInfo.Message)
                End If
            End If

            If Not SilentMode Then
                Application.DoEvents()
            End If
        Catch ex As Exception
            AuftragsKopfdatenUpdateBemerkung = False
            If Not SilentMode Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.ClearFehler
                Application.DoEvents()

                MessageBox.Show("Fehler beim Update von Aufträgen, bei " & WFM_Auftrag_ID & vbNewLine &
                                ex.Message,
                                "Fehler",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                                MessageBoxDefaultButton.Button1)
            Else
                ' This is the exception path of the silent mode. The event fires and the function
                ' returns False.
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update von Aufträgen.", "Fehler beim Update Aufträgen: " & ex.Message)
            End If
        End Try
    End Function


    ''' <summary>
    ''' Saves one order container in a fixed order: header, optional status log, positions, stock
    ''' info, work times, logs, attachments, appointment, process data, addresses. The function name
    ''' doubles as the running success flag. Once a step sets it to False, all later steps and the
    ''' remaining items of a loop are skipped. Missing containers are skipped and leave the flag
    ''' unchanged.
    ''' </summary>
    Private Function insertDBAuftragsdaten(ByVal objMobAuftragContainer As MobAuftragContainer, Optional ByVal bInsertLogEintrag As Boolean = False) As Boolean
        'changes 11.11.14
        insertDBAuftragsdaten = True

        ' Extended logging writes the current success flag after each step, 001 to 011. The log
        ' therefore shows which step first turned it False.
        If objSettings.AllgLogExtended = 1 Then
            ' The order number is appended straight after "abspeichern" with no space. For order
            ' "4711" with the flag still True, the line reads "EXT: Auftragsdaten abspeichern4711
            ' (aktueller Status: True - ... Step 001".
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 001")
        End If

        ' The order is converted once here. Every later step takes its order kind
        ' (MontageauftragsART) and, further down, its VorgangsArt from this object, or from its
        ' reloaded copy when a log entry is requested.
        Dim oAuftrag As cls_Auftrag = clsFunctions.CastMOBAuftrag(objMobAuftragContainer.myAuftrag)

        ' The insert result becomes the running flag. If it is False, the ID lookup and every step
        ' below are skipped.
        insertDBAuftragsdaten = clsFunctions.insertAuftrag(oAuftrag, oAuftrag.MontageauftragsART)


        ' -1 is kept only when the insert failed, and in that case no step reads it.
        Dim nDB_ID As Integer = -1
        If insertDBAuftragsdaten = True Then
            ' The new order's ID is taken as the highest ID stored for this order type. This
            ' relies on no other order of that type being inserted between the insert above and
            ' this lookup. It stays -1 when the insert failed, but then every later step is
            ' skipped anyway.
            nDB_ID = clsFunctions.getAuftragMaxID(oAuftrag.MontageauftragsART, 0)
        End If

        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 002")
        End If

        ' The order is read back by number and kind to get its stored ID for the status log. From
        ' then on oAuftrag is the reloaded object, so later steps use its stored
        ' MontageauftragsART and VorgangsArt.
        If insertDBAuftragsdaten And bInsertLogEintrag Then
            ' die ID des Auftrages setzen
            oAuftrag = clsFunctions.getAuftrag(oAuftrag.Montageauftragsnummer, oAuftrag.MontageauftragsART, 0)
            ' The log result replaces the flag, so a failed status entry stops all later steps.
            insertDBAuftragsdaten = clsFunctions.insertAuftragLog(oAuftrag.ID, clsFunctions.MontAuftragLogArt.Status, oAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, oAuftrag.MontageauftragsART, 0, "", "")
        End If

        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 003")
        End If

        '-----
        If insertDBAuftragsdaten Then
            ' A Nothing list is skipped and leaves the flag True. The same holds for each of the
            ' lists below.
            If Not objMobAuftragContainer.PositionenItemsContainer Is Nothing Then
                ' The loop does not exit on failure. Later items are still converted, only their
                ' inserts are skipped. With three positions where the second fails, the first and
                ' second are attempted, the third is only converted, and the flag ends False.
                For Each oMobPosition As MobPosition In objMobAuftragContainer.PositionenItemsContainer
                    ' Every received position is converted as a Montage position, whatever kind
                    ' the incoming item carries.
                    Dim oPos As cls_Position = clsFunctions.CastMOBPosition(oMobPosition, cls_Position.enPosArt.Montage)
                    If insertDBAuftragsdaten Then
                        insertDBAuftragsdaten = clsFunctions.insertAuftragPosition(oPos, oAuftrag.MontageauftragsART, 0)
                    End If
                Next
            End If
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 004")
        End If

        '-- Zusatzoption >> Lagerinfo
        If insertDBAuftragsdaten Then
            If Not objMobAuftragContainer.PositionLagerItemsContainer Is Nothing Then
                For Each oMobPositionLager As MobPositionLager In objMobAuftragContainer.PositionLagerItemsContainer
                    Dim oPosLager As cls_PositionLager = clsFunctions.CastMOBPositionLager(oMobPositionLager)
                    If insertDBAuftragsdaten Then
                        ' Each stock-info insert gets the order kind and 0, the same trailing
                        ' arguments as the position insert.
                        insertDBAuftragsdaten = clsFunctions.insertAuftragPositionLagerinfo(oPosLager, oAuftrag.MontageauftragsART, 0)
                    End If
                Next
            End If
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 005")
        End If

        '---
        If insertDBAuftragsdaten Then
            If Not objMobAuftragContainer.ArbeitszeitenItemsContainer Is Nothing Then
                For Each oMobArbeitszeit As MobArbeitszeit In objMobAuftragContainer.ArbeitszeitenItemsContainer
                    Dim oAzt As cls_Arbeitszeit = clsFunctions.CastMOBArbeitszeit(oMobArbeitszeit)
                    ' Work times, logs and attachments are linked to the new order through nDB_ID.
                    ' Positions and stock info are inserted without that link being set here.
                    oAzt.fk_MontAuftragID = nDB_ID
                    If insertDBAuftragsdaten Then
                        insertDBAuftragsdaten = clsFunctions.insertAuftragAZt(oAzt, oAuftrag.MontageauftragsART, 0)
                    End If
                Next
            End If
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 006")
        End If

        '---
        If insertDBAuftragsdaten Then
            If Not objMobAuftragContainer.AuftragLogItemsContainer Is Nothing Then
                For Each oMobAuftragLog As MobAuftragLog In objMobAuftragContainer.AuftragLogItemsContainer
                    Dim oAuftragLog As cls_AuftragLog = clsFunctions.CastMOBAuftragLog(oMobAuftragLog)
                    ' These are the received log entries. They are separate from the single status
                    ' entry written above when bInsertLogEintrag is True.
                    oAuftragLog.fk_MontAuftragID = nDB_ID
                    If insertDBAuftragsdaten Then
                        insertDBAuftragsdaten = clsFunctions.insertAuftragLog(oAuftragLog, oAuftrag.MontageauftragsART, 0)
                    End If
                Next
            End If
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 007")
        End If

        '---
        If insertDBAuftragsdaten Then
            If Not objMobAuftragContainer.Base64ItemsContainer Is Nothing Then
                For Each oMobBase64Item As MobBase64Item In objMobAuftragContainer.Base64ItemsContainer
                    Dim oAnlage As cls_Base64Item = clsFunctions.CastMOBBase64Item(oMobBase64Item)
                    ' Attachments are linked to the new order the same way as work times and logs,
                    ' and in the same order of steps.
                    oAnlage.fk_MontAuftragID = nDB_ID
                    If insertDBAuftragsdaten Then
                        insertDBAuftragsdaten = clsFunctions.insertAuftragBase64Item(oAnlage, oAuftrag.MontageauftragsART, 0)
                    End If
                Next
            End If
        End If

        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 008")
        End If

        If insertDBAuftragsdaten Then
            If Not objMobAuftragContainer.Termin Is Nothing Then
                ' The appointment is saved as received, without the nDB_ID link used by the lists
                ' above.
                Dim oTermin As cls_Termin = clsFunctions.CastMOBTermin(objMobAuftragContainer.Termin)    'serial
                ' The appointment result replaces the flag directly. This is not guarded per item
                ' like the loops, since there is only one appointment.
                insertDBAuftragsdaten = clsFunctions.insertTermin(oTermin)       'serial
            End If
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 009")
        End If


        If insertDBAuftragsdaten Then
            ' change 12.11.2014
            Select Case oAuftrag.VorgangsArt
                ' VorgangsArt picks which procedure container is saved. Any value other than 0, 1
                ' or 2 saves nothing and leaves the flag True. For example, VorgangsArt 1 with
                ' VorgProjekt Nothing also leaves the flag True.
                Case Is = 0   ' Regie
                    If Not objMobAuftragContainer.VorgRegie Is Nothing Then
                        Dim oVorgang As cls_Regieauftrag = clsFunctions.CastMOBRegieauftrag(objMobAuftragContainer.VorgRegie)
                        ' Only the Regie container is read for kind 0. Any project or maintenance
                        ' containers that arrive with it are ignored.
                        insertDBAuftragsdaten = clsFunctions.insertRegieauftrag(oVorgang)
                    End If
                Case Is = 1   ' PROJEKT
                    If Not objMobAuftragContainer.VorgProjekt Is Nothing Then
                        Dim oVorgang As cls_Projekt = clsFunctions.CastMOBProjekt(objMobAuftragContainer.VorgProjekt)
                        insertDBAuftragsdaten = clsFunctions.insertProjekt(oVorgang)
                    End If
                Case Is = 2   ' Wartung
                    ' For kind 2, both the first and the second maintenance containers can be
                    ' saved. The second runs only if the first did not turn the flag False.
                    If Not objMobAuftragContainer.VorgWartung Is Nothing Then
                        ' nur dann speichern wenn die AnlagenNr. ungleich leer ist
                        If objMobAuftragContainer.VorgWartung.AnlagenNr <> "" Then
                            Dim oVorgang As cls_Wartungsanlage = clsFunctions.CastMOBWartungsanlage(objMobAuftragContainer.VorgWartung)
                            ' VB string comparison treats Nothing as equal to "". A Nothing
                            ' AnlagenNr is therefore skipped here just like an empty one.
                            insertDBAuftragsdaten = clsFunctions.insertWartungsanlage(oVorgang)
                        End If

                    End If

                    ' W2
                    If insertDBAuftragsdaten AndAlso Not objMobAuftragContainer.VorgWartung2 Is Nothing Then
                        ' nur dann speichern wenn die AnlagenNr. ungleich leer ist
                        If objMobAuftragContainer.VorgWartung2.AnlagenNr <> "" Then
                            Dim oVorgang As cls_W2Anlage = clsFunctions.CastMOBWartungsanlage(objMobAuftragContainer.VorgWartung2)
                            ' The extra type lists below are saved only after this W2 insert
                            ' succeeds.
                            insertDBAuftragsdaten = clsFunctions.insertW2Anlage(oVorgang)

                            ' W2 v2 WW Wartung 2.0 aktiviert ?
                            If insertDBAuftragsdaten Then

                                ' setzt Grundfeldcache
                                If objSettings.AllgWWv2WurdeAktiviert = 0 Then
                                    ' The return value of setGrdFeld is not checked, so it cannot
                                    ' change the flag. It is written only while the setting still
                                    ' reads 0.
                                    clsFunctions.setGrdFeld("WWv2Aktiviert", "1")
                                End If


                                ' Messdaten speichern
                                If Not objMobAuftragContainer.VorgWartung2.WartAllgMessdatenArten Is Nothing Then
                                    ' Existing measurement types are deleted before the new list
                                    ' is inserted, so the stored list is replaced, not merged. If
                                    ' the delete returns False, the insert is skipped and the flag
                                    ' stays True.
                                    If clsFunctions.deleteW2MessdatenArten() Then
                                        Dim myServerCastList As System.Collections.Generic.List(Of cls_W2MessdatenArten) = clsFunctions.CastMOBWartungMessdatenArten(objMobAuftragContainer.VorgWartung2.WartAllgMessdatenArten)
                                        insertDBAuftragsdaten = clsFunctions.insertW2MessdatenArten(myServerCastList)
                                    End If
                                End If

                                ' Logbucharten speichern
                                If Not objMobAuftragContainer.VorgWartung2.WartAllgLogbuchArten Is Nothing Then
                                    ' Unlike the measurement block, this checks the flag before
                                    ' the delete. A failed measurement insert therefore also
                                    ' leaves the existing logbook types untouched.
                                    If insertDBAuftragsdaten AndAlso clsFunctions.deleteW2LogbuchArten() Then
                                        Dim myServerCastList As System.Collections.Generic.List(Of cls_W2LogbuchArt) = clsFunctions.CastMOBWartungLogbuchArt(objMobAuftragContainer.VorgWartung2.WartAllgLogbuchArten)
                                        insertDBAuftragsdaten = clsFunctions.insertW2LogbuchArten(myServerCastList)
                                    End If
                                End If

                                ' Antrittsprioritäten speichern
                                If Not objMobAuftragContainer.VorgWartung2.WartAllgAntrittsPrioritaeten Is Nothing Then
                                    ' This follows the same delete-then-insert order, guarded by
                                    ' the flag. It is the last step that can change the flag
                                    ' before the addresses.
                                    If insertDBAuftragsdaten AndAlso clsFunctions.deleteW2AntrittsPrioritaeten() Then
                                        Dim myServerCastList As System.Collections.Generic.List(Of cls_W2AntrittsPrioritaet) = clsFunctions.CastMOBWartungAntrittsPrioritaet(objMobAuftragContainer.VorgWartung2.WartAllgAntrittsPrioritaeten)
                                        insertDBAuftragsdaten = clsFunctions.insertW2AntrittsPrioritaeten(myServerCastList)
                                    End If
                                End If
                            End If ' W2v2 WW Wartung 2.0

                        End If

                    End If

            End Select
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 010")
        End If

        If insertDBAuftragsdaten Then
            If Not objMobAuftragContainer.Adressen Is Nothing Then
                If Not objMobAuftragContainer.Adressen.ItemsContainer Is Nothing Then
                    ' An empty address array is skipped and leaves the flag unchanged.
                    If objMobAuftragContainer.Adressen.ItemsContainer.Length > 0 Then
                        ' The addresses are inserted without any order ID being set here. Like the
                        ' other loops, this stops inserting at the first failure but keeps
                        ' converting the rest.
                        For Each oMobAdresse As MobAdresse In objMobAuftragContainer.Adressen.ItemsContainer
                            Dim oAdr As cls_Adresse = clsFunctions.CastMOBAdresse(oMobAdresse)
                            If insertDBAuftragsdaten Then
                                ' This is the last step that can change the flag, so the Step 011
                                ' log line shows the value the function returns.
                                insertDBAuftragsdaten = clsFunctions.insertAdresse(oAdr)
                            End If
                        Next
                    End If
                End If
            End If
        End If
        If objSettings.AllgLogExtended = 1 Then
            clsFunctions.logFileAppendLine("LogDatenaustausch", " EXT: Auftragsdaten abspeichern" & objMobAuftragContainer.myAuftrag.Montageauftragsnummer & " (aktueller Status: " & insertDBAuftragsdaten.ToString & " - Methode: clsMontJournOnline.insertDBAuftragsdaten - Step 011")
        End If

    End Function

End Class



''' <summary>
''' Carries no data beyond System.EventArgs.
''' </summary>
Public Class MontJournOnlineEventArgs
    Inherits System.EventArgs

    ''' <summary>
    ''' Only the base constructor runs. There are no fields to set.
    ''' </summary>
    Public Sub New()
        MyBase.New()


    End Sub

End Class
