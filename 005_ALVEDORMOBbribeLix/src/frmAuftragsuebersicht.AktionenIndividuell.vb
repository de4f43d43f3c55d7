' Two working-time tracks (Arbeitszeit 1 and Arbeitszeit 2) are run from buttons for the order
' selected in the local order grid. Each handler reads the order ID from the selected row, loads
' the order with getAuftrag and branches on its MOBStatus. A log entry is written with
' insertAuftragLog, the newest log entry is read back with getAuftragLogLetzter, and that entry
' either opens an automatic time record (insertAuftragAZtAutoLog) or closes one
' (updateAuftragAZtAutoLog). Depending on settings, the linked appointment (cls_Termin) or the
' order's own date range is then moved or given a new status string, possibly after asking the
' user. Unless a handler returns early, it stores the order ID in iIDAuftragMarkierung and calls
' AktualisiereLokaleAufträge.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix
Imports System.Data.SqlClient
Imports ALVEDOR.MOB.bnMOBForm
Imports Janus.Windows.UI.Dock
Imports Janus.Windows.UI.StatusBar
Imports Janus.Windows.GridEX
Imports Janus.Windows.Common
Imports Janus.Windows.CalendarCombo
Imports ALVEDOR.MOB.bnMOBTermineOnline
Imports ALVEDOR.MOB.bnMOBAttachments
Imports ALVEDOR.MOB.bnMOBProjektOnline
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.clsFunctions.ColorTranslator

Imports ALVEDOR.MOB.bnMOBTextbausteine
Imports ALVEDOR.MOB.bnMOBNotepad
Imports Intel.Healthcare
Imports ALVEDOR.MOB.bnMOBRegieOnline

Partial Public Class frmAuftragsuebersicht
    Inherits bnMOBForm.bnMOBForm


#Region "Private Variablen"

#End Region


