' Drives a catalog exchange wizard: exchange files are zipped to a chosen path or uploaded by FTP,
' a chosen ZIP is imported, and a minimal-assistant tab collects up to two catalog names for the
' caller. Export and import each run on a BackgroundWorker whose DoWork sets a success flag that
' RunWorkerCompleted reads before calling ImportExportFinished. The BindingSource
' _austauschdateien is shared by both grids and is the list the export worker zips. _austauschweg,
' taken from whichever mode combo box changed last, decides both the export path check and the
' export branch. Before an import, GrdFelde rows numbered "AE-…" are saved and written back after
' the database setup.
Imports System.ComponentModel
Imports System.IO.Path
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein

Public Class frmKatalogswizard : Inherits bnMOBForm.bnMOBForm
    Private ReadOnly _settings As clsSettings
    Private ReadOnly _katalogswizardManager As KatalogswizardManager
    ''' <summary>
    ''' Shared by the import and export grids; the export worker casts its DataSource to List(Of
    ''' Austauschdatei), so it must hold that type when an export starts.
    ''' </summary>
    Private WithEvents _austauschdateien As New BindingSource
    Private _exportPfad As String = ""
    Private _importPfad As String = ""

    ''' <summary>
    ''' Converted straight from the SelectedIndex of the last changed mode combo box, so the enum's
    ''' values must follow the item order set in SetAustauschwege.
    ''' </summary>
    Private _austauschweg As Austauschweg = Nothing

    ''' <summary>
    ''' Written on the worker thread in DoWork and read on the UI thread in RunWorkerCompleted,
    ''' which runs only after DoWork has returned.
    ''' </summary>
    Private _exportSuccess As Boolean
    Private _importSuccess As Boolean = False

    ''' <summary>
    ''' Snapshot of the "AE-" GrdFelde rows taken before an import and written back in
    ''' ImportExportFinished.
    ''' </summary>
    Private _tempGrdFeldeList As List(Of cls_GrdFeld) = Nothing

    ''' <summary>
    ''' Read by the caller after the form closes; set only by but_MinimalStart_Click, where an empty
    ''' string means no catalog was chosen.
    ''' </summary>
    Public sMinimalAssistentKatalog01 As String = ""
    Public sMinimalAssistentKatalog02 As String = ""
    Public bMinimalAssistentGesartet As Boolean = False

    Public Sub New(ByVal settings As clsSettings)

        InitializeComponent()

        _settings = settings
        _katalogswizardManager = New KatalogswizardManager(_settings)

        ' Runs after InitializeComponent, so the mode combo boxes exist and their
        ' SelectedIndexChanged handler is already wired.
        SetAustauschwege()
    End Sub

    Private Sub SetAustauschwege()
        coboExportmodus.Items.Add("Dateisystem")
        coboExportmodus.Items.Add("FTP-Server")
        coboImportmodus.Items.Add("Dateisystem")

        ' Each assignment raises ZielQuelleChanged; the import combo is set last, so the initial
        ' _austauschweg comes from its index 0.
        coboExportmodus.SelectedIndex = 0
        coboImportmodus.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Only replaces the data; binding it to the export grid is done by the tab handler.
    ''' </summary>
    Private Sub GetExportdateienInformationen()
        Dim austauschdateien = _katalogswizardManager.GetExportdateien()

        _austauschdateien.DataSource = austauschdateien
    End Sub

    Private Sub GetImportdateienInformatonen(importPfad As String)
        Dim austauschdateien = _katalogswizardManager.GetImportdateien(importPfad)

        _austauschdateien.DataSource = austauschdateien

        fgImportdateien.DataSource = _austauschdateien

        ' Only the import grid hides size and type; the export grid keeps size and gets a
        ' relabelled caption in the tab handler.
        fgImportdateien.Cols("Grösse").Visible = False
        fgImportdateien.Cols("Typ").Visible = False

        tbImportInfo.Text = _katalogswizardManager.GetImportInfo(importPfad)
    End Sub

    ''' <summary>
    ''' One handler for both mode combo boxes; whichever changed last overwrites _austauschweg for
    ''' export as well.
    ''' </summary>
    Private Sub ZielQuelleChanged(sender As Object, e As EventArgs) Handles coboImportmodus.SelectedIndexChanged, coboExportmodus.SelectedIndexChanged
        Dim comboBox As ComboBox = sender

        _austauschweg = GetAustauschweg(comboBox)

        ' Only the export target controls are toggled; the FTP target comes from the settings, so
        ' the file path box is hidden.
        If _austauschweg = Austauschweg.Dateisystem Then
            HandleUiDateisystem()
        ElseIf _austauschweg = Austauschweg.FtpServer Then
            HandleUiFtpServer()
        End If

        ' ##### EXPORT #####
        If comboBox.Name = coboExportmodus.Name Then

        End If
    End Sub

    Private Sub HandleUiFtpServer()
        lblExportzielBezeichnung.Visible = False
        tbExportziel.Visible = False
        btnExportziel.Visible = False
    End Sub

    Private Sub HandleUiDateisystem()
        lblExportzielBezeichnung.Visible = True
        tbExportziel.Visible = True
        btnExportziel.Visible = True
    End Sub

    Private Function GetAustauschweg(comboBox As ComboBox) As Austauschweg
        Return comboBox.SelectedIndex
    End Function

    ''' <summary>
    ''' GetExportpfad only warns on a missing path; the worker still starts, but its Dateisystem
    ''' branch then exits with _exportSuccess False, so no completion message appears.
    ''' </summary>
    Private Sub btnExportStarten_Click(sender As Object, e As EventArgs) Handles btnExportStarten.Click
        GetExportpfad()

        bnStatusProgressText = "Katalogsexport... - bitte warten"
        bnStatusProgress = enuStatusProgress.UnendlicherBalken
        backgroundWorkerExport.RunWorkerAsync()

    End Sub

    Private Sub GetExportpfad()
        If _austauschweg = Austauschweg.Dateisystem Then
            If tbExportziel.Text.Length > 0 Then
                _exportPfad = tbExportziel.Text
            Else
                _exportPfad = ""
                MessageBox.Show(Me, "Es wurde kein Exportziel angegeben - Katalogsexport wird abgebrochen.", "Kein Exportpfad!",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf _austauschweg = Austauschweg.FtpServer Then
            ' This check only warns; nothing is stored, because the worker reads FtpServerUri from
            ' the settings itself.
            If _settings.OverrideDefaultFtpServer Then
                If _settings.FtpServerUri.Length < 1 Then
                    MessageBox.Show(Me, "Es wurde ein eigener FTP-Server angegeben - Der Verbindungspfad ist jedoch nicht hinterlegt!", "Kein FTP-Server angegeben!",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

    End Sub

    Private Sub btnExportziel_Click(sender As Object, e As EventArgs) Handles btnExportziel.Click
        ' The chosen file name is copied into tbExportziel by the FileOk handler, not by reading
        ' ShowDialog's result.
        sfdKatalogexport.AddExtension = False
        sfdKatalogexport.DefaultExt = "zip"
        sfdKatalogexport.FileName = "Katalogsexport"
        sfdKatalogexport.CheckPathExists = True

        sfdKatalogexport.ShowDialog()
    End Sub

    Private Sub sfdKatalogexport_FileOk(sender As Object, e As CancelEventArgs) Handles sfdKatalogexport.FileOk
        tbExportziel.Text = sfdKatalogexport.FileName
    End Sub

    Private Sub backgroundWorkerExport_DoWork(sender As Object, e As DoWorkEventArgs) Handles backgroundWorkerExport.DoWork
        Dim austauschdateien As List(Of Austauschdatei) = _austauschdateien.DataSource
        _exportSuccess = False

        ' An empty list cancels the export with a message; DoWork runs on a pool thread, so the
        ' message goes through Invoke.
        If austauschdateien.Count > 0 Then
            If _austauschweg = Austauschweg.Dateisystem Then
                If _exportPfad.Length > 0 Then
                    Try
                        _katalogswizardManager.CreateZipFile(austauschdateien, _exportPfad)

                        _exportSuccess = True
                    Catch ex As Exception
                        ' Invoke runs the MessageBox on the UI thread and blocks until it is
                        ' closed; the exception text is shown in full.
                        Invoke(New Action(Sub()
                                              MessageBox.Show(Me, "Fehler beim exportieren der Kataloge" & vbNewLine & ex.ToString, "Fehler beim Export!",
                                                              MessageBoxButtons.OK, MessageBoxIcon.Error)
                                          End Sub))

                        _exportSuccess = False
                    End Try
                Else
                    Exit Sub
                End If

            ElseIf _austauschweg = Austauschweg.FtpServer Then
                ' The temp file name is a twelve-digit timestamp (two-digit year down to seconds)
                ' with ".ZIP"; this branch never sets _exportSuccess, so no completion message
                ' follows an upload.
                Dim tempZip = GetTempPath() & Date.Now.ToString("yyMMddHHmmss") & ".ZIP"
                _katalogswizardManager.CreateZipFile(austauschdateien, tempZip)
                _katalogswizardManager.UploadZip(_settings.FtpServerUri, tempZip, _settings)
            End If

        Else
            Invoke(New Action(AddressOf KeineExportDateien))
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread via Invoke; CancelAsync only requests cancellation, and DoWork returns
    ''' on its own right after.
    ''' </summary>
    Private Sub KeineExportDateien()
        MessageBox.Show("Es wurden keine Exportdateien gefunden - Katalogsexport wird abgebrochen.", "Keine Exportdateien vorhanden!",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)


        backgroundWorkerExport.CancelAsync()
    End Sub

    ''' <summary>
    ''' art is "Import" or "Export"; the message text is built from it, e.g. "Import erfolgreich
    ''' abgeschlossen". Only an import also sets up the database and restores fields.
    ''' </summary>
    Private Sub ImportExportFinished(art As String)
        System.Windows.Forms.Application.DoEvents()
        backgroundWorkerExport.CancelAsync()
        System.Windows.Forms.Application.DoEvents()

        If art = "Import" Then
            bnStatusProgressText = "DB einrichten/testen ... - bitte warten"
            bnStatusProgress = enuStatusProgress.UnendlicherBalken

            DBeinrichtenTestenMM()

            bnStatusProgressText = "Rücksicherung GrdFelder ... - bitte warten"
            ' Restoring after DBeinrichtenTestenMM writes the saved "AE-" values back over
            ' whatever the import left in those rows.
            If _tempGrdFeldeList IsNot Nothing Then
                If _tempGrdFeldeList.Count > 0 Then
                    For Each GrdFeld As cls_GrdFeld In _tempGrdFeldeList
                        clsFunctions.setGrdFeld(GrdFeld.GrdNummer, GrdFeld.GrdInhalt)
                    Next
                End If
            End If


            bnStatusProgress = enuStatusProgress.Ausgeblendet
        End If

        System.Windows.Forms.Application.DoEvents()
        MessageBox.Show(art & " erfolgreich abgeschlossen", art & " abgeschlossen.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The progress bar is hidden whether or not the export succeeded; ImportExportFinished is
    ''' called only on success.
    ''' </summary>
    Private Sub backgroundWorkerExport_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles backgroundWorkerExport.RunWorkerCompleted
        bnStatusProgress = enuStatusProgress.Ausgeblendet
        If _exportSuccess Then
            ImportExportFinished("Export")
        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' If the dialog is cancelled, _importPfad keeps its previous value, and the grid is reloaded
    ''' from that older path.
    ''' </summary>
    Private Sub btnImportquelle_Click(sender As Object, e As EventArgs) Handles btnImportquelle.Click
        Using openFileDialog As New OpenFileDialog
            openFileDialog.AddExtension = False
            openFileDialog.DefaultExt = "zip"
            openFileDialog.Filter = "ZIP-Ordner|*.zip"
            openFileDialog.Multiselect = False

            Dim returnValue = openFileDialog.ShowDialog
            If returnValue = DialogResult.OK Then
                _importPfad = openFileDialog.FileName
            End If
        End Using

        If Not String.IsNullOrEmpty(_importPfad) Then
            tbImportquellePfad.Text = _importPfad

            GetImportdateienInformatonen(_importPfad)
        End If
    End Sub

    Private Sub tabKatalogswizard_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabKatalogswizard.SelectedIndexChanged
        ' Both grids share this BindingSource, so any tab change also empties the import grid;
        ' only the export tab refills it.
        _austauschdateien.DataSource = New List(Of Austauschdatei)

        Select Case tabKatalogswizard.SelectedIndex
            Case 0 ' Katalogsimport

            Case 1 ' Katalogsexport
                GetExportdateienInformationen()

                fgExportdateien.DataSource = _austauschdateien

                fgExportdateien.Cols("Grösse").Caption = "Größe (mb)"

        End Select
    End Sub

    ''' <summary>
    ''' Without a chosen path no snapshot is taken and no worker starts.
    ''' </summary>
    Private Sub btnImportStarten_Click(sender As Object, e As EventArgs) Handles btnImportStarten.Click
        If String.IsNullOrEmpty(_importPfad) Then
            MessageBox.Show(Me, "Es wurde kein Importpfad ausgewählt!", "Kein Importpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        bnStatusProgressText = "Katalogsimport... - bitte warten"
        bnStatusProgress = enuStatusProgress.UnendlicherBalken

        ' AUSTAUSCHEIGENSCHAFTEN BEIBEHALTEN
        Dim lSQL = "SELECT GrdFelde.* FROM GrdFelde"

        ' LIKE 'AE-%' selects every row whose GrdNummer starts with "AE-".
        lSQL = lSQL & " WHERE GrdFelde.GrdNummer LIKE 'AE-%'"

        _tempGrdFeldeList = clsFunctions.getGrdFelder(lSQL)

        ' Assigning a new worker to the WithEvents field makes VB move the Handles-bound DoWork
        ' and RunWorkerCompleted handlers to this instance.
        backgroundWorkerImport = New BackgroundWorker()
        backgroundWorkerImport.RunWorkerAsync()
    End Sub

    Private Sub backgroundWorkerImport_DoWork(sender As Object, e As DoWorkEventArgs) Handles backgroundWorkerImport.DoWork
        Try
            _katalogswizardManager.ImportDateien(_importPfad)

            ' Reached only if ImportDateien did not throw; the Catch sets the flag back to False,
            ' so a failed import after a successful one shows no success message.
            _importSuccess = True
        Catch ex As Exception
            Invoke(New Action(Sub()
                                  MessageBox.Show(Me, "Fehler beim importieren der Kataloge" & vbNewLine & ex.ToString, "Fehler beim Import!",
                                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                              End Sub))

            _importSuccess = False
        End Try
    End Sub

    Private Sub backgroundWorkerImport_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles backgroundWorkerImport.RunWorkerCompleted
        bnStatusProgress = enuStatusProgress.Ausgeblendet

        System.Windows.Forms.Application.DoEvents()
        If _importSuccess Then
            ImportExportFinished("Import")
        End If
    End Sub

    Private Sub DBeinrichtenTestenMM()
        clsFunctions.doDatenbankenEinrichtenTesten()
    End Sub

    ''' <summary>
    ''' The catalog selector is usable only while its option is checked; but_MinimalStart_Click
    ''' reads it under the same condition.
    ''' </summary>
    Private Sub cb_Minimal_05_CheckedChanged(sender As Object, e As EventArgs) Handles cb_Minimal_05.CheckedChanged
        If cb_Minimal_05.Checked = True Then
            combo_Minimal_Kataloge.Enabled = True
        Else
            combo_Minimal_Kataloge.Enabled = False
        End If
    End Sub

    Private Sub cb_Minimal_05b_CheckedChanged(sender As Object, e As EventArgs) Handles cb_Minimal_05b.CheckedChanged
        If cb_Minimal_05b.Checked = True Then
            combo_Minimal_Katalogeb.Enabled = True
        Else
            combo_Minimal_Katalogeb.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' An Exit Sub on a missing selection keeps the form open and bMinimalAssistentGesartet
    ''' unchanged, though sMinimalAssistentKatalog01 may already be filled.
    ''' </summary>
    Private Sub but_MinimalStart_Click(sender As Object, e As EventArgs) Handles but_MinimalStart.Click
        sMinimalAssistentKatalog01 = ""
        If cb_Minimal_05.Checked = True Then
            If combo_Minimal_Kataloge.SelectedIndex < 0 Then
                MessageBox.Show("Bitte den Katalog (#1) auswählen, der komplett übertragen werden sollte oder Option deaktivieren.", "Auswahl fehlt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            sMinimalAssistentKatalog01 = combo_Minimal_Kataloge.Text
        End If

        sMinimalAssistentKatalog02 = ""
        If cb_Minimal_05b.Checked = True Then
            If combo_Minimal_Katalogeb.SelectedIndex < 0 Then
                MessageBox.Show("Bitte den Katalog (#2) auswählen, der komplett übertragen werden sollte oder Option deaktivieren.", "Auswahl fehlt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            sMinimalAssistentKatalog02 = combo_Minimal_Katalogeb.Text
        End If
        If sMinimalAssistentKatalog01 <> "" And sMinimalAssistentKatalog02 <> "" Then
            ' Duplicates are reduced to one: with both set to the same catalog, 01 keeps it and 02
            ' becomes "".
            If sMinimalAssistentKatalog01 = sMinimalAssistentKatalog02 Then
                MessageBox.Show("Zweimal denselben Katalog zu übertragen - macht das Sinn ? Ihre Eingabe wird korrigiert, danke für Ihr Verständnis.", "Spassvogel ?", MessageBoxButtons.OK, MessageBoxIcon.Information)
                sMinimalAssistentKatalog02 = ""
            End If
        End If

        ' Set before closing so the caller can tell a started assistant from a plain close, which
        ' leaves it False.
        bMinimalAssistentGesartet = True

        System.Windows.Forms.Application.DoEvents()
        Me.Close()

    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub
End Class
