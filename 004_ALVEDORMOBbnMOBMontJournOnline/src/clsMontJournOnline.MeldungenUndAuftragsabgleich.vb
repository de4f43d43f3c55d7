' Uploads time reports and syncs requirement reports through thin public wrappers, and checks
' local assembly orders against the main system through private methods. Each public wrapper first
' tests the web service connection, then logs the start and end of the run to a named log,
' delegates to a worker method, and finally resets the status progress. The two order-check
' methods load the local orders of one assembly-order type, collect their IDs and send them to the
' web service. One of them downloads the changed orders and hands them to an update dialog. The
' other removes orders that the server reports as withdrawn or deleted. All calls share
' objConnector.objService, whose Timeout is reassigned before each remote call, together with
' objSettings and the MeBase status bar.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Partial Public Class clsMontJournOnline
	Implements ALVEDOR.MOB.melriTix.intMOB

#Region "öA - Zeitmeldungen"

	''' <summary>
	''' Uploads the time reports of one staff number for one date. If the connection test fails, the
	''' method returns False and writes nothing to LogZeitmeldungen; otherwise it returns exactly
	''' what the worker returned.
	''' </summary>
	Public Function doZeitmeldungenUpload(ByVal SilentMode As Boolean, ByVal iPersonalNr As Integer, ByVal Datum As DateTime) As Boolean

		Dim bResult As Boolean = True

		bResult = TestWebserviceConnection(SilentMode)

		If bResult = True Then
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Beginne Upload Zeitmeldungen personenbezogen (SilentMode=" & SilentMode.ToString & ")")
			bResult = ZeitmeldungenUpload(SilentMode, iPersonalNr, Datum)
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Upload Zeitmeldungen personenbezogen beendet. Status: " & bResult.ToString & " (SilentMode= " & SilentMode.ToString & ")")
			' Progress is set to -1 after the run and DoEvents lets the status bar repaint before
			' control returns; the other public wrappers end the same way.
			MeBase.bnStatusProgress = -1
			Application.DoEvents()
		End If

		Return bResult

	End Function

	''' <summary>
	''' Overload that selects time reports by operation type, operation number and plant number
	''' instead of by staff number, with the same connection test, logging and progress reset.
	''' </summary>
	Public Function doZeitmeldungenUpload(ByVal SilentMode As Boolean, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal sWAnlagenNr As String, ByVal Datum As DateTime) As Boolean

		Dim bResult As Boolean = True

		bResult = TestWebserviceConnection(SilentMode)

		If bResult = True Then
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Beginne Upload Zeitmeldungen vorgangsbezogen (SilentMode=" & SilentMode.ToString & ")")
			bResult = ZeitmeldungenUpload(SilentMode, iVorgangsArt, sVorgangsNr, sWAnlagenNr, Datum)
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogZeitmeldungen", "Upload Zeitmeldungen vorgangsbezogen beendet. Status: " & bResult.ToString & " (SilentMode= " & SilentMode.ToString & ")")
			MeBase.bnStatusProgress = -1
			Application.DoEvents()
		End If

		Return bResult

	End Function


#End Region

#Region "öA - Bedarfsmeldungen"

	''' <summary>
	''' Full requirement-report sync: upload first, then status sync. No Else branch is needed
	''' because bResult already holds the failed connection test.
	''' </summary>
	Public Function doBedarfsmeldungenAbgleich(ByVal SilentMode As Boolean) As Boolean

		Dim bResult As Boolean = True

		bResult = TestWebserviceConnection(SilentMode)

		If bResult = True Then
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Beginne kompletten Bedarfsmeldungen-Datenabgleich (SilentMode=" & SilentMode.ToString & ")")
			'erst hochladen...
			bResult = BedarfsmeldungenUpload(SilentMode)
			'.. und dann Statusabgleich
			bResult = BedarfsmeldungenStatusabgleich(SilentMode) And bResult
			' The status sync above runs even when the upload returned False. The value
			' returned here is False if either step failed.
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Kompletter Bedarfsmeldungen-Datenabgleich beendet (SilentMode=" & SilentMode.ToString & ")")
			MeBase.bnStatusProgress = -1
			Application.DoEvents()
		End If
		Return bResult

	End Function

	''' <summary>
	''' Upload only, without the status sync. On a failed connection test the Else branch sets False
	''' explicitly, which matches what the test already returned.
	''' </summary>
	Public Function doBedarfsmeldungenUpload(ByVal SilentMode As Boolean) As Boolean

		Dim bResult As Boolean = True

		bResult = TestWebserviceConnection(SilentMode)

		If bResult = True Then
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Beginne nur Bedarfsmeldung-Upload (SilentMode=" & SilentMode.ToString & ")")
			bResult = BedarfsmeldungenUpload(SilentMode)
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Nur Bedarfsmeldung-Upload beendet (SilentMode=" & SilentMode.ToString & ")")
			MeBase.bnStatusProgress = -1
			Application.DoEvents()
		Else
			bResult = False
		End If

		Return bResult

	End Function

	''' <summary>
	''' Status sync only. The result comes from the worker, or is False when the connection test
	''' fails.
	''' </summary>
	Public Function doBedarfsmeldungenStatusUpdate(ByVal SilentMode As Boolean) As Boolean

		Dim bResult As Boolean = True

		bResult = TestWebserviceConnection(SilentMode)

		If bResult = True Then
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Beginne nur Bedarfsmeldung-Statusabgleich (SilentMode=" & SilentMode.ToString & ")")
			bResult = BedarfsmeldungenStatusabgleich(SilentMode)
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Nur Bedarfsmeldung-Statusabgleich beendet (SilentMode=" & SilentMode.ToString & ")")
			MeBase.bnStatusProgress = -1
			Application.DoEvents()
		Else
			bResult = False
		End If

		Return bResult

	End Function

	''' <summary>
	''' Downloads the requirement reports of a single operation, identified by operation type and
	''' number, after the usual connection test.
	''' </summary>
	Public Function doBedarfsmeldungenDownload(ByVal SilentMode As Boolean, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As Boolean

		'Bedarfsmeldung eine Vorgangs laden

		Dim bResult As Boolean = True

		bResult = TestWebserviceConnection(SilentMode)

		If bResult = True Then
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Beginne nur Bedarfsmeldung-Download (SilentMode=" & SilentMode.ToString & ")")
			bResult = BedarfsmeldungenDownload(SilentMode, iVorgangsArt, sVorgangsNr)
			ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogBedarfsmeldungen", "Nur Bedarfsmeldung-Download beendet (SilentMode=" & SilentMode.ToString & ")")
			MeBase.bnStatusProgress = -1
			Application.DoEvents()
		Else
			bResult = False
		End If

		Return bResult

	End Function

#End Region

#Region "öA - Auftragsabgleich"

	''' <summary>
	''' Finds server-side changes to local orders of one assembly-order type and shows them for
	''' updating. The steps are: collect distinct positive IDs, ask the server for changes, group
	''' the changes by order ID, download the current version of each changed order, and open
	''' frmAuftragsaktualisierung. It returns True when there are no local orders, no IDs or no
	''' changes. It returns False only when the change check or any later step throws.
	''' </summary>
	Private Function AuftragsAenderungen(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean

		'version 6.0.6319 für teilmontagen
		'Prüft alle Aufträge, ermittelt lokal änderungen und lädt sie aus dem Hauptsystem nach

		Dim bResult As Boolean = True

		If SilentMode = False Then
			MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
			MeBase.bnStatusProgress = 1
			Application.DoEvents()
		End If
		'Das LogObjekt initialisieren
		Dim oMobLog As New MobStateInfo
		oMobLog.Message = ""
		oMobLog.state = True
		' The log object carries the local status-sync object to the server. The same oMobLog
		' instance is reused for every GetAuftragByMontJournID call further down.
		oMobLog.oStatusAbgleich = ALVEDOR.MOB.melriTix.clsFunctions.getStatusAbgleichObjektLokal(objSettings)
		'--------------------------------------------------------------------------------------
		Try


			If SilentMode = False Then
				MeBase.bnStatusProgressText = "Beginne Überprüfung auf Auftragsänderungen"
				Application.DoEvents()
			Else
				RaiseEvent OnMontJournAbgleichSilentProgress(True, "Beginne Überprüfung auf Auftragsänderungen", "")
			End If

			Dim lstAuftraege As New List(Of cls_Auftrag)

			' The full local list is kept because it is later passed unchanged to the update
			' dialog, not only used for its IDs.
			lstAuftraege = getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)
			If lstAuftraege.Count > 0 Then
				'Alle MontJournIDs checken, jedoch keine duplicates al Parameter an die CheckAufträge(...) Methode übergeben
				Dim lstMontJournIDs As New List(Of Integer)
				' Orders whose ID is 0 or negative are skipped, and repeated IDs are added once.
				' For example, orders with IDs 5, 5, 0 and 7 yield the array {5, 7}. Contains
				' scans the list, so the cost grows quadratically with the number of orders.
				For Each oAuftrag As cls_Auftrag In lstAuftraege
					If oAuftrag.MontJournID > 0 Then
						If lstMontJournIDs IsNot Nothing Then
							If Not lstMontJournIDs.Contains(oAuftrag.MontJournID) Then lstMontJournIDs.Add(oAuftrag.MontJournID)
						End If
					End If
				Next
				Dim ListMontJournIDs() As Integer = lstMontJournIDs.ToArray
				If ListMontJournIDs Is Nothing Then ReDim ListMontJournIDs(-1)

				' If no order carries a positive ID, no remote call is made and the method returns
				' True.
				If ListMontJournIDs.Length > 0 Then
					'Aktuelle Aufträge checken
					If SilentMode = False Then
						MeBase.bnStatusProgressText = "Überprüfung der aktuellen Aufträge auf Änderungen"
						Application.DoEvents()
					Else
						RaiseEvent OnMontJournAbgleichSilentProgress(True, "Überprüfung der aktuellen Aufträge auf Änderungen", "")
					End If
					Dim oMobLogAufträgeCheck As New MobTerminVerschiebungCheckLog
					' A failure here sets bResult to False, which skips all change processing
					' below; the method then falls through and returns False without reaching the
					' outer Catch.
					Try
						'version 6.0.6319 für teilmontagen
						objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
						oMobLogAufträgeCheck = objConnector.objService.CheckAuftragsAenderungen(objConnector.objAuth, oMobLog, ListMontJournIDs)
					Catch ex As Exception
						bResult = False
						If SilentMode = False Then
							MeBase.bnStatusProgress = -1
							Application.DoEvents()
							MessageBox.Show("Fehler beim Überprüfen aktueller Auftragsänderungen (online): " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & oMobLog.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
						Else
							RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen aktueller Auftragsänderungen", "Fehler beim Überprüfen aktueller Auftragsänderungen: " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & oMobLog.Message)
						End If
					End Try
					If bResult Then
						If Not oMobLogAufträgeCheck.MontStrgTerminVerschiebungenMM Is Nothing Then
							If oMobLogAufträgeCheck.MontStrgTerminVerschiebungenMM.Length > 0 Then
								' ermitteln, welche Aufträge geändert sind
								Dim dictAufträgeMitChanges As New Dictionary(Of Integer, List(Of MobTerminVerschiebungMM))
								For Each oChange As MobTerminVerschiebungMM In oMobLogAufträgeCheck.MontStrgTerminVerschiebungenMM
									If oChange.fkMontJournID > 0 Then
										If dictAufträgeMitChanges.ContainsKey(oChange.fkMontJournID) Then
											dictAufträgeMitChanges(oChange.fkMontJournID).Add(oChange)
										Else
											Dim lstChanges As New List(Of MobTerminVerschiebungMM)
											lstChanges.Add(oChange)
											dictAufträgeMitChanges.Add(oChange.fkMontJournID, lstChanges)
										End If
									End If
								Next

								If SilentMode = False Then
									MeBase.bnStatusProgressText = "Es wurden " & oMobLogAufträgeCheck.MontStrgTerminVerschiebungenMM.Length.ToString & " Detailänderungen an " & dictAufträgeMitChanges.Count.ToString & " Aufträgen festgestellt"
									Application.DoEvents()
								Else
									RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es wurden " & oMobLogAufträgeCheck.MontStrgTerminVerschiebungenMM.Length.ToString & "Detailänderungen an " & dictAufträgeMitChanges.Count.ToString & " Aufträgen festgestellt", "")
								End If

								ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragsänderungsprüfung: ÄNDERUNG von insg. " & oMobLogAufträgeCheck.MontStrgTerminVerschiebungenMM.Length.ToString & " Details an " & dictAufträgeMitChanges.Count.ToString & " Aufträgen")

								' Blocks the calling thread for five seconds, in silent mode as
								' well, and the UI does not repaint during this pause.
								Threading.Thread.Sleep(5000)

								'Neuesten Auftrag laden....
								Dim dicNeueAufträge As New Dictionary(Of Integer, MobAufträgeContainer)

								' The counter is 1-based so the text reads "1 von N" up to "N von
								' N", where N is the number of distinct changed orders.
								Dim iCounter As Integer = 1
								For Each iMontJournID As Integer In dictAufträgeMitChanges.Keys
									Dim oMobLogAufträge As MobAufträgeContainer
									If SilentMode = False Then
										MeBase.bnStatusProgressText = "Aktualisierter Auftrag " & iCounter.ToString & " von " & dictAufträgeMitChanges.Count.ToString & " wird geladen"
										Application.DoEvents()
									Else
										RaiseEvent OnMontJournAbgleichSilentProgress(True, "Aktualisierter Auftrag " & iCounter.ToString & " von " & dictAufträgeMitChanges.Count.ToString & " wird geladen", "")
									End If
									objConnector.objService.Timeout = objSettings.Timeout_MontJournDownload
									' Each changed order is downloaded in a separate call. An
									' exception here goes to the outer Catch, which discards the
									' downloads already made and skips the dialog. Add cannot hit
									' a duplicate key because the loop runs over dictionary keys.
									oMobLogAufträge = objConnector.objService.GetAuftragByMontJournID(objConnector.objAuth, oMobLog, iMontJournID)
									dicNeueAufträge.Add(iMontJournID, oMobLogAufträge)
									iCounter += 1
								Next

								'frmAuftragsaktualisierung update... im dialog
								Using frm As New frmAuftragsaktualisierung(objSettings, objConnector, "")
									If SilentMode = False Then
										MeBase.bnStatusProgress = -1
										Application.DoEvents()
									End If
									frm.setSplash()
									frm.initUpdateDaten(lstAuftraege, oMobLogAufträgeCheck, dictAufträgeMitChanges, dicNeueAufträge)
									frm.ShowDialog()
								End Using

							Else
								'Keine Aufträge geändert
								If SilentMode = False Then
									MeBase.bnStatusProgressText = "Keine Auftragsänderungen gefunden"
									Application.DoEvents()
								Else
									RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Auftragsänderungen gefunden", "")
								End If
							End If
						Else
							'Keine Auftragsänderungen vom Server
							If SilentMode = False Then
								MeBase.bnStatusProgressText = "Keine Auftragsänderungen gefunden"
								Application.DoEvents()
							Else
								RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Auftragsänderungen gefunden", "")
							End If
						End If
					End If
				End If
			End If
			If SilentMode = False Then Application.DoEvents()
		Catch ex As Exception
			bResult = False
			If SilentMode = False Then
				MeBase.bnStatusProgress = -1
				Application.DoEvents()
				MessageBox.Show("Fehler beim Überprüfen der Auftragsveränderungen: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
			Else
				RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen der Auftragsveränderungen.", "Fehler beim Überprüfen der Auftragsveränderungen: " & ex.Message)
			End If
		End Try
		Return bResult

	End Function

	''' <summary>
	''' Checks whether local orders of one assembly-order type still belong to this device's
	''' technician. It sends all positive IDs together with the configured technician staff number,
	''' and the server answers with lists of withdrawn and deleted IDs. Withdrawn orders are handled
	''' before deleted ones. Both are logged, optionally copied to history and then deleted locally.
	''' Unlike the change check, IDs are not deduplicated here.
	''' </summary>
	Private Function AuftragsPruefung(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean

		'Prüft alle Aufträge
		'version 6.0.6319 für teilmontagen - übergabe montargeauftr.Art

		Dim bResult As Boolean = True

		If SilentMode = False Then
			MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
			MeBase.bnStatusProgress = 1
			Application.DoEvents()
		End If
		'Das LogObjekt initialisieren
		Dim oMobLog As New MobStateInfo
		oMobLog.Message = ""
		oMobLog.state = True
		oMobLog.oStatusAbgleich = ALVEDOR.MOB.melriTix.clsFunctions.getStatusAbgleichObjektLokal(objSettings)
		'--------------------------------------------------------------------------------------
		Try

			If SilentMode = False Then
				MeBase.bnStatusProgressText = "Beginne Überprüfung der Aufträge"
				Application.DoEvents()
			Else
				RaiseEvent OnMontJournAbgleichSilentProgress(True, "Beginne Überprüfung der Aufträge", "")
			End If

			Dim lstAuftraege As New List(Of cls_Auftrag)

			lstAuftraege = getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)
			If lstAuftraege.Count > 0 Then
				'Alle MontJournIDs checken
				Dim ListMontJournIDs() As Integer = {}
				' The array grows by one slot per positive ID. For example, orders with IDs 5, 0
				' and 7 end as {5, 7}, and zero or negative IDs are not sent.
				For Each oAuftrag As cls_Auftrag In lstAuftraege
					If oAuftrag.MontJournID > 0 Then
						If ListMontJournIDs IsNot Nothing Then
							Dim iSize As Integer = ListMontJournIDs.Length + 1
							ReDim Preserve ListMontJournIDs(iSize - 1)
							ListMontJournIDs(iSize - 1) = oAuftrag.MontJournID
						Else
							ReDim Preserve ListMontJournIDs(0)
							ListMontJournIDs(0) = oAuftrag.MontJournID
						End If
					End If
				Next
				If ListMontJournIDs.Length > 0 Then
					'Aktuelle Aufträge checken
					If SilentMode = False Then
						MeBase.bnStatusProgressText = "Überprüfung der aktuellen Aufträge"
						Application.DoEvents()
					Else
						RaiseEvent OnMontJournAbgleichSilentProgress(True, "Überprüfung der aktuellen Aufträge", "")
					End If
					Dim oMobLogAufträgeCheck As New MobAuftragCheckLog
					Try
						objConnector.objService.Timeout = objSettings.Timeout_MontJournAuftragsPruefung
						oMobLogAufträgeCheck = objConnector.objService.CheckAufträgeInclPersNr(objConnector.objAuth, oMobLog, ListMontJournIDs, objSettings.ALVEDORMonteurPersonalNr)
					Catch ex As Exception
						bResult = False
						If SilentMode = False Then
							MeBase.bnStatusProgress = -1
							Application.DoEvents()
							MessageBox.Show("Fehler beim Überprüfen aktueller Aufträge: " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & oMobLog.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
						Else
							RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen aktueller Aufträge", "Fehler beim Überprüfen aktueller Aufträge: " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & oMobLog.Message)
						End If
					End Try
					If bResult Then
						'Entzogene Aufträge verarbeiten

						' 1. Entzogene verarbeiten
						If oMobLogAufträgeCheck.MontJournIDsEntzogen.Length > 0 Then
							If SilentMode = False Then
								MeBase.bnStatusProgressText = "Es wurden Ihnen " & oMobLogAufträgeCheck.MontJournIDsEntzogen.Length.ToString & " Aufträge entzogen."
								Application.DoEvents()
							Else
								RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es wurden Ihnen " & oMobLogAufträgeCheck.MontJournIDsEntzogen.Length.ToString & " Aufträge entzogen.", "")
							End If
							ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragsprüfung: ENTZUG von insg. " & oMobLogAufträgeCheck.MontJournIDsEntzogen.Length.ToString & " Aufträgen:")
							' The five-second blocking pause runs before any local order is
							' removed, in silent mode as well.
							Threading.Thread.Sleep(5000)
							For Each iMontJournID As Integer In oMobLogAufträgeCheck.MontJournIDsEntzogen
								' A server ID with no matching local order, or one whose local ID
								' is 0 or less, is skipped without a per-order log line. Only the
								' total from the earlier log line records it.
								Dim oAuftrag As cls_Auftrag = ALVEDOR.MOB.melriTix.clsFunctions.getAuftragByMontJournID(iMontJournID, iMontageauftragsART, 0)
								If Not oAuftrag Is Nothing Then
									If oAuftrag.ID > 0 Then
										' The order log entry and the file log line are written
										' first. The history copy, when AllgArchivierenFunktion
										' equals 1, runs while the order still exists locally
										' under oAuftrag.ID, and deleteAuftrag runs last.
										ALVEDOR.MOB.melriTix.clsFunctions.insertAuftragLog(oAuftrag.ID, ALVEDOR.MOB.melriTix.clsFunctions.MontAuftragLogArt.AuftragEntzug, oAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, iMontageauftragsART, 0, "", "")
										ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragsprüfung: ENTZUG eines Auftrages (MontJournID=" & iMontJournID.ToString & "/mobile ID=" & oAuftrag.ID.ToString & "/Auftragsnummer=" & oAuftrag.Montageauftragsnummer & ")")
										If objSettings.AllgArchivierenFunktion = 1 Then
											'Wenn Archivieren aktiviert ist, wird der auftrag in die Historie verschoben.
											ALVEDOR.MOB.melriTix.clsFunctions.copyAuftragToHistory(oAuftrag.ID, iMontageauftragsART)
										End If
										ALVEDOR.MOB.melriTix.clsFunctions.deleteAuftrag(oAuftrag.ID, iMontageauftragsART, 0)
									End If
								End If
								oAuftrag = Nothing
							Next
						End If
					End If

					If bResult Then
						' 2. Gelöschte verarbeiten
						If oMobLogAufträgeCheck.MontJournIDsGeloescht.Length > 0 Then
							If SilentMode = False Then
								MeBase.bnStatusProgressText = "Es wurden Ihnen " & oMobLogAufträgeCheck.MontJournIDsGeloescht.Length.ToString & " Aufträge entzogen und gelöscht."
								Application.DoEvents()
							Else
								RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es wurden Ihnen " & oMobLogAufträgeCheck.MontJournIDsGeloescht.Length.ToString & " Aufträge entzogen und gelöscht.", "")
							End If
							ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragsprüfung: ENTZUG UND LÖSCHUNG von insg. " & oMobLogAufträgeCheck.MontJournIDsGeloescht.Length.ToString & " Aufträgen:")
							Threading.Thread.Sleep(5000)
							For Each iMontJournID As Integer In oMobLogAufträgeCheck.MontJournIDsGeloescht
								Dim oAuftrag As cls_Auftrag = ALVEDOR.MOB.melriTix.clsFunctions.getAuftragByMontJournID(iMontJournID, iMontageauftragsART, 0)
								If Not oAuftrag Is Nothing Then
									If oAuftrag.ID > 0 Then
										ALVEDOR.MOB.melriTix.clsFunctions.insertAuftragLog(oAuftrag.ID, ALVEDOR.MOB.melriTix.clsFunctions.MontAuftragLogArt.AuftragGeloescht, oAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, iMontageauftragsART, 0, "", "")
										ALVEDOR.MOB.melriTix.clsFunctions.logFileAppendLine("LogDatenaustausch", "Auftragsprüfung: ENTZUG UND LÖSCHUNG eines Auftrages (MontJournID=" & iMontJournID.ToString & "/mobile ID=" & oAuftrag.ID.ToString & "/Auftragsnummer=" & oAuftrag.Montageauftragsnummer & ")")
										If objSettings.AllgArchivierenFunktion = 1 Then
											'Wenn Archivieren aktiviert ist, wird der auftrag in die Historie verschoben.
											ALVEDOR.MOB.melriTix.clsFunctions.copyAuftragToHistory(oAuftrag.ID, iMontageauftragsART)
										End If
										ALVEDOR.MOB.melriTix.clsFunctions.deleteAuftrag(oAuftrag.ID, iMontageauftragsART, 0)
									End If
								End If
								oAuftrag = Nothing
							Next
						End If
					End If
				End If
			End If

			If SilentMode = False Then Application.DoEvents()
		Catch ex As Exception
			bResult = False
			If SilentMode = False Then
				MeBase.bnStatusProgress = -1
				Application.DoEvents()
				MessageBox.Show("Fehler beim Überprüfen der aktuellen Aufträge: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
			Else
				RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Überprüfen der aktuellen Aufträge.", "Fehler beim Überprüfen der aktuellen Aufträge: " & ex.Message)
			End If
		End Try
		Return bResult

	End Function

	''' <summary>
	''' Fetches orders in a given status and assembly-order type from the main system and returns
	''' them through the ByRef container. The result is always True. The remote call sits outside
	''' the Try, so any service error propagates to the caller, which must be prepared to catch it.
	''' </summary>
	Private Function getAufträgeAusHauptsystemByStatus(ByVal SilentMode As Boolean, ByVal iStatus As Integer, ByVal iMontageauftragsART As Integer, ByVal sParam1 As String, ByRef oMobLogAufträgeContainer As MobAufträgeContainer) As Boolean
		'version 6.0.15 für teilmontagen - übergabe montargeauftr.Art

		Dim bResult As Boolean = True

		If SilentMode = False Then
			MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
			MeBase.bnStatusProgress = 1
			Application.DoEvents()
		End If

		If SilentMode = False Then
			MeBase.bnStatusProgressText = "Suche nach freigegebenen Aufträgen"
			Application.DoEvents()
		Else
			RaiseEvent OnMontJournAbgleichSilentProgress(True, "Suche nach freigegebenen Aufträgen", "")
		End If

		'Das LogObjekt initialisieren
		Dim oMobLog As New MobStateInfo
		oMobLog.Message = ""
		oMobLog.state = True
		'---------------------------------------------------------------------
		objConnector.objService.Timeout = objSettings.Timeout_MontJournDownload
		oMobLogAufträgeContainer = objConnector.objService.GetAufträgeByStatus(objConnector.objAuth, oMobLog, iStatus, iMontageauftragsART, sParam1)
		' The Try guards only the DoEvents call and swallows anything it throws.
		Try
			If SilentMode = False Then Application.DoEvents()
		Catch
		End Try
		Return bResult

	End Function


#End Region

End Class