#Region "Aktionen Arbeitszeit 1"
    ''' <summary>
    ''' Pauses track 1. Only MOBStatus 101 (marked 'Zeit läuft' in the code) writes a pause log,
    ''' closes the running time record and may mark the appointment as interrupted. Any other status
    ''' falls into the empty Case Else, so nothing is written, but the list is still refreshed.
    ''' </summary>
    Private Sub but_AktionInd1Pause_Click(sender As Object, e As EventArgs) Handles but_AktionInd1Pause.Click
        Dim bSuccess As Boolean = True
        ' The ID cell of the selected grid row must hold integer text, otherwise Integer.Parse
        ' throws before anything is written. The same read is repeated in every handler here.
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        ' The order is loaded with the form-wide iMontageauftragsART and iHistoryDaten. The log
        ' calls below then pass objAuftrag.MontageauftragsART, the value taken from the loaded
        ' order itself.
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' Status values are compared as plain integers. The meaning of each value comes only from
        ' the branch comments.
        Select Case objAuftrag.MOBStatus
            Case Is = 101
                'Zeit läuft --> Pausieren
                bSuccess = insertAuftragLog(objAuftrag.ID, _
                                           MontAuftragLogArt.AuftragAZ1Pause, _
                                           objAuftrag.MOBStatus, _
                                           objSettings.ALVEDORUserID, _
                                           True, _
                                           objAuftrag.MontageauftragsART, _
                                           iHistoryDaten, _
                                           objSettings.Zeit1Bezeichnung, _
                                           objSettings.Zeit1Pause)
                ' The lookup below must run only after the pause entry has been stored.
                ' getAuftragLogLetzter returns the newest log entry of the order, and that entry
                ' is what updateAuftragAZtAutoLog uses to close the running record.
                If bSuccess Then
                    ' The newest entry is fetched with the order's own MontageauftragsART and the
                    ' same history flag as the insert, so the lookup reads the same log table.
                    Dim objAuftragLogAktuell As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                                        objAuftrag.MontageauftragsART, _
                                                                                        iHistoryDaten)
                    ' Closes the automatic time record that belongs to the log entry just read.
                    bSuccess = updateAuftragAZtAutoLog(objAuftragLogAktuell, _
                                                         objAuftrag.MontageauftragsART, _
                                                         iHistoryDaten)
                End If
                'Evtl. auch den Termin ändern
                If objSettings.Zeit1Terminanpassung = 1 Then
                    ' The appointment step sits inside the 101 branch, so it only runs when a
                    ' pause was actually logged. It also requires Zeit1Terminanpassung to be
                    ' exactly 1.
                    Dim bTerminAnpassen As Boolean = False
                    ' AllgTerminDurchAZtAktionAnpassen works as 0 = never adjust, 1 = ask the
                    ' user, 2 = always adjust. Any other value leaves bTerminAnpassen False and
                    ' acts like 0.
                    Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
                        Case Is = 0
                            'Nicht anpassen
                        Case Is = 1
                            'Mit Nachfrage anpassen
                            If MessageBox.Show("Der Termin-Status kann ebenfalls auf 'unterbrochen' gesetzt werden. Wollen Sie dies nun dürchführen ?", _
                                              "Termin anpassen ?", _
                                              MessageBoxButtons.YesNo, _
                                              MessageBoxIcon.Question, _
                                              MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                'Termin anpassen
                                bTerminAnpassen = True
                            End If

                        ' Mode 2 adjusts without a prompt, so the appointment changes silently.
                        Case Is = 2
                            'durchführen
                            bTerminAnpassen = True
                    End Select
                    ' Only set when mode 2 is active or the user answered Yes to the prompt.
                    If bTerminAnpassen Then
                        ' Only a positive TerminId points to a stored appointment. Unlike the stop
                        ' handlers, a pause does nothing for TerminId -1, because the order's own
                        ' date range has no status to set.
                        If objAuftrag.TerminId > 0 Then
                            ' getTermin may return Nothing, for example for an appointment that no
                            ' longer exists, and that case is skipped quietly.
                            Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
                            If Not objTermin Is Nothing Then
                                ' Status "3" is the value this code writes for the 'unterbrochen'
                                ' state named in the prompt. Editdate and Edituser stamp the
                                ' change with the current time and the mobile user.
                                objTermin.Status = "3"
                                objTermin.Editdate = Date.Now
                                objTermin.Edituser = objSettings.ALVEDORUserID
                                updateTermin(objTermin)
                            End If
                        End If
                    End If
                End If
            ' No log and no appointment change for statuses other than 101. The button press then
            ' only refreshes the list.
            Case Else

        End Select
        ' The ID is stored before the list is rebuilt, so AktualisiereLokaleAufträge has the order
        ' to mark available.
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>
    ''' Stops track 1. Status 101 logs the stop and closes the running time record. Status 201 logs
    ''' the stop only, because according to the branch comment no time is running there. The
    ''' appointment step after the Select runs for any status, even when nothing was logged.
    ''' </summary>
    Private Sub but_AktionInd1Beenden_Click(sender As Object, e As EventArgs) Handles but_AktionInd1Beenden.Click
        Dim bSuccess As Boolean = True
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' Statuses other than 101 and 201 write nothing here, yet still reach the appointment step
        ' below.
        Select Case objAuftrag.MOBStatus
            Case Is = 101
                'Arbeit beendet, aber war gestartet, jetzt aber nicht mehr
                bSuccess = insertAuftragLog(objAuftrag.ID, _
                                           MontAuftragLogArt.AuftragAZ1Stop, _
                                           objAuftrag.MOBStatus, _
                                           objSettings.ALVEDORUserID, _
                                           True, _
                                           objAuftrag.MontageauftragsART, _
                                           iHistoryDaten, _
                                           objSettings.Zeit1Bezeichnung, _
                                           objSettings.Zeit1Stop)
                ' The stop log must exist before the newest entry is fetched. Otherwise
                ' updateAuftragAZtAutoLog would work on an older entry.
                If bSuccess Then
                    Dim objAuftragLogAktuell As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                                       objAuftrag.MontageauftragsART, _
                                                                                       iHistoryDaten)
                    ' Ends the time record that was opened when track 1 started.
                    bSuccess = updateAuftragAZtAutoLog(objAuftragLogAktuell, _
                                                         objAuftrag.MontageauftragsART, _
                                                         iHistoryDaten)
                End If
            ' Status 201 gets the same Zeit1Stop log. No time record is closed, since the code
            ' treats this status as not running.
            Case Is = 201
                'Arbeit beendet, aber nicht gestartet, daher direkt Stop
                bSuccess = insertAuftragLog(objAuftrag.ID, _
                                           MontAuftragLogArt.AuftragAZ1Stop, _
                                           objAuftrag.MOBStatus, _
                                           objSettings.ALVEDORUserID, _
                                           True, _
                                           objAuftrag.MontageauftragsART, _
                                           iHistoryDaten, _
                                           objSettings.Zeit1Bezeichnung, _
                                           objSettings.Zeit1Stop)

        End Select
        '
        If objSettings.Zeit1Terminanpassung = 1 Then
            ' Uses the same 0/1/2 mode switch as the pause handler, but the prompt offers to set
            ' the appointment end to the end of work.
            Dim bTerminAnpassen As Boolean = False
            ' Other mode values fall through with no adjustment.
            Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
                Case Is = 0
                    'Nicht anpassen
                Case Is = 1
                    'Mit Nachfrage anpassen
                    If MessageBox.Show("Der Termin-Endzeitpunkt kann nun mit dem Ende der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?", _
                                      "Termin anpassen ?", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        'Termin anpassen
                        bTerminAnpassen = True
                    End If
                ' Mode 2 applies the end time without asking.
                Case Is = 2
                    'durchführen
                    bTerminAnpassen = True
            End Select
            ' Two targets exist: a stored appointment (TerminId > 0) or the order's own Termin
            ' range (TerminId = -1). Other values such as 0 change nothing.
            If bTerminAnpassen Then
                If objAuftrag.TerminId > 0 Then
                    Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
                    If Not objTermin Is Nothing Then
                        ' The end is set to now. If that lies before the start, the start is
                        ' pulled back as well. Example: an appointment from 14:00 to 16:00 stopped
                        ' at 11:30 becomes 11:30 to 11:30, never a negative span. Status "4" is
                        ' then written.
                        objTermin.TerminBis = Date.Now
                        If objTermin.TerminBis < objTermin.TerminVon Then objTermin.TerminVon = objTermin.TerminBis
                        objTermin.Status = "4"
                        objTermin.Editdate = Date.Now
                        objTermin.Edituser = objSettings.ALVEDORUserID
                        updateTermin(objTermin)
                    End If
                ElseIf objAuftrag.TerminId = -1 Then
                    'Termin ist nicht zugeordnet, dennoch verändert
                    Dim dIstEnde As DateTime = Date.Now
                    ' For an order without a linked appointment, the old start is kept unless it
                    ' lies in the future. Example: start 15:00, stop at 13:10 gives 13:10 to
                    ' 13:10; start 09:00 gives 09:00 to 13:10.
                    Dim dTerminAb As DateTime = objAuftrag.Termin
                    If (dIstEnde < dTerminAb) Then dTerminAb = dIstEnde
                    ' This call passes the form's iMontageauftragsART, not the order's own
                    ' MontageauftragsART as the log calls do.
                    updateAuftragTermin(objAuftrag.ID, dTerminAb, dIstEnde, iMontageauftragsART, iHistoryDaten)
                End If
            End If
        End If

        ' Marking and refreshing happen whatever the status was.
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()

    End Sub

#End Region

#Region "Aktionen Arbeitszeit 2"
    ''' <summary>
    ''' Starts track 2. An optional guard blocks a start while another order has running time. The
    ''' status then picks Start or ReStart logging and opens a new automatic time record, and for
    ''' some statuses the appointment is moved so its start matches the new work start.
    ''' </summary>
    Private Sub but_AktionInd2Start_Click(sender As Object, e As EventArgs) Handles but_AktionInd2Start.Click

        ' Same grid read as in the other handlers. A missing or non-numeric ID throws here.
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        '
        'Check ob die anderen Aufträge aktuell keine laufende Arbeitszeit mehr haben !
        If objSettings.ArbZtNurEineLaufend = 1 Then
            ' With ArbZtNurEineLaufend = 1, every other order in objListAufträge is checked. The
            ' selected order is skipped by ID, so pressing Start on itself is not blocked.
            For Each objAuftrag2 As cls_Auftrag In objListAufträge
                If objAuftrag2.ID = iAuftragId Then
                    'Den gleichen Auftrag nicht testen
                Else
                    ' Statuses 100, 101 and 102 count as running time for this check. The first
                    ' matching order aborts the start.
                    If objAuftrag2.MOBStatus = 100 Or _
                    objAuftrag2.MOBStatus = 101 Or _
                    objAuftrag2.MOBStatus = 102 Then
                        ' The message names the blocking order's Montageauftragsnummer so the user
                        ' knows which order to stop first.
                        MessageBox.Show("Sie können die Zeit bei diesem Auftrag aktuell nicht starten, da noch ein anderer Auftrag mit laufender Zeit existiert (" & objAuftrag2.Montageauftragsnummer & ")" & vbCrLf & _
                                       "Es wurde via Einstellung im Hauptsystem untersagt, das die Zeit bei 2 Aufträgen parallel läuft.", _
                                       "Zeit eines anderen Auftrages läuft noch", _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Information, _
                                       MessageBoxDefaultButton.Button1)
                        ' Return leaves before any logging, so iIDAuftragMarkierung and the list
                        ' refresh are skipped too.
                        Return
                    End If
                End If
            Next
        End If
        '
        'Falls der Nutzer hier verschiedene Projekte bearbeiten möchte, kann er es NUR im Positionsmodus (PushDown)
        'Als Default wird hier die Nummer 0 vergeben; sprich der erste Auftrag !
        Dim bSuccess As Boolean = False
        ' -1 is the default position number. With Zeit2Positionsliste = 1 the time record is tied
        ' to position 0, the first one, as the comment above says.
        Dim iPushDownNr As Integer = -1
        If objSettings.Zeit2Positionsliste = 1 Then
            iPushDownNr = 0
        End If

        ' Only statuses 0, 201, 202, 300, 301 and 302 start time. bSuccess, which later enables
        ' the appointment step, is set True only in some of these branches.
        Select Case objAuftrag.MOBStatus
            ' Status 0 is treated as a first start, so it writes a Start log rather than a ReStart
            ' log.
            Case Is = 0
                'Arbeit wurde erst noch nie ausgeführt, auf Bereit
                Dim bErg As Boolean = insertAuftragLog(objAuftrag.ID, _
                                                      MontAuftragLogArt.AuftragAZ2Start, _
                                                      objAuftrag.MOBStatus, _
                                                      objSettings.ALVEDORUserID, _
                                                      True, _
                                                      objAuftrag.MontageauftragsART, _
                                                      iHistoryDaten, _
                                                      objSettings.Zeit2Bezeichnung, _
                                                      objSettings.Zeit2Start)
                ' The time record is opened only when the log insert returned True. The newest log
                ' entry read next is then the start entry just written.
                If bErg = True Then
                    ' Must follow the insert, because the time record opened next is built from
                    ' this newest entry.
                    Dim objAuftragAZ As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                            objAuftrag.MontageauftragsART, _
                                                                            iHistoryDaten)
                    ' Opens the track-2 time record for the configured fitter, wage type
                    ' (Zeit2Lohnart), cost type default and submodule kind AuftragZ2. The label is
                    ' the Zeit2Bezeichnung in parentheses with a trailing space.
                    insertAuftragAZtAutoLog(objAuftragAZ, _
                                            objSettings.ALVEDORMonteurPersonalNr, _
                                            objSettings.ALVEDORMonteurName, _
                                            objSettings.Zeit2Lohnart, _
                                            objSettings.ALVEDORUserID, _
                                            objSettings, _
                                            objSettings.Zeit2ProMonteur, _
                                            "(" & objSettings.Zeit2Bezeichnung & ") ", _
                                            iPushDownNr, _
                                            clsFunctions.SubmodulArt.SubmodulArt_AuftragZ2, _
                                            objSettings.Zeit2KoArtDefault, _
                                            objAuftrag.MontageauftragsART, _
                                            iHistoryDaten)
                    ' Only this first-start path sets bSuccess unconditionally, so a fresh start
                    ' is the plain case that can move the appointment.
                    bSuccess = True
                End If
            ' Resuming from 201 writes a ReStart log. The result bErg is not checked here, so the
            ' time record is opened from whatever entry is newest. bSuccess stays False, so the
            ' appointment is not moved.
            Case Is = 201
                'Arbeit wurde schon gestartet, aber wieder unterbrochen (also nix mit Baustelleninbetriebnahme)
                Dim bErg As Boolean = insertAuftragLog(objAuftrag.ID, _
                                                      MontAuftragLogArt.AuftragAZ2ReStart, _
                                                      objAuftrag.MOBStatus, _
                                                      objSettings.ALVEDORUserID, _
                                                      True, _
                                                      objAuftrag.MontageauftragsART, _
                                                      iHistoryDaten, _
                                                      objSettings.Zeit2Bezeichnung, _
                                                      objSettings.Zeit2Start)
                ' Reads the newest entry right after the ReStart insert.
                Dim objAuftragAZ As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                            objAuftrag.MontageauftragsART, _
                                                                            iHistoryDaten)
                ' Same parameters as for a first start, so resumed time is booked under the same
                ' wage type and position.
                insertAuftragAZtAutoLog(objAuftragAZ, _
                                objSettings.ALVEDORMonteurPersonalNr, _
                                objSettings.ALVEDORMonteurName, _
                                objSettings.Zeit2Lohnart, _
                                objSettings.ALVEDORUserID, _
                                objSettings, _
                                objSettings.Zeit2ProMonteur, _
                                "(" & objSettings.Zeit2Bezeichnung & ") ", _
                                iPushDownNr, _
                                clsFunctions.SubmodulArt.SubmodulArt_AuftragZ2, _
                                objSettings.Zeit2KoArtDefault, _
                                objAuftrag.MontageauftragsART, _
                                iHistoryDaten)

            ' Status 202 is handled exactly like 201: a ReStart log, an unconditional time record
            ' and no appointment change.
            Case Is = 202
                'Arbeit wurde auf Fertig gesetzt, aber war beendet und kann nun fortgesetzt werden
                Dim bErg As Boolean = insertAuftragLog(objAuftrag.ID, _
                                                      MontAuftragLogArt.AuftragAZ2ReStart, _
                                                      objAuftrag.MOBStatus, _
                                                      objSettings.ALVEDORUserID, _
                                                      True, _
                                                      objAuftrag.MontageauftragsART, _
                                                      iHistoryDaten, _
                                                      objSettings.Zeit2Bezeichnung, _
                                                      objSettings.Zeit2Start)
                ' Again the newest entry right after the insert.
                Dim objAuftragAZ As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                            objAuftrag.MontageauftragsART, _
                                                                            iHistoryDaten)
                ' Opens the time record for the resumed work.
                insertAuftragAZtAutoLog(objAuftragAZ, _
                                objSettings.ALVEDORMonteurPersonalNr, _
                                objSettings.ALVEDORMonteurName, _
                                objSettings.Zeit2Lohnart, _
                                objSettings.ALVEDORUserID, _
                                objSettings, _
                                objSettings.Zeit2ProMonteur, _
                                "(" & objSettings.Zeit2Bezeichnung & ") ", _
                                iPushDownNr, _
                                clsFunctions.SubmodulArt.SubmodulArt_AuftragZ2, _
                                objSettings.Zeit2KoArtDefault, _
                                objAuftrag.MontageauftragsART, _
                                iHistoryDaten)

            ' Status 300 is handled like a first start (Start log, time record only if the insert
            ' succeeded), but bSuccess is not set, so the appointment stays as it is.
            Case Is = 300
                'Monteur ist frei, aber AktualStatus ist trotzdem 300 ????
                Dim bErg As Boolean = insertAuftragLog(objAuftrag.ID, _
                                                      MontAuftragLogArt.AuftragAZ2Start, _
                                                      objAuftrag.MOBStatus, _
                                                      objSettings.ALVEDORUserID, _
                                                      True, _
                                                      objAuftrag.MontageauftragsART, _
                                                      iHistoryDaten, _
                                                      objSettings.Zeit2Bezeichnung, _
                                                      objSettings.Zeit2Start)
                ' The time record is opened only after a successful insert.
                If bErg = True Then
                    ' Newest entry right after the Start insert.
                    Dim objAuftragAZ As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                            objAuftrag.MontageauftragsART, _
                                                                            iHistoryDaten)
                    ' Same parameters as the first start.
                    insertAuftragAZtAutoLog(objAuftragAZ, _
                                            objSettings.ALVEDORMonteurPersonalNr, _
                                            objSettings.ALVEDORMonteurName, _
                                            objSettings.Zeit2Lohnart, _
                                            objSettings.ALVEDORUserID, _
                                            objSettings, _
                                            objSettings.Zeit2ProMonteur, _
                                            "(" & objSettings.Zeit2Bezeichnung & ") ", _
                                            iPushDownNr, _
                                            clsFunctions.SubmodulArt.SubmodulArt_AuftragZ2, _
                                            objSettings.Zeit2KoArtDefault, _
                                            objAuftrag.MontageauftragsART, _
                                            iHistoryDaten)
                End If
            ' Status 301 is described by its comment as paused travel time. It starts track 2
            ' directly with a Start log.
            Case Is = 301
                'Arbeit pausierte Fahrtzeit, also wird wieder direkt gestartet
                Dim bErg As Boolean = insertAuftragLog(objAuftrag.ID, _
                                                      MontAuftragLogArt.AuftragAZ2Start, _
                                                      objAuftrag.MOBStatus, _
                                                      objSettings.ALVEDORUserID, _
                                                      True, _
                                                      objAuftrag.MontageauftragsART, _
                                                      iHistoryDaten, _
                                                      objSettings.Zeit2Bezeichnung, _
                                                      objSettings.Zeit2Start)
                ' The time record is opened only after a successful insert.
                If bErg = True Then
                    ' Newest entry right after the Start insert.
                    Dim objAuftragAZ As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                            objAuftrag.MontageauftragsART, _
                                                                            iHistoryDaten)
                    ' Same parameters as the first start.
                    insertAuftragAZtAutoLog(objAuftragAZ, _
                                            objSettings.ALVEDORMonteurPersonalNr, _
                                            objSettings.ALVEDORMonteurName, _
                                            objSettings.Zeit2Lohnart, _
                                            objSettings.ALVEDORUserID, _
                                            objSettings, _
                                            objSettings.Zeit2ProMonteur, _
                                            "(" & objSettings.Zeit2Bezeichnung & ") ", _
                                            iPushDownNr, _
                                            clsFunctions.SubmodulArt.SubmodulArt_AuftragZ2, _
                                            objSettings.Zeit2KoArtDefault, _
                                            objAuftrag.MontageauftragsART, _
                                            iHistoryDaten)
                    ' bSuccess becomes True only when Zeit1Terminanpassung is 0. The appointment
                    ' block below also requires Zeit2Terminanpassung = 1.
                    If objSettings.Zeit1Terminanpassung = 0 Then
                        bSuccess = True 'er "springt" ja gleich in die Methode ganz unten, sprich kein extra aufruf nötig
                    End If
                End If
            ' Status 302 is described by its comment as paused working time, and is restarted
            ' directly like 301.
            Case Is = 302
                'Arbeit pausierte Arbeitszeit, also wird wieder direkt gestartet
                Dim bErg As Boolean = insertAuftragLog(objAuftrag.ID, _
                                                      MontAuftragLogArt.AuftragAZ2Start, _
                                                      objAuftrag.MOBStatus, _
                                                      objSettings.ALVEDORUserID, _
                                                      True, _
                                                      objAuftrag.MontageauftragsART, _
                                                      iHistoryDaten, _
                                                      objSettings.Zeit2Bezeichnung, _
                                                      objSettings.Zeit2Start)
                ' The time record is opened only after a successful insert.
                If bErg = True Then
                    ' Newest entry right after the Start insert.
                    Dim objAuftragAZ As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                            objAuftrag.MontageauftragsART, _
                                                                            iHistoryDaten)
                    ' Same parameters as the first start.
                    insertAuftragAZtAutoLog(objAuftragAZ, _
                                            objSettings.ALVEDORMonteurPersonalNr, _
                                            objSettings.ALVEDORMonteurName, _
                                            objSettings.Zeit2Lohnart, _
                                            objSettings.ALVEDORUserID, _
                                            objSettings, _
                                            objSettings.Zeit2ProMonteur, _
                                            "(" & objSettings.Zeit2Bezeichnung & ") ", _
                                            iPushDownNr, _
                                            clsFunctions.SubmodulArt.SubmodulArt_AuftragZ2, _
                                            objSettings.Zeit2KoArtDefault, _
                                            objAuftrag.MontageauftragsART, _
                                            iHistoryDaten)
                    ' Here bSuccess depends on Zeit2Terminanpassung being 0, while the appointment
                    ' block below checks the same setting for 1.
                    If objSettings.Zeit2Terminanpassung = 0 Then
                        bSuccess = True
                    End If
                End If

            ' Any other status writes nothing. The list is still refreshed.
            Case Else
                bSuccess = False
        End Select


        'Termin ändern ?
        If bSuccess Then

            ' The start time is adjusted only when Zeit2Terminanpassung = 1, and then through the
            ' same 0/1/2 mode as the other handlers.
            If objSettings.Zeit2Terminanpassung = 1 Then
                Dim bTerminAnpassen As Boolean = False
                ' Values other than 1 and 2 leave bTerminAnpassen False.
                Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
                    Case Is = 0
                        'Nicht anpassen
                    Case Is = 1
                        'Mit Nachfrage anpassen
                        If MessageBox.Show("Der Termin-Anfangszeitpunkt kann nun mit dem Beginn der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?", _
                                          "Termin anpassen ?", _
                                          MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Question, _
                                          MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            'Termin anpassen
                            bTerminAnpassen = True
                        End If
                    ' Mode 2 moves the appointment without asking.
                    Case Is = 2
                        'durchführen
                        bTerminAnpassen = True
                End Select
                ' As in the stop handlers, a positive TerminId targets the stored appointment and
                ' -1 targets the order's own range.
                If bTerminAnpassen Then
                    ' A TerminId of 0 or any other non-positive value other than -1 is left alone.
                    If objAuftrag.TerminId > 0 Then
                        ' A Nothing result from getTermin skips the update.
                        Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
                        If Not objTermin Is Nothing Then

                            ' The old duration is kept so the whole appointment shifts to start
                            ' now. Example: 08:00 to 10:00 started at 09:15 becomes 09:15 to
                            ' 11:15.
                            Dim tsSpanne As TimeSpan = objTermin.TerminBis - objTermin.TerminVon
                            objTermin.TerminVon = Date.Now
                            objTermin.TerminBis = objTermin.TerminVon.Add(tsSpanne)
                            ' A negative span (end before start) would put the end before now. In
                            ' that case it is clamped so the appointment has zero length. Status
                            ' "2" is then written.
                            If objTermin.TerminVon > objTermin.TerminBis Then objTermin.TerminBis = objTermin.TerminVon
                            objTermin.Status = "2"
                            objTermin.Editdate = Date.Now
                            objTermin.Edituser = objSettings.ALVEDORUserID
                            updateTermin(objTermin)
                        End If
                    ElseIf objAuftrag.TerminId = -1 Then
                        'Termin ist nicht zugeordnet, dennoch verändert
                        Dim dTerminAbAlt As DateTime = objAuftrag.Termin
                        ' The order's own range is shifted the same way. Example: 13:00 to 13:45
                        ' started at 12:20 becomes 12:20 to 13:05.
                        Dim dTerminBisAlt As DateTime = objAuftrag.TerminBis
                        Dim tsSpanne As TimeSpan = dTerminBisAlt - dTerminAbAlt
                        Dim dTerminAbNeu As DateTime = DateTime.Now
                        Dim dTerminBisNeu As DateTime = dTerminAbNeu.Add(tsSpanne)
                        ' Covers a stored end before the start, whose negative span would
                        ' otherwise yield an end earlier than the new start.
                        If (dTerminAbNeu > dTerminBisNeu) Then dTerminBisNeu = dTerminAbNeu
                        ' Passes the form's iMontageauftragsART, like the stop handlers.
                        updateAuftragTermin(objAuftrag.ID, dTerminAbNeu, dTerminBisNeu, iMontageauftragsART, iHistoryDaten)
                    End If
                End If
            End If

        End If
        '
        iIDAuftragMarkierung = objAuftrag.ID
        ' Refresh after a start, reached only when the guard did not return early.
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>
    ''' Pauses track 2. Only MOBStatus 102 is paused, mirroring track 1 with Zeit2 settings and the
    ''' Zeit2Terminanpassung switch. Every other status does nothing but refresh.
    ''' </summary>
    Private Sub but_AktionInd2Pause_Click(sender As Object, e As EventArgs) Handles but_AktionInd2Pause.Click
        Dim bSuccess As Boolean = True
        ' Same grid read as the other handlers.
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        ' Same order load as the other handlers.
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' Only the running track-2 status 102 is acted on here.
        Select Case objAuftrag.MOBStatus
            Case Is = 102
                'Zeit läuft --> Pausieren
                bSuccess = insertAuftragLog(objAuftrag.ID, _
                                           MontAuftragLogArt.AuftragAZ2Pause, _
                                           objAuftrag.MOBStatus, _
                                           objSettings.ALVEDORUserID, _
                                           True, _
                                           objAuftrag.MontageauftragsART, _
                                           iHistoryDaten, _
                                           objSettings.Zeit2Bezeichnung, _
                                           objSettings.Zeit2Pause)
                ' The pause log must be stored before the newest entry is read, or the wrong time
                ' record would be closed.
                If bSuccess Then
                    ' Newest entry right after the pause insert.
                    Dim objAuftragLogAktuell As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                                        objAuftrag.MontageauftragsART, _
                                                                                        iHistoryDaten)
                    ' Closes the track-2 time record that the start handler opened.
                    bSuccess = updateAuftragAZtAutoLog(objAuftragLogAktuell, _
                                                         objAuftrag.MontageauftragsART, _
                                                         iHistoryDaten)
                End If
                'Evtl. auch den Termin ändern
                If objSettings.Zeit2Terminanpassung = 1 Then
                    ' Appointment handling for a track-2 pause, nested in the 102 branch.
                    Dim bTerminAnpassen As Boolean = False
                    ' The 0/1/2 mode decides between no change, a prompt and a silent change.
                    Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
                        Case Is = 0
                            'Nicht anpassen
                        Case Is = 1
                            'Mit Nachfrage anpassen
                            If MessageBox.Show("Der Termin-Status kann ebenfalls auf 'unterbrochen' gesetzt werden. Wollen Sie dies nun dürchführen ?", _
                                              "Termin anpassen ?", _
                                              MessageBoxButtons.YesNo, _
                                              MessageBoxIcon.Question, _
                                              MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                'Termin anpassen
                                bTerminAnpassen = True
                            End If

                        ' Mode 2 adjusts without asking.
                        Case Is = 2
                            'durchführen
                            bTerminAnpassen = True
                    End Select
                    ' Only set when mode 2 is active or the user answered Yes.
                    If bTerminAnpassen Then
                        ' Only a linked appointment gets the interrupted status. TerminId -1 is
                        ' ignored for a pause.
                        If objAuftrag.TerminId > 0 Then
                            ' A Nothing result from getTermin skips the update.
                            Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
                            If Not objTermin Is Nothing Then
                                ' Status "3" is the value this code writes when the prompt speaks
                                ' of 'unterbrochen', as in track 1.
                                objTermin.Status = "3"
                                objTermin.Editdate = Date.Now
                                objTermin.Edituser = objSettings.ALVEDORUserID
                                updateTermin(objTermin)
                            End If
                        End If
                    End If
                End If
            ' No action for other statuses.
            Case Else

        End Select
        ' Marking and refresh run for every status.
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>
    ''' Stops track 2. Status 102 logs the stop and closes the running record. Status 202 only logs
    ''' the stop. The appointment end step after the Select runs for any status.
    ''' </summary>
    Private Sub but_AktionInd2Beenden_Click(sender As Object, e As EventArgs) Handles but_AktionInd2Beenden.Click
        Dim bSuccess As Boolean = True
        ' Same grid read as the other handlers.
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        ' Same order load as the other handlers.
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' Other statuses skip logging but still reach the appointment step.
        Select Case objAuftrag.MOBStatus
            Case Is = 102
                'Arbeit beendet, aber war gestartet, jetzt aber nicht mehr
                bSuccess = insertAuftragLog(objAuftrag.ID, _
                                           MontAuftragLogArt.AuftragAZ2Stop, _
                                           objAuftrag.MOBStatus, _
                                           objSettings.ALVEDORUserID, _
                                           True, _
                                           objAuftrag.MontageauftragsART, _
                                           iHistoryDaten, _
                                           objSettings.Zeit2Bezeichnung, _
                                           objSettings.Zeit2Stop)
                ' The stop log is needed first, because the newest entry is what gets closed.
                If bSuccess Then
                    ' Newest entry right after the stop insert.
                    Dim objAuftragLogAktuell As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, _
                                                                                        objAuftrag.MontageauftragsART, _
                                                                                        iHistoryDaten)
                    ' Ends the track-2 time record.
                    bSuccess = updateAuftragAZtAutoLog(objAuftragLogAktuell, _
                                                         objAuftrag.MontageauftragsART, _
                                                         iHistoryDaten)
                End If
            ' Status 202 writes only the stop log, with no record update.
            Case Is = 202
                'Arbeit beendet, aber nicht gestartet, daher direkt Stop
                bSuccess = insertAuftragLog(objAuftrag.ID, _
                                           MontAuftragLogArt.AuftragAZ2Stop, _
                                           objAuftrag.MOBStatus, _
                                           objSettings.ALVEDORUserID, _
                                           True, _
                                           objAuftrag.MontageauftragsART, _
                                           iHistoryDaten, _
                                           objSettings.Zeit2Bezeichnung, _
                                           objSettings.Zeit2Stop)
        End Select
        '
        If objSettings.Zeit2Terminanpassung = 1 Then
            ' Uses the end-of-work prompt from the track-1 stop, gated by Zeit2Terminanpassung.
            Dim bTerminAnpassen As Boolean = False
            ' Other mode values leave the appointment unchanged.
            Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
                Case Is = 0
                    'Nicht anpassen
                Case Is = 1
                    'Mit Nachfrage anpassen
                    If MessageBox.Show("Der Termin-Endzeitpunkt kann nun mit dem Ende der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?", _
                                      "Termin anpassen ?", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        'Termin anpassen
                        bTerminAnpassen = True
                    End If
                ' Mode 2 applies the end time without asking.
                Case Is = 2
                    'durchführen
                    bTerminAnpassen = True
            End Select
            ' Same two targets as the track-1 stop: a stored appointment or the order's own range.
            If bTerminAnpassen Then
                ' A positive TerminId means a stored appointment exists.
                If objAuftrag.TerminId > 0 Then
                    ' A Nothing result from getTermin skips the update.
                    Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
                    If Not objTermin Is Nothing Then
                        objTermin.TerminBis = Date.Now
                        ' The start is pulled back if the new end precedes it. Example: 10:00 to
                        ' 12:00 stopped at 09:40 becomes 09:40 to 09:40. Status "4" is then
                        ' written.
                        If objTermin.TerminBis < objTermin.TerminVon Then objTermin.TerminVon = objTermin.TerminBis
                        objTermin.Status = "4"
                        objTermin.Editdate = Date.Now
                        objTermin.Edituser = objSettings.ALVEDORUserID
                        updateTermin(objTermin)
                    End If
                ElseIf objAuftrag.TerminId = -1 Then
                    'Termin ist nicht zugeordnet, dennoch verändert
                    Dim dIstEnde As DateTime = Date.Now
                    ' Keeps the order's start unless it is after now. Example: start 08:00, stop
                    ' at 11:20 gives 08:00 to 11:20.
                    Dim dTerminAb As DateTime = objAuftrag.Termin
                    If (dIstEnde < dTerminAb) Then dTerminAb = dIstEnde
                    ' Writes the clamped range with the form-wide order kind.
                    updateAuftragTermin(objAuftrag.ID, dTerminAb, dIstEnde, iMontageauftragsART, iHistoryDaten)
                End If
            End If
        End If

        ' Marking and refresh run whatever the status was.
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

#End Region


End Class
