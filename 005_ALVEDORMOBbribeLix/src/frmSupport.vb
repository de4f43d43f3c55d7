' A password-gated support form whose tabs each refresh their own controls when selected. The
' tasks are: backing up and compacting bnMOB Access databases in App_Data, restoring an archived
' order from the history database, running a forced order sync shown as a backup, opening the temp
' and log folders, exchanging history databases, running database setup, and delegating all orders
' away. The settings and connector objects given to the constructor are kept for the form's
' lifetime and passed to clsMontJournOnline by the sync and delegation buttons. A restore needs
' the check button to find an order before its start button appears. Window layout is read from
' and written to the registry under one key.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBMontJournOnline
Imports System.IO

Public Class frmSupport

#Region "Form Variablen"
    ''' <summary>
    ''' Kept from the constructor; the backup button overwrites its AllgSynchMAErweitert with 1 for
    ''' the duration of the sync and puts the old value back in its Finally block.
    ''' </summary>
    Private objSettings As clsSettings
    ''' <summary>
    ''' Handed unchanged to clsMontJournOnline.init by both the backup and the delegation buttons.
    ''' </summary>
    Private objConnector As clsConnector
#End Region

#Region "Form Initialize"
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef oConnector As clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.objSettings = myObjSettings
        Me.objConnector = oConnector
        AktualisiereLokaleAnzeige()
    End Sub
#End Region

#Region "private Funktionen"

#Region "form load events"
    Private Sub frmSupport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Loads the stored window layout from the same registry key that FormClosing writes, so
        ' the layout round-trips between sessions.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmSupport", False)
    End Sub
    Private Sub frmSupport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmSupport", False)
    End Sub
#End Region

    Private Sub AktualisiereLokaleAnzeige()

    End Sub

    ''' <summary>
    ''' Prüft den Inhalt des App_Data-Verzeichnisses und zeigt die enthaltenen bnMOB-Datenbanken (*.mdb) zur Auswahl an
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Aktualisiere_DBPflege()
        ' Clears the list, the info text and the log, and hides the log; the log only becomes
        ' visible again when maintenance actually starts.
        Me.clb_DBPflege.Items.Clear()
        Me.tb_DBPflegeInfo.Text = ""
        Me.tb_DBPflegeLog.Text = ""
        Me.tb_DBPflegeLog.Visible = False

        Dim strFolderAPPDATA As String = clsFunctions.Path2App_Data
        Dim objFolderAPPDATA As System.IO.DirectoryInfo = New DirectoryInfo(strFolderAPPDATA)
        Try
            ' A missing App_Data folder leaves the list empty without a message; any exception
            ' while enumerating is swallowed, keeping whatever names were already added.
            If objFolderAPPDATA.Exists = False Then Return

            For Each objFile As FileInfo In objFolderAPPDATA.GetFiles
                ' The comparison is case-insensitive on both parts: "bnmob_daten.MDB" passes,
                ' "bnMOB.mdb.bak" fails because its Extension is ".bak", and "history.mdb" fails
                ' on the prefix. Only bare file names are stored, so later handlers rebuild the
                ' full path by joining them with App_Data.
                If objFile.Extension.ToUpper = ".MDB" And objFile.Name.ToUpper.StartsWith("BNMOB") Then
                    Me.clb_DBPflege.Items.Add(objFile.Name, False)
                End If
            Next
        Catch ex As Exception
        Finally
            objFolderAPPDATA = Nothing
        End Try
    End Sub

    Private Sub Aktualisiere_MARestore()
        ' Returns the tab to its entry state: number editable, description and start button
        ' hidden, so a restore can only start after a new successful check.
        Me.tb_MARestoreNummer.Text = ""
        Me.tb_MARestoreNummer.ReadOnly = False
        Me.tb_MARestoreBezeichnung.Text = ""
        Me.tb_MARestoreBezeichnung.Visible = False
        Me.but_MARestore_Start.Visible = False
    End Sub

    Private Sub Aktualisiere_MABackup()
        ' The order count is written only when a list comes back; on Nothing the previous text
        ' stays in the box.
        Dim lstAufträge As List(Of cls_Auftrag) = clsFunctions.getAuftraege(0, 0, -1, Nothing, 0)
        Dim intCount As Integer = 0
        If Not lstAufträge Is Nothing Then
            intCount = lstAufträge.Count
            Me.tb_MABackupAktAufträge.Text = intCount.ToString & " Aufträge auf dem Gerät"
        End If
        Me.tb_MABackupResult.Text = ""
        Me.tb_MABackupResult.Visible = False
    End Sub

    Private Sub Aktualisiere_Systemordner()
        Me.tb_SystemordnerTEMP.Text = Environment.ExpandEnvironmentVariables("%temp%")
        ' The log folder is the temp path with bnMOBMonteurLog appended; neither path is checked
        ' for existence here, and the open buttons ignore failures.
        Me.tb_SystemordnerLOGS.Text = Path.GetTempPath & "\" & "bnMOBMonteurLog"
    End Sub

    Private Sub Aktualisiere_HistoryChange()
        Me.clbHistoryDatabases.Items.Clear()
        ' Names are added unchecked; the exchange button later collects only those the user has
        ' checked.
        Dim lstDBNames As List(Of String) = clsFunctions.GetFullHistoryDBs(0)
        For Each strDB As String In lstDBNames
            Me.clbHistoryDatabases.Items.Add(strDB)
        Next
    End Sub

#End Region

#Region "Button Schliessen"
    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub
#End Region

#Region "Buttons DB-Pflege"
    Private Sub but_DBPflegeStart_Click(sender As Object, e As EventArgs) Handles but_DBPflegeStart.Click
        ' With nothing checked the handler returns before the log is even shown.
        If Me.clb_DBPflege.CheckedItems.Count = 0 Then Exit Sub

        Me.tb_DBPflegeLog.Text = ""
        Me.tb_DBPflegeLog.Visible = True

        Dim strFolderAPPDATA As String = clsFunctions.Path2App_Data
        ' Backups go to a _backup subfolder of App_Data, which is created on first use and logged
        ' either way.
        Dim objFolderAPPDATA As DirectoryInfo = New DirectoryInfo(strFolderAPPDATA & "\_backup")
        Dim objFileAPPDATA As FileInfo = Nothing
        Try

            If objFolderAPPDATA.Exists = False Then
                objFolderAPPDATA.Create()
                Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Backup-Verzeichnis erstellt" & vbNewLine
            Else
                Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Backup-Verzeichnis geprüft -> existiert bereits" & vbNewLine
            End If

            ' nun prüfen wir ob es in der CheckedListBox markierte Items gibt
            ' alle markierten Items die physisch vorhanden sind sollen komprimiert werden
            For Each strItem As String In Me.clb_DBPflege.CheckedItems
                ' Each checked name is processed in list order: backup copy first, then
                ' compaction. A failed compaction stops the loop, so earlier databases are already
                ' compacted while later ones are untouched.
                objFileAPPDATA = New FileInfo(strFolderAPPDATA & "\" & strItem)

                ' The backup name is the database name, a dot, a 14-digit yyyyMMddHHmmss timestamp
                ' and ".bak", so names differ only when the copies are made in different seconds.
                Dim strBackupDatei = strItem & "." & DateTime.Now.ToString("yyyyMMddHHmmss") & ".bak"

                Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Backup der Datei nach beginnt: " & strBackupDatei & vbNewLine
                ' CopyTo without overwrite throws if the target already exists; any exception
                ' jumps to the outer Catch, which logs it and skips all remaining databases.
                objFileAPPDATA.CopyTo(strFolderAPPDATA & "\_backup\" & strBackupDatei)
                ' Sleep blocks the UI thread; the Refresh call repaints the form so that the log
                ' lines written so far become visible while the handler is still running.
                Threading.Thread.Sleep(1000)
                Me.Refresh()
                Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Backup der Datei nach beendet: " & strBackupDatei & vbNewLine

                ' Size in MB is Length / 1024 / 1024 formatted to two decimals, e.g. 5,767,168
                ' bytes gives 5.50 MB.
                Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Komprimieren beginnt / " & strItem & " / Grösse vorher: " & CStr((objFileAPPDATA.Length / 1024 / 1024).ToString("0.00")) & " MB" & vbNewLine
                ' Source and target are the same path, so CompressAccessDataBase has to replace
                ' the database in place.
                Dim blnResult As Boolean = CompressAccessDataBase(strFolderAPPDATA & "\" & strItem, strFolderAPPDATA & "\" & strItem)
                If blnResult = True Then
                    Threading.Thread.Sleep(1000)
                    Me.Refresh()
                    ' FileInfo caches the length read before compaction; refreshing it makes the
                    ' "after" size reflect the compacted file.
                    objFileAPPDATA.Refresh()
                    Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Komprimieren beendet / " & strItem & " / Grösse danach: " & CStr((objFileAPPDATA.Length / 1024 / 1024).ToString("0.00")) & " MB" & vbNewLine
                Else
                    Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Komprimieren beendet mit FEHLER / " & strItem & vbNewLine
                    Me.tb_DBPflegeLog.Text &= DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & ": " & "Durchlauf wird ABGEBROCHEN" & vbNewLine
                    ' Leaves the loop but still reaches the completion message box below.
                    Exit For
                End If
                objFileAPPDATA = Nothing
                Threading.Thread.Sleep(1000)
                Me.Refresh()
            Next

            ' nun garantieren wir das Anzeigen des letzten Eintrags und lassen eine Messagebox erscheinen
            MessageBox.Show("Die Aktion ist beendet. Bitte sichern Sie Ihr Logfile aus der angezeigten Textbox (Strg-C/Strg-V) !", "Aktion beendet", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            Me.tb_DBPflegeLog.Text &= vbNewLine & "Es ist ein Fehler aufgetreten: " & ex.Message & vbNewLine
            MessageBox.Show("Es ist ein Fehler aufgetreten: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally
            objFolderAPPDATA = Nothing
            objFileAPPDATA = Nothing
        End Try
    End Sub
#End Region

#Region "Buttons MA-Restore"
    Private Sub but_MARestore_Prüfen_Click(sender As Object, e As EventArgs) Handles but_MARestore_Prüfen.Click
        If Me.tb_MARestoreNummer.Text = "" Then
            MessageBox.Show("Geben Sie eine Montageauftragsnummer eines archivierten Aufrages ein!", "Nummer eingeben", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The check button and the start button use the same lookup arguments, so the restore acts
        ' on whatever this lookup returns for the number that is then locked.
        Dim objAuftrag As cls_Auftrag = clsFunctions.getAuftrag(Me.tb_MARestoreNummer.Text, -1, 1)
        If objAuftrag Is Nothing Then
            MessageBox.Show("MA Nummer nicht in History-DB gefunden", "nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' A returned order with an empty number is treated exactly like no result.
        If objAuftrag.Montageauftragsnummer = "" Then
            MessageBox.Show("MA Nummer nicht in History-DB gefunden", "nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Me.tb_MARestoreBezeichnung.Visible = True
        ' Locking the number keeps the start button tied to the order that was just checked.
        Me.tb_MARestoreNummer.ReadOnly = True
        Me.tb_MARestoreBezeichnung.Text = "Auftrag gefunden: " & objAuftrag.Montageauftragsnummer & " (ID:" & objAuftrag.MontJournID.ToString & ")" & vbNewLine
        Me.tb_MARestoreBezeichnung.Text &= objAuftrag.Betreff & vbNewLine
        Me.tb_MARestoreBezeichnung.Text &= objAuftrag.AdrNrGes
        Me.but_MARestore_Start.Visible = True
    End Sub

    Private Sub but_MARestore_Start_Click(sender As Object, e As EventArgs) Handles but_MARestore_Start.Click
        Try
            ' Looks the order up again instead of caching it; if the lookup now returns Nothing,
            ' reading its ID throws and the error box is shown.
            Dim objAuftrag As cls_Auftrag = clsFunctions.getAuftrag(Me.tb_MARestoreNummer.Text, -1, 1)
            ' On False no message appears and the tab keeps its state; only True resets the tab.
            Dim blnResult As Boolean = clsFunctions.copyAuftragFromHistoryRestore(objAuftrag.ID, objAuftrag.MontageauftragsART)
            If (blnResult = True) Then
                MessageBox.Show("Der Auftrag wurde erfolgreich wiederhergestellt.", "Auftrag wiederhergestellt", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Aktualisiere_MARestore()
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim Restore des archivierten Montageauftrags." & vbNewLine & "Systemmeldung: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


#End Region

#Region "Buttons MA-Backup"
    Private Sub but_MABackup_Click(sender As Object, e As EventArgs) Handles but_MABackup.Click
        ' check it background processes do work
        Dim blnSperreDatenabgleich As Boolean = False
        ' The flag starts False and is passed to the busy query together with its key; if it is
        ' True afterwards, the backup is refused so that two syncs do not run at once.
        Me.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", blnSperreDatenabgleich)
        If blnSperreDatenabgleich Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell bereits im Hintergrund. Daher kann derzeit kein weiterer Datenabgleich ausgelöst werden." & Environment.NewLine & Environment.NewLine & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' es wird also nur der Bediener blockiert - via delay-timer

        ' Reset delay-timer um automatischen Auftragsabgleich erst später starten zu können
        Me.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

        ' nun kann doABS gestartet werden
        Dim objMJab As New clsMontJournOnline
        Dim intAllgSynchMAErweitert As Integer = 0
        Try
            ' The previous value is saved first so the Finally block can restore it even when init
            ' fails or the sync throws.
            intAllgSynchMAErweitert = Me.objSettings.AllgSynchMAErweitert
            Me.objSettings.AllgSynchMAErweitert = 1

            Me.tb_MABackupResult.Visible = True
            ' If init returns False, the result box is made visible but stays empty; exceptions
            ' are swallowed with the same effect.
            If objMJab.init(Me.objSettings, Me.objConnector) Then
                Dim blnResult As Boolean = True

                ' initialisiere die Form um den auf- und abbau der ABS-Leiste aufzurufen
                objMJab.initForm(Me)

                ' Only this return value decides between the success text and the failure text.
                blnResult = objMJab.doAuftragsabgleich(False, 0)
                If blnResult Then
                    Me.tb_MABackupResult.Text = "Backup der Aufträge erfolgreich durchgeführt"
                Else
                    Me.tb_MABackupResult.Text = "Fehler beim Backup der Aufträge"
                End If
            End If
        Catch ex As Exception
        Finally
            objSettings.AllgSynchMAErweitert = intAllgSynchMAErweitert
        End Try
        objMJab = Nothing
    End Sub
#End Region

#Region "Buttons Systemordner"
    Private Sub but_SystemordnerTEMPOpen_Click(sender As Object, e As EventArgs) Handles but_SystemordnerTEMPOpen.Click
        If Me.tb_SystemordnerTEMP.Text = "" Then Exit Sub

        Try
            ' Process.Start with a folder path opens it through the shell; any failure, such as a
            ' missing folder, is ignored.
            Process.Start(Me.tb_SystemordnerTEMP.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub but_SystemordnerLOGSOpen_Click(sender As Object, e As EventArgs) Handles but_SystemordnerLOGSOpen.Click
        If Me.tb_SystemordnerLOGS.Text = "" Then Exit Sub

        Try
            ' Same behaviour as the temp folder button: an empty path is skipped and errors are
            ' swallowed.
            Process.Start(Me.tb_SystemordnerLOGS.Text)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Tab History DB-Change"
    Private Sub clbHistoryDatabases_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clbHistoryDatabases.SelectedIndexChanged
        If Me.clbHistoryDatabases.SelectedItem Is Nothing Then Exit Sub
        ' The selected entry's text is taken as a file name inside App_Data.
        Dim strAppFilename As String = Me.clbHistoryDatabases.SelectedItem.ToString

        Dim strFolderAPPDATA As String = clsFunctions.Path2App_Data
        Dim objFileAPPDATA As FileInfo = New FileInfo(strFolderAPPDATA & "\" & strAppFilename)

        Try
            ' A missing file leaves the previous info text in place.
            If objFileAPPDATA.Exists = False Then Exit Sub

            ' Auswahl anzeigen
            Me.tbHistoryDBInfo.Text = strAppFilename & ": " & "Letze Änderung am " & objFileAPPDATA.LastWriteTime.ToString("dd.MM.yyyy HH:mm:ss") & vbNewLine
            Me.tbHistoryDBInfo.Text &= "Dateigrösse: " & (objFileAPPDATA.Length / 1024 / 1024).ToString("0.00") & " MB"
        Catch ex As Exception
        Finally
            objFileAPPDATA = Nothing
        End Try
    End Sub

    Private Sub btnHistoryDBsTauschen_Click(sender As Object, e As EventArgs) Handles btnHistoryDBsTauschen.Click
        ' Checked entries are converted to strings; with nothing checked, an empty list is still
        ' passed to the manager.
        Dim lstHistoryDbNames As New List(Of String)
        For Each hdb As Object In clbHistoryDatabases.CheckedItems
            lstHistoryDbNames.Add(hdb.ToString())
        Next

        Dim historyDbManager As New ALVEDOR.MOB.melriTix.Klassen.HistoryDbManager
        historyDbManager.ExchangeHistoryDatabases(lstHistoryDbNames)
        historyDbManager = Nothing

        ' The success message appears whenever ExchangeHistoryDatabases returns without throwing.
        MessageBox.Show("Die Historydatenbank(en) wurde(n) erfolgreich archiviert und ausgetauscht", "Historydatenbanken ausgetauscht", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Sub
#End Region

#Region "Button DB einrichtenTesten"
    Private Sub but_DBEinrichtenTesten_Click(sender As Object, e As EventArgs) Handles but_DBEinrichtenTesten.Click
        Dim blnResult As Boolean = False

        ' The Boolean result is shown as the text True or False in the message.
        blnResult = clsFunctions.doDatenbankenEinrichtenTesten
        MessageBox.Show("Datenbank Ergänzung durchgelaufen. Erfolg: " & blnResult.ToString, "Abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
#End Region

#Region "MA Umzug"
    Private Sub but_MAUmzug_Click(sender As Object, e As EventArgs) Handles but_MAUmzug.Click
        ' check it background processes do work
        Dim blnSperreDatenabgleich As Boolean = False
        ' Same busy check as the backup button: delegation is refused while a background sync is
        ' flagged as running.
        Me.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", blnSperreDatenabgleich)
        If blnSperreDatenabgleich Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell bereits im Hintergrund. Daher kann derzeit kein weiterer Datenabgleich ausgelöst werden." & Environment.NewLine & Environment.NewLine & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' es wird also nur der Bediener blockiert - via delay-timer

        ' Reset delay-timer um automatischen Auftragsabgleich erst später starten zu können
        Me.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

        ' All orders are loaded once; this same list is both checked below and handed to the
        ' delegation.
        Dim lstAufträge As List(Of cls_Auftrag) = clsFunctions.getAuftraege(0, 0, -1, "", 0)
        Me.tb_MAUmzugResult.Text = ""
        Dim blnAuftragBereitsBegonnen As Boolean = False
        For Each objAuftrag As cls_Auftrag In lstAufträge
            ' Any status outside 0, -1, 300, 301 and 302 blocks the move. Every blocking order is
            ' listed before the handler stops, e.g. statuses 0, 301 and 150 list the order with
            ' 150, and nothing is delegated.
            If objAuftrag.MOBStatus <> 0 And objAuftrag.MOBStatus <> -1 And objAuftrag.MOBStatus <> 300 And objAuftrag.MOBStatus <> 301 And objAuftrag.MOBStatus <> 302 Then
                Me.tb_MAUmzugResult.Text &= "Der Auftrag '" & objAuftrag.Montageauftragsnummer & "' ist bereits begonnen, läuft oder pausiert, er kann daher nicht delegiert werden. Nur nicht begonnene oder beendete Aufträge können delegiert werden." & vbNewLine
                Me.tb_MAUmzugResult.Visible = True
                blnAuftragBereitsBegonnen = True
            End If
        Next
        If blnAuftragBereitsBegonnen Then
            MessageBox.Show("Mindestens ein Auftrag ist bereits begonnen, läuft oder pausiert. Bitte beenden Sie alle Aufträge damit sie delegiert werden können.", "Umzug nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' nun kann doABS gestartet werden
        Dim objMJin As New clsMontJournOnline
        Try
            Me.tb_MAUmzugResult.Visible = True
            If objMJin.init(Me.objSettings, Me.objConnector) Then
                Dim blnResult As Boolean = True

                ' initialisiere die Form um den auf- und abbau der ABS-Leiste aufzurufen
                objMJin.initForm(Me)

                ' The whole loaded list is delegated with the fixed arguments 41 and an empty
                ' string. The button is disabled after either outcome, and nothing in this form
                ' enables it again.
                blnResult = objMJin.doNurAufträgeDelegieren(lstAufträge, 41, "")
                If blnResult Then
                    Me.tb_MAUmzugResult.Text = "Delegieren der Aufträge erfolgreich durchgeführt"
                    Me.but_MAUmzug.Enabled = False
                Else
                    Me.tb_MAUmzugResult.Text = "Fehler beim Delegieren der Aufträge"
                    Me.but_MAUmzug.Enabled = False
                End If
            End If
        Catch ex As Exception
        Finally
            ' nothing to do
        End Try
        objMJin = Nothing
    End Sub
#End Region

#Region "Button SupportKennwort"
    ''' <summary>
    ''' Das Support-Form ist erst freigeschaltet wenn das Kennwort 8300 korrekt eingegeben wurde
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tb_SupportKennwort_TextChanged(sender As Object, e As EventArgs) Handles tb_SupportKennwort.TextChanged
        ' An exact, case-sensitive match makes the field read-only and enables the tab control;
        ' this handler is the only place in the form that enables it.
        If Me.tb_SupportKennwort.Text = "8300" Then
            Me.tb_SupportKennwort.ReadOnly = True
            Me.lbl_HinweisKennwortEingabe.Visible = False
            Me.lbl_HinweisKennwortOK.Visible = True
            Me.TabControl1.Enabled = True
        End If
    End Sub
#End Region

#Region "Tab-Selection"
    ''' <summary>
    ''' Each selection re-runs the tab's refresh, so returning to a tab discards its previous state,
    ''' e.g. an entered restore number or a maintenance log.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        'Auswahl :
        ' = 0 -> Hinweise
        ' = 1 -> DB Pflege
        ' = 2 -> MA-Restore
        ' = 3 -> MA-Backup
        ' = 4 -> Systemordner
        ' = 5 -> HistoryDB-Tausch

        Select Case Me.TabControl1.SelectedIndex
            Case 0
                ' Hinweise bereits sichtbar
            Case 1
                Aktualisiere_DBPflege()
            Case 2
                Aktualisiere_MARestore()
            Case 3
                Aktualisiere_MABackup()
            Case 4
                Aktualisiere_Systemordner()
            Case 5
                Aktualisiere_HistoryChange()
        End Select
    End Sub

    Private Sub clb_DBPflege_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clb_DBPflege.SelectedIndexChanged
        Me.tb_DBPflegeInfo.Text = ""
        ' The checked count is updated only on selection changes, so it reflects the check state
        ' at the time of the last click.
        Me.lbl_DBPflegeItems.Text = Me.clb_DBPflege.CheckedItems.Count.ToString & " Elemente ausgewählt"

        If Me.clb_DBPflege.SelectedItems.Count > 0 Then
            Dim strAppFilename As String = Me.clb_DBPflege.SelectedItem.ToString

            Dim strFolderAPPDATA As String = clsFunctions.Path2App_Data
            ' The file details for the highlighted item are looked up in App_Data; a missing file
            ' leaves the info box empty.
            Dim objFileAPPDATA As FileInfo = New FileInfo(strFolderAPPDATA & "\" & strAppFilename)

            Try
                If objFileAPPDATA.Exists = False Then Exit Sub

                ' Auswahl anzeigen
                Me.tb_DBPflegeInfo.Text = strAppFilename & ": " & "Letze Änderung am " & objFileAPPDATA.LastWriteTime.ToString("dd.MM.yyyy HH:mm:ss") & vbNewLine
                Me.tb_DBPflegeInfo.Text &= "Dateigrösse: " & (objFileAPPDATA.Length / 1024 / 1024).ToString("0.00") & " MB"
            Catch ex As Exception
            Finally
                objFileAPPDATA = Nothing
            End Try
        End If
    End Sub

    Private Sub clb_DBPflege_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clb_DBPflege.ItemCheck
    End Sub
    ''' <summary>
    ''' Compacts a Microsoft Access Database
    ''' </summary>
    ''' <param name="SourceFilename">Source file name, including full path</param>
    ''' <param name="NewFilename">Full path and name of new file</param>
    ''' <returns>True if successful, false if not</returns>
    ''' <remarks></remarks>
    Private Function CompressAccessDataBase(ByVal SourceFilename As String, ByVal NewFilename As String) As Boolean
        ' Compacts through late-bound JRO.JetEngine.CompactDatabase into SourceFilename plus
        ' ".tmp". It then renames the original to a .konv name with an HHmmss suffix, moves the
        ' compacted file to NewFilename and deletes the .konv file. For example, "bnMOB.mdb" at
        ' 14:05:09 becomes "bnMOB.mdb140509.konv" in the meantime. Any exception in these steps
        ' returns False.
        Dim blnReturnValue As Boolean = True

        Try
            Dim adoConnStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourceFilename
            Dim adoCatalog As Object = Activator.CreateInstance(Type.GetType("JRO.JetEngine"))
            Dim args() As Object = {adoConnStr, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourceFilename _
                                    & ".tmp " & ";Jet OLEDB:Engine Type=5"}

            adoCatalog.GetType.InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, adoCatalog, args)

            ' Copy the compacted Database to its original name
            ' and give the original database is date/time suffix
            Dim konvdatei As String = SourceFilename & Now.ToString("HHmmss") & ".konv"

            ' The original has to be moved aside first: File.Move throws if the destination
            ' exists, and the caller passes the same path for both names.
            IO.File.Move(SourceFilename, konvdatei)
            IO.File.Move(SourceFilename & ".tmp", NewFilename)

            ' Releases the COM engine before the result check so it no longer holds a reference.
            If System.Runtime.InteropServices.Marshal.IsComObject(adoCatalog) Then Runtime.InteropServices.Marshal.ReleaseComObject(adoCatalog)
            adoCatalog = Nothing

            If IO.File.Exists(NewFilename) Then
                blnReturnValue = True
                ' Delete the original database  (yes I know you have a backup, just in case)
                Try
                    ' A failed delete is ignored, which leaves the .konv copy next to the database
                    ' while the result stays True.
                    IO.File.Delete(konvdatei)
                Catch ex As Exception
                End Try
            Else
                blnReturnValue = False
            End If
        Catch
            blnReturnValue = False
        End Try

        Return blnReturnValue
    End Function
#End Region

End Class
