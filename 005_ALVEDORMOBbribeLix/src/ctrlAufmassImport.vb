' Imports measurement lines from a semicolon-separated CSV file into one order's measurement, and
' exports that measurement's existing lines to a CSV file. InitConnector and then InitAufmass must
' run before any button is used: they supply the settings, load the project, and load its
' positions into a lookup by title and position number. They also load the stored explanation
' texts. On import, the file button hands a parser to doCSVVerarbeitung. There the first row is
' checked as a header that maps column indices, and each later row is shown in the grid and
' checked by validateDataRow, which collects pending lines and new explanation texts. The start
' button then saves the pending lines, and saves the explanation list extended by the new texts.
' On export, the folder button checks access to the chosen folder, and the export button builds a
' header and one line per measurement line from the checkbox options and writes them to one file.
Imports System.IO
Imports MathParser
Imports ALVEDOR.MOB.melriTix

Public Class ctrlAufmassImport

    ''' <summary>
    ''' Given by InitConnector; InitAufmass reads the feature switches from it, and every imported
    ''' line takes its creating user from it.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector

    Private oProjekt As cls_Projekt = Nothing
    Private oPositionen As cls_Positionen = Nothing
    ''' <summary>
    ''' Holds only positions without a sub-number, keyed as "Titel.PosNr" with the position number
    ''' upper-cased. Without a title there is no dot, so the key is just the position number.
    ''' </summary>
    Private dicPositionen As Dictionary(Of String, cls_Position) = Nothing
    Private oAufmass As cls_Auftrag = Nothing
    ''' <summary>
    ''' Passed unchanged to every data call that reads or writes measurement lines and order
    ''' positions.
    ''' </summary>
    Private iHistory As Integer = 0
    Private bDA11Konform As Boolean = False

    ''' <summary>
    ''' Explanation texts already stored for the project; the dictionary below holds the same texts
    ''' as keys and is used only for lookups, with every value -1.
    ''' </summary>
    Private lErläuterungen As List(Of cls_ProjektAufmassErläuterung) = Nothing
    Private lErläuterungenDic As Dictionary(Of String, Integer)
    Private lZusatzinfos As List(Of cls_ProjektAufmassZusatzinfo) = Nothing

    ''' <summary>
    ''' Column indices found in the CSV header; -1 means the column is absent.
    ''' </summary>
    Private indAufmassNr As Integer = -1
    Private indBlattNr As Integer = -1
    Private indTitel As Integer = -1
    Private indPosition As Integer = -1
    Private indErläuterung As Integer = -1
    Private indRechenansatz As Integer = -1
    Private indErgebnis As Integer = -1
    Private indZeilentextNr As Integer = -1
    Private indZeilentext As Integer = -1
    Private indZeilenNr As Integer = -1
    ''' <summary>
    ''' Highest index among the recognised header columns; a data row needs at least this many plus
    ''' one fields.
    ''' </summary>
    Private indZZMaximum As Integer = -1
    ''' <summary>
    ''' Highest line number in use for this measurement; each accepted import row takes the next
    ''' number and raises this by one.
    ''' </summary>
    Private iMaxZeile As Integer = 1

    ''' <summary>
    ''' Lines and new explanation texts collected from the file being validated; they are cleared
    ''' whenever a new file is read and are written only by the start button.
    ''' </summary>
    Private lNewAufmasszeilen As List(Of cls_ProjektAufmass) = Nothing
    Private lNewErläuterungen As List(Of cls_ProjektAufmassErläuterung) = Nothing
    Private lNewErläuterungenDic As Dictionary(Of String, Integer)

