' Downloads new orders for the configured technician from a remote service into the local database
' and confirms each stored order back to the service. A single loop asks the service for the next
' batch on each pass, passing one shared state object and the auth object on every call. Each
' returned order is matched against the local store by order number, and only new ones are
' inserted and then confirmed by their journal ID. Progress and errors go either to the form's
' status bar and message boxes or, in silent mode, to events the caller handles. Extended log
' lines are written only when the extended-logging setting equals 1.
Imports ALVEDOR.MOB.melriTix
Imports System.Data.SqlTypes
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class clsMontJournOnline
    Implements intMOB



#Region "Datenabgleich"
    ''' <summary>
    ''' Fetches new orders for the technician one service call per pass, at most 150 passes. Each
    ''' new order is stored locally and then confirmed, while orders already present are skipped.
    ''' Returns False if a fetch or processing step threw, if a local insert failed (that order is
    ''' not confirmed and the run ends), or if the last confirmation sent returned False. Otherwise
    ''' it returns True, including when nothing new was found.
    ''' </summary>
    Private Function AuftragsDownload(SilentMode As Boolean, iMontageauftragsART As Integer) As Boolean
        ' Result flag for the whole run. It starts True and is set False by a thrown exception or
        ' a failed insert, or it takes the result of each confirmation call.
        Dim bolState As Boolean = True
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Beginne nur Auftrags-Download (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 001")

        ' DoEvents lets pending window messages run, so the new status text is drawn before the
        ' blocking service calls that follow.
        If SilentMode = False Then
            Me.MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            Me.MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Abgleich
            System.Windows.Forms.Application.DoEvents()
        End If

        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: StateInfo erstellen (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 002")
        Dim objStateInfo As New de.velvoro.mob.MobStateInfo()
        objStateInfo.Message = ""
        objStateInfo.state = True
        ' The local sync-status object is attached once and goes along with every fetch and
        ' confirmation call made through this same state object.
        objStateInfo.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)
        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: StateInfo erstellt (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 003")

        If SilentMode = False Then
            Me.MeBase.bnStatusProgressText = "Suche nach neuen Aufträgen"
            System.Windows.Forms.Application.DoEvents()
        Else
            RaiseEvent OnMontJournAbgleichSilentProgress(True, "Suche nach neuen Aufträgen", "")
        End If

        ' The loop ends when bolNoMore is set (empty batch, error, failed insert) or after 150
        ' passes, whichever comes first. loop_limit is decremented once per pass whether or not
        ' orders arrived.
        Dim bolNoMore As Boolean = False
        Dim AnzahlAbgeholt As Integer = 0
        Dim loop_limit As Integer = 150
        ' VB's And evaluates both sides, which is harmless here because both are plain
        ' comparisons.
        Do While bolNoMore = False And loop_limit > 0
            ' This empty container survives only if the fetch below throws. In that case bolState
            ' is already False, so the second Try takes the final Else branch and ends the loop.
            Dim objAuftraege As New de.velvoro.mob.MobAufträgeContainer
            If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " START (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")
            Try
                ' The timeout is set on the service proxy right before each fetch, so a changed
                ' setting applies from the next pass on.
                objConnector.objService.Timeout = objSettings.Timeout_MontJournDownload
                objAuftraege = objConnector.objService.GetNewAuftragNext(objConnector.objAuth, objStateInfo, objSettings.ALVEDORMonteurPersonalNr)
                If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Suche durchgeführt (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")
            Catch exAbgleich As Exception
                'Abbau Fehlerabgleich
                bolNoMore = True
                bolState = False

                If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " EXCEPTION! (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")

                Dim strExceptionMessage As String = ""
                strExceptionMessage = exAbgleich.Message
                ' The separator is appended even when there is no inner exception, so the message
                ' always ends with it.
                strExceptionMessage &= vbCrLf & "****" & vbCrLf
                If Not exAbgleich.InnerException Is Nothing Then strExceptionMessage &= exAbgleich.InnerException.Message

                If SilentMode = False Then
                    Me.MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                    System.Windows.Forms.Application.DoEvents()

                    ' Both the exception text and the message held in the shared state object are
                    ' shown, so service-side details reach the user as well.
                    System.Windows.Forms.MessageBox.Show("Fehler beim Suchen/Übertragen von neuen Aufträgen: " & strExceptionMessage & vbCrLf & vbCrLf & objStateInfo.Message, "Fehler", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                Else
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Suchen/Übertragen von neuen Aufträgen.", "Fehler beim Suchen/Übertragen von neuen Aufträgen: " & strExceptionMessage & vbCrLf & vbCrLf & objStateInfo.Message)
                End If
            End Try

            Try
                ' All three conditions must hold to process a batch. A False bolState left over
                ' from an earlier pass's confirmation or from a failed insert therefore routes
                ' this pass to the Else branch and stops the loop.
                If Not objAuftraege.MobAuftragContainerItemsContainer Is Nothing And bolState = True And objAuftraege.TransferSuccess = True Then
                    ' A non-null but empty array is the service's way of saying there is nothing
                    ' more. It is handled below with its own final message.
                    If objAuftraege.MobAuftragContainerItemsContainer.Length > 0 Then

                        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - Beginne Verarbeitung: " & objAuftraege.MobAuftragContainerItemsContainer(0).myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")

                        'Progressbar vorbereiten
                        Dim intAnzahlAufträge As Integer = objAuftraege.MobAuftragContainerItemsContainer.Length
                        Dim iCurrentAuftrag As Integer = 1

                        'Meldungen abschließen
                        If SilentMode = False Then
                            Me.MeBase.bnStatusProgressText = "Neuer Auftrag gefunden - sende Bestätigung"
                            System.Windows.Forms.Application.DoEvents()
                        Else
                            RaiseEvent OnMontJournAbgleichSilentProgress(True, "Neuer Auftrag gefunden - sende Bestätigung", "")
                        End If

                        'Bestätigung durchführen
                        If bolState = True And objStateInfo.state = True Then    'Update DB Eintrag und entsprechende Bestätigung übertragen
                            If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - Beginne Abspeichern in lokaler DB: " & objAuftraege.MobAuftragContainerItemsContainer(0).myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")

                            'Daten einspielen
                            For Each RG As de.velvoro.mob.MobAuftragContainer In objAuftraege.MobAuftragContainerItemsContainer
                                If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - interner Durchlauf Abspeichern beginnt: " & objAuftraege.MobAuftragContainerItemsContainer(0).myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")

                                'Progress
                                If SilentMode = False Then
                                    Me.MeBase.bnStatusProgressText = "Verarbeite Auftrag: " & RG.myAuftrag.Montageauftragsnummer
                                    System.Windows.Forms.Application.DoEvents()
                                Else
                                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Verarbeite Auftrag: " & RG.myAuftrag.Montageauftragsnummer, "")
                                End If

                                'Prüfung ob Auftragsnummer bereits vorhanden (Redundanten Download verhindern)
                                Dim bolExists As Boolean = False
                                ' The lookup uses the order number together with the order type
                                ' passed to this method. The later comparison ignores case, so
                                ' "a1" and "A1" count as the same order.
                                Dim objExistsAuftrag As cls_Auftrag = getAuftrag(RG.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                                If Not objExistsAuftrag Is Nothing Then
                                    If objExistsAuftrag.Montageauftragsnummer.ToUpper = RG.myAuftrag.Montageauftragsnummer.ToUpper Then
                                        bolExists = True
                                        logFileAppendLine("LogDatenaustausch", "Auftragsdownload: Prüfung Übertragung obwohl vorhanden positiv: " & objExistsAuftrag.Montageauftragsnummer)
                                    End If
                                End If

                                ' Defaults to True, so an order skipped as already present never
                                ' triggers the cleanup below.
                                Dim bolInsertResult As Boolean = True
                                If bolExists = False Then
                                    'Normaler Ablauf Auftrag wird Eingespielt
                                    If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - Duplikatprüfung abgeschlossen, beginne INSERT: " & RG.myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")
                                    bolInsertResult = insertDBAuftragsdaten(RG, True)
                                    ' Counters rise before the insert result is checked, so a
                                    ' failed insert is still counted. For example, a batch of
                                    ' three orders where one already exists and two are inserted
                                    ' raises AnzahlAbgeholt by 2.
                                    iCurrentAuftrag = iCurrentAuftrag + 1
                                    AnzahlAbgeholt = AnzahlAbgeholt + 1

                                    If bolInsertResult = True Then
                                        If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - sende Bestätigung: " & RG.myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")

                                        ' Exactly one ID is confirmed per order, right after its
                                        ' successful insert.
                                        Dim lintIDs As New List(Of Integer)
                                        lintIDs.Add(RG.myAuftrag.MontJournID)
                                        ' The confirmation result overwrites bolState for each
                                        ' confirmed order. After a batch, only the most recent
                                        ' confirmation's result remains, and a False there stops
                                        ' the loop at the next pass's check.
                                        bolState = objConnector.objService.ConfirmNewAufträge(objConnector.objAuth, objStateInfo, lintIDs.ToArray, objSettings.ALVEDORUserID, "Auftrag an mobiles Gerät übertragen", -1, 0)

                                        If objSettings.AllgLogExtended = 1 Then
                                            logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - Bestätigung wurde übertragen: " & RG.myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")
                                            logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - Bestätigung Details interner Status: " & objStateInfo.state.ToString & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")
                                        End If
                                    Else
                                        ' A partly stored order is removed, so that the next sync
                                        ' loads it again instead of skipping it as present.
                                        If Not getAuftrag(RG.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0) Is Nothing Then deleteAuftrag(RG.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                                        ' Setting bolNoMore stops further passes of the outer
                                        ' loop. The remaining items of the current batch are still
                                        ' iterated by the For Each.
                                        bolNoMore = True
                                        bolState = False
                                    End If

                                    If objSettings.AllgLogExtended = 1 Then logFileAppendLine("LogDatenaustausch", "EXT: Schleifendurchlauf " & AnzahlAbgeholt.ToString & " Auftrag geladen - INSERT ist durch (Ergebnis: " & bolInsertResult.ToString & "): " & RG.myAuftrag.Montageauftragsnummer & " (SilentMode=" & SilentMode.ToString & "/Art=" & iMontageauftragsART.ToString & "/State=" & bolState.ToString & ")" & " - Methode: clsMontJournOnline.AuftragsDownload" & " - Step 004")
                                Else
                                    'Auftrag bereits runtergeladen, Bestätigung erledigt
                                End If
                            Next

                        Else
                            'Update fehlgeschlagen
                            bolNoMore = True
                            ' No order of this batch is stored in this branch. The text lists
                            ' every order number from the batch so the user can report them.
                            Dim strErrorInfo As String = "Es wurden zwar neue Aufträge gemeldet und übertragen, bei der Aktualisierung am Hauptsystem trat jedoch ein Fehler auf." & vbCrLf & "Die Meldung lautet: " & objStateInfo.Message & vbCrLf & vbCrLf
                            strErrorInfo &= "Betroffene Aufträge: " & vbCrLf
                            For Each RG As de.velvoro.mob.MobAuftragContainer In objAuftraege.MobAuftragContainerItemsContainer
                                strErrorInfo &= "- " & RG.myAuftrag.Montageauftragsnummer & vbCrLf
                            Next
                            strErrorInfo &= vbCrLf & "Bitte kontaktieren Sie Ihren Sachbearbeiter und teilen Ihm diese Auftragsnummern mit."

                            ' This entry is written regardless of the extended-logging setting.
                            logFileAppendLine("LogDatenaustausch", "Auftragsdownload: Confirmation negativ: " & strErrorInfo)

                            If SilentMode = False Then
                                ' bolState is not changed in this branch, so this case by itself
                                ' does not make the method return False.
                                System.Windows.Forms.MessageBox.Show(strErrorInfo, "Keine Bestätigung erhalten", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Keine Bestätigung erhalten.", "Keine Bestätigung erhalten: " & strErrorInfo)
                            End If
                        End If

                    Else
                        bolNoMore = True
                        Dim strTxt As String = ""
                        ' On the final pass the count covers all passes. For example, two passes
                        ' with one new order each followed by an empty pass gives "Es wurden 2
                        ' neue Aufträge geladen."
                        If AnzahlAbgeholt > 0 Then strTxt = "Es wurden " & AnzahlAbgeholt.ToString & " neue Aufträge geladen." Else strTxt = "Keine neuen Aufträge gefunden"

                        logFileAppendLine("LogDatenaustausch", "Auftragsdownload: " & strTxt)

                        If SilentMode = False Then
                            Me.MeBase.bnStatusProgressText = strTxt
                            System.Windows.Forms.Application.DoEvents()
                        Else
                            RaiseEvent OnMontJournAbgleichSilentProgress(True, strTxt, "")
                        End If

                        ' Blocks the calling thread for two seconds after the final status is
                        ' shown. When not silent this is the UI thread, so the form stays frozen
                        ' with that text during the wait.
                        System.Threading.Thread.Sleep(2000)
                    End If

                Else
                    bolNoMore = True
                    Dim strTxt As String = ""
                    ' The single-line Else If binds to the inner If. A positive count always wins,
                    ' otherwise "none found" is shown on a successful transfer and the service's
                    ' TransferMessage on an unsuccessful one.
                    If AnzahlAbgeholt > 0 Then strTxt = "Es wurden " & AnzahlAbgeholt.ToString & " neue Aufträge geladen." Else If objAuftraege.TransferSuccess = True Then strTxt = "Keine neuen Aufträge gefunden" Else strTxt = objAuftraege.TransferMessage

                    ' Also reached after a fetch exception, in which case the text depends on what
                    ' the empty container built at the top of the pass reports.
                    logFileAppendLine("LogDatenaustausch", "Auftragsdownload: " & strTxt)

                    If SilentMode = False Then
                        Me.MeBase.bnStatusProgressText = strTxt
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, strTxt, "")
                    End If

                    System.Threading.Thread.Sleep(2000)
                End If
            Catch exAbgleich As Exception
                'Abbau Fehlerabgleich
                bolNoMore = True
                ' Any exception while processing a batch, including one thrown by an insert, a
                ' lookup or a confirmation call, ends the run with a False result.
                bolState = False
                logFileAppendLine("LogDatenaustausch", "Auftragsdownload: Lokale Exception beim Verarbeiten von neuen Aufträgen: " & exAbgleich.Message)

                If SilentMode = False Then
                    Me.MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Fehler
                    System.Windows.Forms.Application.DoEvents()

                    ' Only the outer exception message is shown here, unlike the fetch error
                    ' above, which also includes the inner exception and the state message.
                    System.Windows.Forms.MessageBox.Show("Fehler beim Verarbeiten von neuen Aufträgen: " & exAbgleich.Message, "Fehler", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                Else
                    RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Verarbeiten von neuen Aufträgen.", "Fehler beim Verarbeiten von neuen Aufträgen: " & exAbgleich.Message)
                End If
            End Try

            ' This decrement runs on every pass, including error passes, so the cap bounds the
            ' number of fetch calls at 150.
            loop_limit -= 1

            objAuftraege = Nothing
        Loop

        'Aufräumen
        Try
            If SilentMode = False Then
                ' A last DoEvents flushes pending UI updates. Any exception from it is ignored so
                ' that it cannot change the result.
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
        End Try

        If SilentMode = False Then
        End If

        ' True also when nothing was found or when the 150-pass cap ended the loop with no error.
        Return bolState
    End Function

#End Region
End Class