#Region "Constructor, init and loads"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must be called before InitAufmass, which reads the switches of objSettings.
    ''' </summary>
    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)

        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    ''' <summary>
    ''' Loads everything the import checks need: the project, its positions, and the stored
    ''' explanation texts and additional infos. The wait cursor stays on while this runs.
    ''' </summary>
    Public Sub InitAufmass(objAufmass As cls_Auftrag, iHistoryDaten As Integer)

        Dim sAufmassErlaeuterungen As String
        Dim sZusatzinfos As String

        Dim oSettingsmanager As clsSettingsManager

        oAufmass = objAufmass
        iHistory = iHistoryDaten

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Für Projektaufmass ggf. Minuten ausschalten (also wenn AZ Minuten nicht verwendet werden)
        If objSettings.PROLV_AZt = 0 Then
            cb_CSVExport_PosMinuten.Checked = False
            cb_CSVExport_PosMinuten.Enabled = False
        End If
        If objSettings.PROLV_EPGP = 0 Then
            cb_CSVExport_PosEP.Checked = False
            cb_CSVExport_PosEP.Enabled = False
        End If

        ' Mid is 1-based, so the flag is set when the setting has at least 11 characters and the
        ' 11th is "1".
        If objSettings.AUFMGRD0001 <> "" Then
            If objSettings.AUFMGRD0001.Length >= 11 Then
                If Mid(objSettings.AUFMGRD0001, 11, 1) = "1" Then bDA11Konform = True
            End If
        End If

        oProjekt = getProjekt(objAufmass.VorgangsNr)
        oPositionen = getProjektPositionen(objAufmass.VorgangsNr, -1)
        dicPositionen = New Dictionary(Of String, cls_Position)
        ' Example: title "01" and position "10a" give the key "01.10A", and position "10a" without
        ' a title gives "10A". Dictionary.Add throws on a second position with the same key.
        For Each p As cls_Position In oPositionen.oPositionen
            Dim key As String = p.PosTitel
            If key <> "" Then key &= "."
            key &= p.PosNr.ToUpper
            If p.PosUNr = "" Then dicPositionen.Add(key, p)
        Next

        ' The explanations are stored as one serialized text in a field named "AE-" plus the
        ' project number, and the additional infos in a field named "AZ-" plus the project number.
        sAufmassErlaeuterungen = getGrdFeld("AE-" & oProjekt.ProjNr).GrdInhalt
        sZusatzinfos = getGrdFeld("AZ-" & oProjekt.ProjNr).GrdInhalt

        oSettingsmanager = New clsSettingsManager

        If sAufmassErlaeuterungen = "" Then
            lErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
            lErläuterungenDic = New Dictionary(Of String, Integer)
        Else
            lErläuterungen = oSettingsmanager.DeSerializeAufmassErlaeuterungen(sAufmassErlaeuterungen)
            ' Texts that occur more than once in the stored list are entered only once.
            If lErläuterungenDic Is Nothing Then lErläuterungenDic = New Dictionary(Of String, Integer)
            For Each e As cls_ProjektAufmassErläuterung In lErläuterungen
                If Not lErläuterungenDic.ContainsKey(e.Erlaeuterung) Then lErläuterungenDic.Add(e.Erlaeuterung, -1)
            Next
        End If

        If sZusatzinfos = "" Then
            lZusatzinfos = New List(Of cls_ProjektAufmassZusatzinfo)
        Else
            lZusatzinfos = oSettingsmanager.DeSerializeAufmassZusatzinfos(sZusatzinfos)
        End If

        oSettingsmanager = Nothing

        Me.Cursor = Cursors.Default
        Application.DoEvents()

    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' Shows the chosen file and reads it at once. A file that cannot be opened is reported in the
    ''' status labels and in the details box, where messages from earlier runs are kept.
    ''' </summary>
    Private Sub but_CSVImportFile_Click(sender As System.Object, e As System.EventArgs) Handles but_CSVImportFile.Click

        ofd_CSVImport.FileName = "Import.csv"
        If ofd_CSVImport.ShowDialog = Windows.Forms.DialogResult.OK Then

            tb_CSVImportFile.Text = ofd_CSVImport.FileName
            tb_CSVImportFile.Enabled = True
            Try
                ' The parser splits each line at semicolons and honours quoted fields; it is
                ' disposed after processing, even when processing fails.
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(tb_CSVImportFile.Text)
                    MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(";")
                    doCSVVerarbeitung(MyReader)
                End Using

            Catch ex As Exception
                lbl_CSVImportValidierung01.Text = "Kein Import möglich"
                lbl_CSVImportValidierung01.ForeColor = Color.Red
                lbl_CSVImportValidierung02.Text = "Fehler beim Öffnen der Datei. Siehe Details."
                tb_CSVImportValidierungsdetails.Text &= "Fehler beim Öffnen des TextFiledParser: " & vbNewLine
                tb_CSVImportValidierungsdetails.Text &= ex.Message
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the pending lines to the measurement. Then it appends the new explanation texts to
    ''' the stored list and saves the whole list again under the project's "AE-" field.
    ''' </summary>
    Private Sub but_CSVImportStart_Click(sender As System.Object, e As System.EventArgs) Handles but_CSVImportStart.Click

        Dim oSettingsmanager As clsSettingsManager

        ' With no file processed the click does nothing and shows no message.
        If IsNothing(lNewAufmasszeilen) = False Then
            If lNewAufmasszeilen.Count > 0 Then
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()

                insertAuftragAufmasse(oAufmass.ID, lNewAufmasszeilen, 4, iHistory)

                Me.Cursor = Cursors.Default
                Application.DoEvents()

                If IsNothing(lNewErläuterungen) = False Then
                    If lNewErläuterungen.Count > 0 Then
                        Dim sAufmassErlaeuterungen As String
                        If lErläuterungen Is Nothing Then lErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
                        For Each el As cls_ProjektAufmassErläuterung In lNewErläuterungen
                            lErläuterungen.Add(el)
                        Next

                        oSettingsmanager = New clsSettingsManager
                        sAufmassErlaeuterungen = oSettingsmanager.SerializeAufmassErlaeuterungen(lErläuterungen)

                        setGrdFeld("AE-" & oProjekt.ProjNr, sAufmassErlaeuterungen)

                    End If
                End If

                MessageBox.Show("Es wurden " & lNewAufmasszeilen.Count.ToString & " Aufmasszeilen in dieses Aufmass importiert.", "Import abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Disabled after saving, so the same pending lines cannot be inserted twice from
                ' this button; only a newly validated file enables it again.
                but_CSVImportStart.Enabled = False
            Else
                MessageBox.Show("Keine Aufmasszeilen zu importieren", "Keine Zeilen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts a folder only if its contents can be listed. It warns when the export file already
    ''' exists, because the export overwrites it.
    ''' </summary>
    Private Sub but_CSVExportPath_Click(sender As System.Object, e As System.EventArgs) Handles but_CSVExportPath.Click

        Dim oDirInfo As System.IO.DirectoryInfo

        Dim oFileInfo As FileInfo

        If fbd_CSVExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                oDirInfo = New System.IO.DirectoryInfo(fbd_CSVExport.SelectedPath)
                ' Listing the folder throws when it cannot be accessed. That exception serves as
                ' the check before the path is accepted (GetAccessControl is not supported by Mono).
                oDirInfo.GetFileSystemInfos()
                tb_CSVExportPath.Text = fbd_CSVExport.SelectedPath

                ' This name must match the one built in WriteCSV; the text of PlanStunden is used
                ' with its dots removed, so a value written "3.5" gives "Export_35.csv".
                oFileInfo = New FileInfo(tb_CSVExportPath.Text & "\Export_" & oAufmass.PlanStunden.ToString.Replace(".", "") & ".csv")

                If oFileInfo.Exists Then
                    MessageBox.Show("Im angegebenen Ordner existiert bereits eine Datei mit dem Namen '" & oFileInfo.Name & "'. Bitte beachten Sie dass diese Datei mit einem neuen Export überschrieben wird.", "Datei wird überschrieben", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                oFileInfo = Nothing
                but_CSVExportStart.Enabled = True

            Catch ex As Exception
                MessageBox.Show("Zugriffproblem auf diesen Ordner - bitte anderen Ordner auswählen.", "Kein Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads all lines of this measurement, passing PlanStunden as the measurement number. With no
    ''' lines, the user can cancel or accept a file that has only the header.
    ''' </summary>
    Private Sub but_CSVExportStart_Click(sender As System.Object, e As System.EventArgs) Handles but_CSVExportStart.Click
        Dim sHeaderLine As String
        Dim lZeilen As List(Of cls_ProjektAufmass) = getAuftragAufmassZeilen(oAufmass.ID, CInt(oAufmass.PlanStunden), -1, -1, 4, iHistory, "")
        Dim lSZeilen As List(Of String)

        If lZeilen Is Nothing OrElse lZeilen.Count = 0 Then
            If MessageBox.Show("Achtung: dieses Aufmass hat noch keine Zeile - es wird daher eine CSV nur mit Überschriften erzeugt.", "Keine Aufmasszeilen", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If

        ' get headerline for CSV and then all lines, then write to file
        sHeaderLine = getCSVHeaderLineForExport()
        lSZeilen = getCSVLinesForExport(lZeilen)
        WriteCSV(sHeaderLine, lSZeilen)
    End Sub

    ''' <summary>
    ''' Reads the file row by row. Row counter i is 0 only for the header; after a good header it
    ''' becomes 1, and the header row itself is also passed to gridAddRow. Every later row is shown
    ''' and validated, so the details box collects the errors of all rows, not just the first.
    ''' </summary>
    Private Sub doCSVVerarbeitung(ByRef myReader As Microsoft.VisualBasic.FileIO.TextFieldParser)

        Dim currentRow As String()
        Dim i As Integer
        Dim bRowValidator As Boolean

        grid_Zeilen.Redraw = False
        ClearGrid(grid_Zeilen)
        ' only the lines of this file are pending
        lNewAufmasszeilen = Nothing : lNewErläuterungen = Nothing : lNewErläuterungenDic = Nothing

        i = 0
        bRowValidator = True

        ' Existing lines are counted on sheet 1 and sub-sheet 0, the same sheet and sub-sheet that
        ' validateDataRow gives to new lines, so imported numbers continue after them.
        iMaxZeile = getAuftragAufmassMAXZeilenNr(oAufmass.ID, CInt(oAufmass.PlanStunden), 1, 0, 4, iHistory)

        While Not myReader.EndOfData
            Try
                ' ReadFields throws for a line the parser cannot split; the catch below stops
                ' reading at that line.
                currentRow = myReader.ReadFields()
                If i = 0 Then
                    ' A bad header ends the loop before anything is added to the grid rows or the
                    ' pending lines.
                    If Not validateFirstRow(currentRow) Then
                        lbl_CSVImportValidierung01.Text = "Kein Import möglich"
                        lbl_CSVImportValidierung01.ForeColor = Color.Red
                        lbl_CSVImportValidierung02.Text = "Fehler bei der Validierung ZEILE 1 (Spaltendefinitionen). Siehe Details."
                        Exit While
                    Else
                        i += 1
                    End If
                End If
                gridAddRow(currentRow, i, bRowValidator)
                ' bRowValidator is only ever set to False, so after one failed row the labels stay
                ' red for the rest of the file, while valid rows are still collected.
                If Not bRowValidator Then
                    lbl_CSVImportValidierung01.Text = "Kein Import möglich"
                    lbl_CSVImportValidierung01.ForeColor = Color.Red
                    lbl_CSVImportValidierung02.Text = "Fehler (mind. 1) beim Validieren der Datenzeilen. Siehe Details."
                    but_CSVImportStart.Enabled = False
                    ' the header row's success branch disabled it: a corrected file can be chosen
                    but_CSVImportFile.Enabled = True
                Else
                    lbl_CSVImportValidierung01.Text = "Validierung erfolgreich - Import kann gestartet werden"
                    lbl_CSVImportValidierung01.ForeColor = Color.Green
                    lbl_CSVImportValidierung02.Text = "-"
                    but_CSVImportFile.Enabled = False
                    but_CSVImportStart.Enabled = True
                End If

            Catch ex As Exception
                lbl_CSVImportValidierung01.Text = "Kein Import möglich"
                lbl_CSVImportValidierung01.ForeColor = Color.Red
                lbl_CSVImportValidierung02.Text = "Fehler beim Verarbeiten der Datei. Siehe Details."
                tb_CSVImportValidierungsdetails.Text &= "Fehler bei Verarbeitung der Dateiinhalte: " & vbNewLine
                tb_CSVImportValidierungsdetails.Text &= ex.Message
                but_CSVImportStart.Enabled = False
                but_CSVImportFile.Enabled = True
                Exit While
            End Try
        End While

        grid_Zeilen.AutoSizeCols()
        grid_Zeilen.Redraw = True

    End Sub


#Region "CSV Export"


    ''' <summary>
    ''' Overwrites the file named from the export folder and PlanStunden. On any error it shows the
    ''' message and leaves the export button enabled, so the export can be retried.
    ''' </summary>
    Private Sub WriteCSV(ByRef sHeaderLine As String, ByRef sZeilen As List(Of String))
        Dim SW As StreamWriter
        Dim fileName As String = tb_CSVExportPath.Text & "\Export_" & oAufmass.PlanStunden.ToString.Replace(".", "") & ".csv"

        Try
            ' The second argument False means overwrite rather than append.
            SW = My.Computer.FileSystem.OpenTextFileWriter(fileName, False)
            SW.WriteLine(sHeaderLine)
            For Each sZeile As String In sZeilen
                SW.WriteLine(sZeile)
            Next
            SW.Close()
            SW.Dispose()

            MessageBox.Show("Export Datei erfolgreich erzeugt.", "Datei erzeugt", MessageBoxButtons.OK, MessageBoxIcon.Information)
            but_CSVExportStart.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Fehler beim Erzeugen der Datei: " & vbNewLine & vbNewLine & ex.Message, "Schreibvorgang nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The fixed columns use names that validateFirstRow recognises, so an exported file can be
    ''' read back in; AufmassNr, Blatt and MMID are ignored on import. The optional columns must
    ''' keep the same order as in getCSVLinesForExport.
    ''' </summary>
    Private Function getCSVHeaderLineForExport() As String
        Dim sHeaderLine As String
        Dim bKurztext, bAng, bEP, bMinuten As Boolean

        sHeaderLine = "AufmassNr;Blatt;Titel;Position;Erlaeuterung;Rechenansatz;AufmassMenge;ZeilenNr;ZeilentextNr;Zeilentext;MMID"

        bKurztext = cb_CSVExport_PosKurztext.Checked
        bAng = cb_CSVExport_PosAngMenge.Checked
        bEP = cb_CSVExport_PosEP.Checked
        bMinuten = cb_CSVExport_PosMinuten.Checked

        If bKurztext Then sHeaderLine &= ";Kurztext1;Kurztext2"
        If bAng Then sHeaderLine &= ";AngebotMenge"
        If bEP Then sHeaderLine &= ";EP"
        If bMinuten Then sHeaderLine &= ";AZMinuten"

        getCSVHeaderLineForExport = sHeaderLine
    End Function

    ''' <summary>
    ''' Builds one semicolon-separated line per measurement line, in the column order of the header.
    ''' Semicolons inside free text become commas, and inside the formula and the line text number
    ''' they become "i", so no field splits.
    ''' </summary>
    Private Function getCSVLinesForExport(ByRef myAufmasszeilen As List(Of cls_ProjektAufmass)) As List(Of String)

        Dim oRetval As New List(Of String)
        Dim bKurztext, bAng, bEP, bMinuten As Boolean

        Dim sKeyString As String

        Dim iCounter As Integer

        bKurztext = cb_CSVExport_PosKurztext.Checked
        bAng = cb_CSVExport_PosAngMenge.Checked
        bEP = cb_CSVExport_PosEP.Checked
        bMinuten = cb_CSVExport_PosMinuten.Checked

        If myAufmasszeilen Is Nothing OrElse myAufmasszeilen.Count = 0 Then
            Return oRetval
        End If

        iCounter = 1
        For Each oAMZ As cls_ProjektAufmass In myAufmasszeilen
            sKeyString = ""

            sKeyString &= oAMZ.Nummer.ToString
            sKeyString &= ";" & oAMZ.Blatt.ToString
            sKeyString &= ";" & oAMZ.Titel
            sKeyString &= ";" & oAMZ.Position
            sKeyString &= ";" & oAMZ.Erlaeuterung.Replace(";", ",")
            ' The file has no multiplier column: where the result is formula x multiplier, the
            ' multiplier goes into the formula, so that formula and result still agree on import
            ' ("Wand: 4*3" x 2 = 24 -> "Wand:(4*3)*2").
            Dim sAnsatz As String = oAMZ.RechenAnsatz.Replace(";", "i")
            If oAMZ.Menge <> 1 AndAlso sAnsatz.Trim <> "" Then
                ' IndexOf returns -1 without a colon, so the whole formula is used. Example: "4*3"
                ' with multiplier 2 and result 24 becomes "(4*3)*2". When the parsed result times
                ' the multiplier misses the stored result, the formula is written unchanged.
                Dim iNachLabel As Integer = sAnsatz.IndexOf(":") + 1
                Try
                    If Math.Abs(New FormulaParser().Parse(sAnsatz.Substring(iNachLabel).Replace(",", "."), 1.0) * oAMZ.Menge - oAMZ.Ergebnis) < 0.000001 Then
                        sAnsatz = sAnsatz.Substring(0, iNachLabel) & "(" & sAnsatz.Substring(iNachLabel).Trim & ")*" & oAMZ.Menge.ToString
                    End If
                Catch ex As Exception
                    ' a formula the parser can't read is written as it is
                End Try
            End If
            sKeyString &= ";" & sAnsatz
            sKeyString &= ";" & oAMZ.Ergebnis.ToString
            sKeyString &= ";" & oAMZ.Zeile
            sKeyString &= ";" & oAMZ.TextNr.Replace(";", "i")
            sKeyString &= ";" & oAMZ.Text.Replace(";", ",")
            sKeyString &= ";" & oAMZ.ID.ToString

            Dim sKurztext As String = "*" & oAMZ.PosKey
            Dim sPosKurztext1 As String = ""
            Dim sPosKurztext2 As String = ""

            Dim dblAngMenge As Decimal = 0
            Dim dblAZ As Decimal = 0
            Dim dblEP As Decimal = 0

            ' Kurztext im Sinne Kurztext1 + vbNewLine + Kurztext2
            ' Kurztext1 alleine
            ' Kurztext2 alleine

            If oAMZ.PosKey.StartsWith(oAufmass.VorgangsNr) Then
                Dim oPos As cls_Position = Me.oPositionen.getPositionByKey(oAMZ.PosKey)
                If IsNothing(oPos) = False Then
                    sKurztext = oPos.PosText1 & vbNewLine & oPos.PosText2
                    sPosKurztext1 = oPos.PosText1.Replace(";", ",")
                    sPosKurztext2 = oPos.PosText2.Replace(";", ",")
                    dblAngMenge = oPos.PosMenge

                    ' Minutes and a missing unit are taken as they are, hours are multiplied by 60
                    ' (1.5 gives 90), and "ARB" gives 0. Any other unit leaves 0. "MIN" is tested
                    ' first, so a unit that contains both "MIN" and "STU" counts as minutes.
                    If oPos.PosAZtEH.ToUpper.Contains("MIN") Then
                        dblAZ = oPos.PosAZt
                    ElseIf oPos.PosAZtEH = "" Then
                        dblAZ = oPos.PosAZt
                    ElseIf oPos.PosAZtEH.ToUpper.Contains("STU") Then
                        dblAZ = oPos.PosAZt * 60
                    ElseIf oPos.PosAZtEH.ToUpper.Contains("ARB") Then
                        dblAZ = 0
                    End If
                    dblEP = oPos.PosEP
                End If

            ElseIf oAMZ.PosKey.StartsWith(oAufmass.Montageauftragsnummer) Then
                Dim oPos As cls_Position = getAuftragPosition(oAMZ.PosKey, 4, iHistory)
                If IsNothing(oPos) = False Then
                    sKurztext = oPos.PosText1 & vbNewLine & oPos.PosText2
                    sPosKurztext1 = oPos.PosText1.Replace(";", ",")
                    sPosKurztext2 = oPos.PosText2.Replace(";", ",")
                    dblAngMenge = 0
                    'dblAZ ist bei Regie nicht bekannt
                    dblEP = oPos.PosEP
                End If
            Else
                'nicht unterstützter PosKey (also weder Kopf noch Regie) - einfach Leerzeichen und 0
            End If
            ' The correction factor scales the minutes. With factor 1.2, 90 minutes are written as
            ' 108.
            If objSettings.PROLV_AZTKorrektur <> 1 Then dblAZ = dblAZ * objSettings.PROLV_AZTKorrektur

            If bKurztext Then sKeyString &= ";" & sPosKurztext1.Replace(";", ",") & ";" & sPosKurztext2.Replace(";", ",")
            If bAng Then sKeyString &= ";" & dblAngMenge.ToString
            If bEP Then sKeyString &= ";" & dblEP.ToString
            If bMinuten Then sKeyString &= ";" & dblAZ.ToString

            iCounter += 1
            oRetval.Add(sKeyString)
        Next

        getCSVLinesForExport = oRetval
    End Function

#End Region

#Region "CSV Import"

    ''' <summary>
    ''' Shows one parsed row in the grid and, from the first data row on, validates it. A null row
    ''' is skipped and does not advance the counter.
    ''' </summary>
    Private Sub gridAddRow(ByVal currentRow As String(), ByRef i As Integer, ByRef bRowValidator As Boolean)

        If currentRow Is Nothing Then
            Exit Sub
        End If

        ' The grid is widened when a row has more fields than the grid has columns.
        If currentRow.Length > grid_Zeilen.Cols.Count Then
            grid_Zeilen.Cols.Add(currentRow.Length - (grid_Zeilen.Cols.Count - 1))
        End If

        Dim row As C1.Win.C1FlexGrid.Row = grid_Zeilen.Rows.Add()
        row.StyleNew.ForeColor = Color.Black

        Dim str As String
        Dim indx As Integer = 0
        ' Field n of the row goes to column n of grid row i.
        For Each str In currentRow
            grid_Zeilen.SetData(i, indx, str, False)
            indx += 1
        Next

        ' i = 1 is the file's header row. Together with the label row added by validateFirstRow it
        ' forms two fixed rows, so data starts at grid row 2.
        If i = 1 Then grid_Zeilen.Rows.Fixed = 2

        If i >= 2 Then
            ' Validate Datenzeile hier
            If Not validateDataRow(currentRow, i) Then
                ' Fehler, also nicht überschreiben
                bRowValidator = False
            End If
        End If
        ' i is passed by reference, so this advances the caller's counter; this is how the first
        ' data row gets i = 2.
        i += 1
    End Sub

    ''' <summary>
    ''' Maps header names to column indices, ignoring spaces and case, so " Aufmass Menge" is found
    ''' as the result column. Unknown names are skipped, and when a name appears twice the later
    ''' column wins.
    ''' </summary>
    Private Function validateFirstRow(ByRef currentRow() As String) As Boolean
        Dim myString As String
        Dim bRetval = False
        Dim curInd As Integer
        Dim row As C1.Win.C1FlexGrid.Row

        ' each header names its own columns: none of an earlier file's may remain
        indTitel = -1 : indPosition = -1 : indErläuterung = -1 : indRechenansatz = -1 : indErgebnis = -1 : indZeilentextNr = -1 : indZeilentext = -1 : indZeilenNr = -1 : indZZMaximum = -1
        ' Indices are reset first, so a header that lacks a column cannot keep the index from a
        ' previously read file.
        If currentRow IsNot Nothing Then
            curInd = 0
            For Each myString In currentRow
                If myString.Replace(" ", "") <> "" Then
                    Select Case myString.Replace(" ", "").ToUpper
                        Case "TITEL"
                            indTitel = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd
                        Case "POS", "POSNR", "POSITION"
                            indPosition = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd
                        Case "ERLÄUTERUNG", "ERLAEUTERUNG"
                            indErläuterung = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd
                        Case "RECHENANSATZ"
                            indRechenansatz = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd
                        Case "ERGEBNIS", "MENGE", "AUFMASSMENGE"
                            indErgebnis = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd
                        Case "ZEILENTEXTNR"
                            indZeilentextNr = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd

                        Case "ZEILENTEXT"
                            indZeilentext = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd

                        Case "ZEILENNR", "ZEILENNUMMER"
                            indZeilenNr = curInd
                            If curInd > indZZMaximum Then indZZMaximum = curInd

                    End Select
                End If

                curInd += 1
            Next
        End If

        ' The required columns are Position, Erläuterung, Rechenansatz and the result. Each check
        ' runs only while the previous ones passed, so only the first missing column is reported.
        bRetval = True

        If bRetval And indPosition = -1 Then
            tb_CSVImportValidierungsdetails.Text &= "Es wurde keine Spalte für die Positionsnummer gefunden. Ein Import ist ohne Positionszuordnung nicht möglich. Die Spalte sollte mit 'Position' beschriftet sein."
            bRetval = False
        End If
        If bRetval And indErläuterung = -1 Then
            tb_CSVImportValidierungsdetails.Text &= "Es wurde keine Spalte für die Erläuterung gefunden. Ein Import ist ohne Erläuterung nicht möglich, allerdings darf die Spalte in den Datenzeilen dann schon auch leer sein. Die Spalte sollte mit 'Erlaeuterung' beschriftet sein."
            bRetval = False
        End If
        If bRetval And indRechenansatz = -1 Then
            tb_CSVImportValidierungsdetails.Text &= "Es wurde keine Spalte für den Rechenansatz gefunden. Ein Import ist ohne Rechenansatz nicht möglich. Die Spalte sollte mit 'Rechenansatz' beschriftet sein."
            bRetval = False
        End If
        If bRetval And indErgebnis = -1 Then
            tb_CSVImportValidierungsdetails.Text &= "Es wurde keine Spalte für die Aufmassmenge/Ergebnis gefunden. Ein Import ist ohne Aufmassmenge nicht möglich. Die Spalte sollte mit 'Aufmassmenge' beschriftet sein. Ist die Spalte dann in einer Datenzeile leer wird sie wenn möglich aus dem Rechenansatz errechnet. Die Spalte selbst muss aber existieren."
            bRetval = False
        End If


        ' On success, a label row is written above the recognised columns and marked as fixed.
        If bRetval Then

            If currentRow.Length > grid_Zeilen.Cols.Count Then
                grid_Zeilen.Cols.Add(currentRow.Length - (grid_Zeilen.Cols.Count))
            End If

            row = grid_Zeilen.Rows.Add()
            If indAufmassNr > -1 Then grid_Zeilen.SetData(0, indAufmassNr, "AufmassNr", False)
            If indBlattNr > -1 Then grid_Zeilen.SetData(0, indBlattNr, "BlattNr", False)
            If indTitel > -1 Then grid_Zeilen.SetData(0, indTitel, "Titel", False)
            If indTitel > -1 Then grid_Zeilen.SetData(0, indTitel, "Titel", False)
            If indPosition > -1 Then grid_Zeilen.SetData(0, indPosition, "Positionsnr.", False)
            If indErläuterung > -1 Then grid_Zeilen.SetData(0, indErläuterung, "Erläuterung", False)
            If indRechenansatz > -1 Then grid_Zeilen.SetData(0, indRechenansatz, "Rechenansatz", False)
            If indErgebnis > -1 Then grid_Zeilen.SetData(0, indErgebnis, "Ergebnis", False)
            If indZeilentextNr > -1 Then grid_Zeilen.SetData(0, indZeilentextNr, "Zeilentextnr.", False)
            If indZeilentext > -1 Then grid_Zeilen.SetData(0, indZeilentext, "Zeilentext", False)
            If indZeilenNr > -1 Then grid_Zeilen.SetData(0, indZeilenNr, "Zeilennr.", False)

            grid_Zeilen.Rows.Fixed = 1
        End If

        Return bRetval
    End Function

    ''' <summary>
    ''' Runs the checks in a fixed order. Each check runs only while all earlier ones passed, so a
    ''' row gets at most one message and a red background. Messages number the data rows from 1,
    ''' which is the grid row minus one. A row that passes everything becomes a pending measurement
    ''' line.
    ''' </summary>
    Private Function validateDataRow(ByRef currentRow() As String, ByVal iGridRow As Integer) As Boolean

        Dim oPos As cls_Position
        Dim dblErgebnis As Decimal
        Dim sRanPrüfung As String
        Dim sErlNeu As String
        Dim sKey As String

        Dim bRetval As Boolean = True

        If currentRow IsNot Nothing Then

            ' Rows shorter than the rightmost recognised column are rejected before any index is
            ' read, so later indexing cannot go out of range.
            If currentRow.Length < indZZMaximum + 1 Then
                tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Zeile fehlen nötige Spalen" & vbNewLine
                grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                bRetval = False
            End If


            oPos = Nothing
            If bRetval Then

                ' Builds the same key as the dictionary: "01" in the title column and "10a" in the
                ' position column give "01.10A" after upper-casing. An empty title cell gives just
                ' "10A".
                sKey = ""
                If indTitel > -1 Then sKey = currentRow(indTitel)
                If sKey <> "" Then sKey &= "."
                sKey &= currentRow(indPosition)

                If sKey.Replace(" ", "") = "" Then
                    tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Zeile fehlt Titel.PositionsNummer" & vbNewLine
                    grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                    bRetval = False
                Else
                    If Not dicPositionen.ContainsKey(sKey.ToUpper) Then
                        tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Die angegebene Position existiert nicht im LV." & vbNewLine
                        grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                        bRetval = False
                    Else
                        oPos = dicPositionen.Item(sKey.ToUpper)
                    End If
                End If

            End If

            ' Prüfung hier: muss eine P- Position sein und UNR === ""
            If bRetval Then
                ' Only positions of type "P" can be measured. The dictionary already holds only
                ' positions without a sub-number, so the type is what this check decides in
                ' practice.
                If oPos.PosSaKZ = "P" And oPos.PosUNr = "" Then
                Else
                    tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Die angegebene Position ist nicht aufmessbar, bitte prüfen Sie den Positionstyp." & vbNewLine
                    grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                    bRetval = False
                End If
            End If

            ' Prüfungen zum Ergebnis, das auf jeden Fall existieren muss
            dblErgebnis = 0
            If bRetval Then
                ' Decimal.TryParse uses the current culture, so whether "12,5" or "12.5" is read
                ' as twelve and a half depends on the system settings. An empty cell fails here.
                If Not Decimal.TryParse(currentRow(indErgebnis), dblErgebnis) Then
                    tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Die angegebene Aufmassmenge/Ergebnis kann nicht als Dezimalzahl interpretiert werden" & vbNewLine
                    grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                    bRetval = False
                End If
            End If

            ' Jetzt die Prüfung zum Rechenansatz, der existieren kann (oder auch nicht)
            sRanPrüfung = ""
            If bRetval Then
                ' An empty formula is replaced by the result text. Otherwise the formula must
                ' compute to exactly the given result: "Wand: 2*3,5" with result 7 passes, but
                ' with result 7,01 it fails. valRechenansatz rewrites the formula by reference, so
                ' the stored text has commas for its dots.
                If indRechenansatz > -1 Then
                    sRanPrüfung = currentRow(indRechenansatz)
                    If sRanPrüfung.Replace(" ", "") = "" Then
                        sRanPrüfung = dblErgebnis.ToString
                    Else
                        Dim prePrüfungRan As Decimal = 0
                        Dim errMessage As String = ""
                        If Not valRechenansatz(sRanPrüfung, prePrüfungRan, errMessage) Then
                            tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Validierung Rechenansatz Fehlermeldung: " & errMessage & vbNewLine
                            grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                            bRetval = False
                        Else
                            If prePrüfungRan <> dblErgebnis Then
                                tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Die angegebene Aufmassmenge/Ergebnis und das Ergebnis des angegebenen Rechenansatzes stimmen nicht überein." & vbNewLine
                                grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                                bRetval = False
                            End If
                        End If
                    End If
                Else
                    sRanPrüfung = dblErgebnis.ToString
                End If
            End If

            ' jetzt Erläuterung anschauen, die kann leer sein
            sErlNeu = ""
            ' A text longer than 50 characters is rejected. A text found neither in the stored nor
            ' in the pending explanations is added to the pending list once, so the same new text
            ' on several rows creates one entry.
            If bRetval Then
                If indErläuterung > -1 Then
                    If currentRow(indErläuterung).Replace(" ", "") <> "" Then
                        sErlNeu = currentRow(indErläuterung)
                        If sErlNeu.Length > 50 Then
                            tb_CSVImportValidierungsdetails.Text &= "(" & (iGridRow - 1).ToString & ") Die angegebene Erläuterung ist länger als 50 Zeichen - bitte kürzen" & vbNewLine
                            grid_Zeilen.Rows(iGridRow).StyleNew.BackColor = Color.Red
                            bRetval = False
                        Else
                            ' Erläuterung, die neu ist, muss entsprechend dem Prozess ergänzt werden
                            If lErläuterungenDic Is Nothing OrElse Not lErläuterungenDic.ContainsKey(sErlNeu) Then
                                If lNewErläuterungenDic Is Nothing OrElse Not lNewErläuterungenDic.ContainsKey(sErlNeu) Then
                                    ' neue Erläuterung anlegen und global speichern
                                    Dim oAuE As New cls_ProjektAufmassErläuterung
                                    oAuE.AufmassNrSpezifisch = False
                                    oAuE.Erlaeuterung = sErlNeu


                                    If lNewErläuterungenDic Is Nothing Then lNewErläuterungenDic = New Dictionary(Of String, Integer)
                                    If lNewErläuterungen Is Nothing Then lNewErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
                                    lNewErläuterungenDic.Add(sErlNeu, -1)
                                    lNewErläuterungen.Add(oAuE)
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            'Zeile importieren - die Punkte wurden schon vorher geprüft
            If bRetval Then
                ' The line number continues after the highest one in use: with 12 existing lines,
                ' the first imported row gets 13 and the next gets 14. Each line has multiplier 1,
                ' sheet 1, and a sum equal to the result times the position's price.
                Dim oAMZ As New cls_ProjektAufmass
                oAMZ.ZeileInt = iMaxZeile + 1
                oAMZ.Zeile = oAMZ.ZeileInt.ToString

                oAMZ.fk_MontAuftragID = oAufmass.ID
                oAMZ.AufmassKey = getAuftragAufmassKey(oAufmass.VorgangsNr, CInt(oAufmass.PlanStunden), 1, 0, oAMZ.ZeileInt)
                oAMZ.ProjektNr = oAufmass.VorgangsNr
                oAMZ.Nummer = CInt(oAufmass.PlanStunden)
                oAMZ.Blatt = 1
                oAMZ.ZwBlatt = 0
                oAMZ.Formel = ""
                oAMZ.Menge = 1
                oAMZ.RechenAnsatz = sRanPrüfung
                oAMZ.Ergebnis = dblErgebnis
                oAMZ.ErstDatum = Date.Now
                oAMZ.BearbeiterErst = objSettings.ALVEDORUserID
                oAMZ.Summe = oAMZ.Ergebnis * oPos.PosEP
                oAMZ.PosKey = oPos.PosKey
                oAMZ.HeaderMK = "A"
                If oPos.PosTitel <> "" Then oAMZ.PosAnzeige = oPos.PosTitel & "."
                oAMZ.PosAnzeige &= oPos.PosNr

                oAMZ.Titel = oPos.PosTitel
                oAMZ.Position = oPos.PosNr
                oAMZ.UPosition = oPos.PosUNr
                oAMZ.Erlaeuterung = sErlNeu
                If indZeilentextNr > -1 Then oAMZ.TextNr = currentRow(indZeilentextNr)
                If indZeilentext > -1 Then oAMZ.Text = currentRow(indZeilentext)

                If lNewAufmasszeilen Is Nothing Then lNewAufmasszeilen = New List(Of cls_ProjektAufmass)
                lNewAufmasszeilen.Add(oAMZ)
                iMaxZeile += 1
            End If

        End If

        Return bRetval
    End Function

    ''' <summary>
    ''' Computes the quantity of a formula. Dots and commas both count as decimal points, and any
    ''' text up to the first colon is a label that is dropped. A leading "./." negates the rest:
    ''' "./. 2*3" becomes "-( 2*3 )", which gives -6. Any exception, including an overflow in CDec,
    ''' returns False with its message.
    ''' </summary>
    Private Function valRechenansatz(ByRef sRechenansatz As String, ByRef dMenge As Decimal, ByRef sMessage As String) As Boolean

        Dim dblNachVorKmNT = 1
        Dim retvalNeu As Boolean = True

        Try
            If sRechenansatz <> "" Then
                ' The rewritten formula is handed back to the caller through the ByRef parameter.
                sRechenansatz = ReplaceDotsInRechenansatz(sRechenansatz)
                Dim parser As FormulaParser = New FormulaParser()
                Dim neu As String
                neu = sRechenansatz.Replace(",", ".")
                If neu.Contains(":") Then neu = neu.Remove(0, neu.IndexOf(":") + 1)
                neu = neu.TrimStart(" "c)
                If neu.StartsWith("./.") Then
                    neu = neu.Remove(neu.IndexOf("./."), 3)
                    neu = "-( " & neu & " )"
                End If

                ' A parse result whose text contains an "n" is reported as division by zero.
                If parser.Parse(neu, 1.0).ToString.ToLower.Contains("n") Then
                    Throw New Exception("Division durch 0")
                End If
                dMenge = CDec(parser.Parse(neu, 1.0) * dblNachVorKmNT)

            Else
                ' An empty formula counts as quantity 0 and passes.
                dMenge = 0
            End If

            retvalNeu = True

        Catch ex As Exception

            retvalNeu = False
            sMessage = ex.Message

        End Try

        Return retvalNeu

    End Function

    ''' <summary>
    ''' Turns decimal dots into commas without breaking the "./." minus marker, which is first
    ''' swapped for "@/@" and restored afterwards. "./. 1.5*2" becomes "./. 1,5*2".
    ''' </summary>
    Private Function ReplaceDotsInRechenansatz(rechenansatz As String) As String
        rechenansatz = rechenansatz.Replace("./.", "@/@")
        rechenansatz = rechenansatz.Replace(".", ",")
        rechenansatz = rechenansatz.Replace("@/@", "./.")
        Return rechenansatz
    End Function


#End Region

#End Region
End Class
