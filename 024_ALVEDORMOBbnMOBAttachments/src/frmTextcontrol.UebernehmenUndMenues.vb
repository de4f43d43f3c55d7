Imports ALVEDOR.MOB.melriTix
Imports TXTextControl

''' <summary>
''' Menus, context menus and the accept/discard buttons of the text editor. Accept writes the text
''' back into the edited attachment, or stores a new document as an attachment of the order.
''' </summary>
Partial Public Class frmTextcontrol

    ''' <summary>
    ''' Writes the attachment into the temp folder and gives the file's path; "" if nothing was
    ''' written.
    ''' </summary>
    Private Function saveAttachmentAndGetPath(ByVal objAttachment As cls_Base64Item) As String
        ' The empty string is what the summary calls "nothing written". Any other result is the
        ' return value of clsFunctions.Base64ToFile for the user's temp folder, passed on
        ' unchecked.
        If objAttachment Is Nothing Then Return ""
        Return clsFunctions.Base64ToFile(objAttachment, IO.Path.GetTempPath())
    End Function

#Region "Übernehmen / Verwerfen"
    ''' <summary>
    ''' Runs on every change. The EndsWith test keeps the title to a single " *" however many edits
    ''' follow. Nothing in this file removes the marker again.
    ''' </summary>
    Private Sub tb_Body_Changed(sender As Object, e As EventArgs) Handles tb_Body.Changed
        ' Geänderte Texte sind an einem * im Titel zu erkennen; übernehmen lässt sich dann speichern.
        If tb_Body.Modified And Not Me.Text.EndsWith(" *") Then Me.Text &= " *"
    End Sub

    ''' <summary>
    ''' Stores the editor's text according to myTxtVerarbeitungsart. The form closes with OK only
    ''' after one of the two storing branches has succeeded. A refused kind, a failed update or an
    ''' exception shows a message and leaves the form open, so the user can try again or discard.
    ''' </summary>
    Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
        Try
            Select Case myTxtVerarbeitungsart
                Case eTxtVerarbeitungsart.Attachment_DOCX, eTxtVerarbeitungsart.Attachment_DOC, eTxtVerarbeitungsart.Attachment_RTF, eTxtVerarbeitungsart.Attachment_TXT
                    ' Die Datei des Anhangs wird neu geschrieben und ihr Inhalt in den Anhang übernommen.
                    Dim sPfad As String = FileHandler1.DocumentFileName
                    ' A document that was not opened from a file has no DocumentFileName. It is
                    ' then written to the temp folder under the attachment's own file name, so the
                    ' extension and format still match the attachment.
                    If sPfad = "" Then sPfad = IO.Path.Combine(IO.Path.GetTempPath(), myAttachment.ItemDateiname)
                    ' FileSave takes the format from the path's extension (".doc" gives MSWord, an
                    ' unknown one gives RTF) and makes this path the document's file. A later
                    ' discard therefore deletes this file.
                    FileHandler1.FileSave(sPfad)
                    Dim myFile As New IO.FileInfo(sPfad)
                    ' The bytes are read back from the file just written. The Using block closes
                    ' the stream before the file is deleted further down, because an open stream
                    ' would block that delete.
                    Using fs As IO.FileStream = myFile.OpenRead
                        myAttachment.ItemBase64 = clsFunctions.FileToBase64(fs)
                    End Using
                    ' Size and date come from the FileInfo made after the save, so they describe
                    ' the freshly written file rather than the one originally stored.
                    myAttachment.ItemGroesse = myFile.Length
                    myAttachment.ItemDateidatum = myFile.LastWriteTime
                    myAttachment.UebertragungsArt = 0
                    ' On failure the method leaves before the delete. The temp file stays in place
                    ' and the form stays open with the text unchanged.
                    If Not clsFunctions.updateAuftragBase64Item(myAttachment.ID, myAttachment, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                        MessageBox.Show("Der Anhang konnte nicht aktualisiert werden.", "Anhang speichern", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    ' The temp file is removed only once the database holds its content.
                    myFile.Delete()
                Case eTxtVerarbeitungsart.New_DOCX, eTxtVerarbeitungsart.New_RTF, eTxtVerarbeitungsart.New_TXT
                    ' New_RTF gives ".rtf" and New_TXT gives ".txt". Every other kind reaching
                    ' this branch (New_DOCX) gives ".docx", which FileSave maps to
                    ' WordprocessingML.
                    Dim sEndung As String = If(myTxtVerarbeitungsart = eTxtVerarbeitungsart.New_RTF, ".rtf", If(myTxtVerarbeitungsart = eTxtVerarbeitungsart.New_TXT, ".txt", ".docx"))
                    ' The name carries day, month, year, hours, minutes and seconds. Two saves
                    ' within the same second therefore produce the same file name.
                    Dim sPfad As String = IO.Path.Combine(IO.Path.GetTempPath(), "Dokument_" & Date.Now.ToString("ddMMyyyyHHmmss") & sEndung)
                    FileHandler1.FileSave(sPfad)
                    Dim myFile As New IO.FileInfo(sPfad)
                    ' The new attachment is built from the written file. It gets a description
                    ' made from the order number, plus the current user's ID and the order's kind.
                    If Not clsFunctions.insertAuftragBase64ItemAddToAttachments(myFile, myAuftrag.ID, "Anhang zu Montageauftrag " & myAuftrag.Montageauftragsnummer, 5, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                        MessageBox.Show("Das Dokument konnte nicht in die Anhänge aufgenommen werden.", "Anhang speichern", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    myFile.Delete()
                ' Attachment_Unknown ends here, as does any other value. Nothing is written and
                ' the form stays open.
                Case Else
                    MessageBox.Show("Dieser Dateityp kann hier nicht gespeichert werden.", "Anhang speichern", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
            End Select
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Errors from saving, reading or deleting the temp file all end up here. A temp file
            ' already written may remain, and the dialog result is left unset.
            MessageBox.Show("Fehler beim Speichern des Dokumentes: " & ex.Message, "Anhang speichern", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub but_Verwerfen_Click(sender As Object, e As EventArgs) Handles but_Verwerfen.Click
        ' The question is asked only for modified text. Button2 is the default, so pressing Enter
        ' answers No and keeps the edits.
        If tb_Body.Modified Then
            If MessageBox.Show("Die Änderungen gehen verloren. Wirklich verwerfen?", "Verwerfen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        End If
        ' Die Datei eines geöffneten Anhangs bleibt nicht im Temp-Ordner liegen.
        If FileHandler1.DocumentFileName <> "" AndAlso Not myAttachment Is Nothing Then
            ' A failing delete is ignored on purpose so that discarding always closes the form.
            Try
                IO.File.Delete(FileHandler1.DocumentFileName)
            Catch
            End Try
        End If
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Datei, Bearbeiten, Einfügen"
    Private Sub mnuFile_Export_Click(sender As Object, e As EventArgs) Handles mnuFile_Export.Click
        ' Unlike FileSave, the export calls Save directly. DocumentFileName and DocumentStreamType
        ' stay unchanged, so a later accept still writes to the document's own file and format.
        FileHandler1.FileExport()
    End Sub

    Private Sub mnuFile_PageSetup_Click(sender As Object, e As EventArgs) Handles mnuFile_PageSetup.Click
        Using dlg As New PageSetupDialog
            dlg.PageSettings = New Drawing.Printing.PageSettings
            ' PageSettings margins are in hundredths of an inch. tb_Body's margins are converted
            ' with CInt, which rounds to the nearest whole number, and copied back only on OK.
            dlg.PageSettings.Margins = New Drawing.Printing.Margins(CInt(tb_Body.PageMargins.Left), CInt(tb_Body.PageMargins.Right), CInt(tb_Body.PageMargins.Top), CInt(tb_Body.PageMargins.Bottom))
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                tb_Body.PageMargins.Left = dlg.PageSettings.Margins.Left
                tb_Body.PageMargins.Right = dlg.PageSettings.Margins.Right
                tb_Body.PageMargins.Top = dlg.PageSettings.Margins.Top
                tb_Body.PageMargins.Bottom = dlg.PageSettings.Margins.Bottom
            End If
        End Using
    End Sub

    Private Sub mnuFile_Print_Click(sender As Object, e As EventArgs) Handles mnuFile_Print.Click
        ' The form's caption is passed along with the print request, including any " *" change
        ' marker.
        tb_Body.Print(Me.Text)
    End Sub

    Private Sub mnuFile_PrintPreview_Click(sender As Object, e As EventArgs) Handles mnuFile_PrintPreview.Click
        tb_Body.PrintPreview(Me.Text)
    End Sub

    Private Sub mnuEdit_Undo_Click(sender As Object, e As EventArgs) Handles mnuEdit_Undo.Click
        tb_Body.Undo()
    End Sub

    Private Sub mnuEdit_Redo_Click(sender As Object, e As EventArgs) Handles mnuEdit_Redo.Click
        tb_Body.Redo()
    End Sub

    ''' <summary>
    ''' One handler serves the Edit menu and the three context menus; the same holds for copy and
    ''' paste below.
    ''' </summary>
    Private Sub Ausschneiden_Click(sender As Object, e As EventArgs) Handles mnuEdit_Cut.Click, ContextMenu_Text_Cut.Click, ContextMenu_Images_Cut.Click, ContextMenu_TextFrames_Cut.Click
        tb_Body.Cut()
    End Sub

    Private Sub Kopieren_Click(sender As Object, e As EventArgs) Handles mnuEdit_Copy.Click, ContextMenu_Text_Copy.Click, ContextMenu_Images_Copy.Click, ContextMenu_TextFrames_Copy.Click
        tb_Body.Copy()
    End Sub

    Private Sub Einfuegen_Click(sender As Object, e As EventArgs) Handles mnuEdit_Paste.Click, ContextMenu_Text_Paste.Click, ContextMenu_Images_Paste.Click, ContextMenu_TextFrames_Paste.Click
        tb_Body.Paste()
    End Sub

    Private Sub mnuEdit_Delete_Click(sender As Object, e As EventArgs) Handles mnuEdit_Delete.Click
        tb_Body.SelectedText = ""
    End Sub

    Private Sub mnuEdit_SelectAll_Click(sender As Object, e As EventArgs) Handles mnuEdit_SelectAll.Click
        tb_Body.SelectAll()
    End Sub

    Private Sub mnuEdit_Find_Click(sender As Object, e As EventArgs) Handles mnuEdit_Find.Click
        tb_Body.Find()
    End Sub

    Private Sub mnuEdit_Replace_Click(sender As Object, e As EventArgs) Handles mnuEdit_Replace.Click
        tb_Body.Replace()
    End Sub

    Private Sub mnuInsert_File_Click(sender As Object, e As EventArgs) Handles mnuInsert_File.Click
        ' The chosen file is loaded into a throwaway TextControl and pasted as RTF over the
        ' selection. PDF is removed from the filter because it is not offered for insertion. The
        ' document's own file and format stay unchanged.
        FileHandler1.FileInsert()
    End Sub
#End Region

#Region "Kontextmenüs"
    ''' <summary>Ausschneiden und Kopieren gibt es nur mit Auswahl, Einfügen nur mit Inhalt in der Zwischenablage.</summary>
    Private Sub KontextMenue_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_Text.Opening, ContextMenu_Images.Opening, ContextMenu_TextFrames.Opening
        ' The same enable states are set on all three context menus, whichever one is opening.
        ' Non-short-circuit Or still runs both clipboard checks.
        Dim bAuswahl As Boolean = tb_Body.SelectionLength > 0
        Dim bZwischenablage As Boolean = Clipboard.ContainsText() Or Clipboard.ContainsImage()
        ContextMenu_Text_Cut.Enabled = bAuswahl : ContextMenu_Images_Cut.Enabled = bAuswahl : ContextMenu_TextFrames_Cut.Enabled = bAuswahl
        ContextMenu_Text_Copy.Enabled = bAuswahl : ContextMenu_Images_Copy.Enabled = bAuswahl : ContextMenu_TextFrames_Copy.Enabled = bAuswahl
        ContextMenu_Text_Paste.Enabled = bZwischenablage : ContextMenu_Images_Paste.Enabled = bZwischenablage : ContextMenu_TextFrames_Paste.Enabled = bZwischenablage
        ' Table properties are enabled only when the selection's RTF marks it as inside a table
        ' (see InTabelle).
        ContextMenu_Text_TableProperties.Enabled = InTabelle()
    End Sub

    Private Sub ContextMenu_Text_Character_Click(sender As Object, e As EventArgs) Handles ContextMenu_Text_Character.Click
        Using dlg As New FontDialog
            dlg.ShowColor = True
            ' A Nothing font keeps the dialog's default font instead of passing Nothing to the
            ' dialog.
            If tb_Body.SelectionFont IsNot Nothing Then dlg.Font = tb_Body.SelectionFont
            dlg.Color = tb_Body.SelectionColor
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                tb_Body.SelectionFont = dlg.Font
                tb_Body.SelectionColor = dlg.Color
            End If
        End Using
    End Sub

    ''' <summary>Absatz, Bild, Textrahmen und Tabelle: Ausrichtung und Einzüge der gewählten Absätze.</summary>
    Private Sub Absatzformat_Click(sender As Object, e As EventArgs) Handles ContextMenu_Text_Paragraph.Click, ContextMenu_Images_FormatImage.Click, ContextMenu_TextFrames_FormatTextFrame.Click, ContextMenu_Text_TableProperties.Click, mnuTable_Properties.Click
        ' The dialog is built in code and shared by five menu items. Each of them edits only the
        ' alignment and indents of the selected paragraphs.
        Using frm As New Form, cbAusrichtung As New ComboBox, numLinks As New NumericUpDown, numRechts As New NumericUpDown, butOK As New Button
            frm.Text = "Absatz" : frm.FormBorderStyle = FormBorderStyle.FixedDialog : frm.ClientSize = New Size(260, 130) : frm.StartPosition = FormStartPosition.CenterParent
            cbAusrichtung.DropDownStyle = ComboBoxStyle.DropDownList
            cbAusrichtung.Items.AddRange(New Object() {"Links", "Zentriert", "Rechts"})
            ' Index 0 means left, 1 centre and 2 right, in both directions. Any other alignment is
            ' shown as left and would be written back as left.
            cbAusrichtung.SelectedIndex = If(tb_Body.SelectionAlignment = HorizontalAlignment.Center, 1, If(tb_Body.SelectionAlignment = HorizontalAlignment.Right, 2, 0))
            ' NumericUpDown's Minimum defaults to 0, and setting a smaller Value throws. Negative
            ' indents are therefore shown as 0.
            numLinks.Maximum = 1000 : numLinks.Value = Math.Max(0, tb_Body.SelectionIndent)
            numRechts.Maximum = 1000 : numRechts.Value = Math.Max(0, tb_Body.SelectionRightIndent)
            cbAusrichtung.SetBounds(110, 10, 140, 21) : numLinks.SetBounds(110, 40, 140, 21) : numRechts.SetBounds(110, 70, 140, 21)
            butOK.Text = "OK" : butOK.DialogResult = DialogResult.OK : butOK.SetBounds(175, 100, 75, 23)
            frm.AcceptButton = butOK
            frm.Controls.AddRange(New Control() {New Label With {.Text = "Ausrichtung", .Left = 10, .Top = 13}, New Label With {.Text = "Einzug links", .Left = 10, .Top = 43}, New Label With {.Text = "Einzug rechts", .Left = 10, .Top = 73}, cbAusrichtung, numLinks, numRechts, butOK})
            If frm.ShowDialog(Me) = DialogResult.OK Then
                tb_Body.SelectionAlignment = If(cbAusrichtung.SelectedIndex = 1, HorizontalAlignment.Center, If(cbAusrichtung.SelectedIndex = 2, HorizontalAlignment.Right, HorizontalAlignment.Left))
                tb_Body.SelectionIndent = CInt(numLinks.Value)
                tb_Body.SelectionRightIndent = CInt(numRechts.Value)
            End If
        End Using
    End Sub

    Private Sub ContextMenu_Text_BulletsAndNumbering_Click(sender As Object, e As EventArgs) Handles ContextMenu_Text_BulletsAndNumbering.Click
        ' Toggles bullets on the selection: the selection gets bullets if it has none, and loses
        ' them if it has them.
        tb_Body.SelectionBullet = Not tb_Body.SelectionBullet
    End Sub
#End Region

#Region "Tabellen"
    Private Function InTabelle() As Boolean
        ' RTF writes the \intbl control word for paragraphs that sit in table cells. Finding it
        ' anywhere in the selected RTF counts as being in a table.
        Return tb_Body.SelectedRtf.Contains("\intbl")
    End Function

    Private Sub ContextMenu_Text_InsertTable_Click(sender As Object, e As EventArgs) Handles ContextMenu_Text_InsertTable.Click
        ' The input may be written as "3x4" or "3X4". Cancel returns "", which splits into one
        ' part and ends the method at the check below. Zero or negative counts also end it.
        Dim sGroesse As String = InputBox("Zeilen x Spalten:", "Tabelle einfügen", "2x2")
        Dim teile() As String = sGroesse.ToLower.Split("x"c)
        Dim iZeilen, iSpalten As Integer
        If teile.Length <> 2 OrElse Not Integer.TryParse(teile(0), iZeilen) OrElse Not Integer.TryParse(teile(1), iSpalten) OrElse iZeilen < 1 OrElse iSpalten < 1 Then Exit Sub
        Dim rtf As New Text.StringBuilder("{\rtf1 ")
        For z As Integer = 1 To iZeilen
            rtf.Append("\trowd\trgaph70")
            For s As Integer = 1 To iSpalten
                ' Cell right edges are in twips and share 9000 twips (6.25 inches) evenly. With 3
                ' columns they fall at 3000, 6000 and 9000; with 7 the integer division gives
                ' 1285, 2571 and so on, ending at 9000.
                rtf.Append("\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx" & (s * 9000 \ iSpalten))
            Next
            For s As Integer = 1 To iSpalten
                rtf.Append("\pard\intbl \cell")
            Next
            rtf.Append("\row ")
        Next
        ' The closing plain paragraph ends the table, so typing can continue below it outside the
        ' table.
        rtf.Append("\pard\par}")
        tb_Body.SelectedRtf = rtf.ToString
    End Sub

    Private Sub AktuelleZeileAuswaehlen(ByVal bGanzeTabelle As Boolean)
        Dim iVon As Integer = tb_Body.GetLineFromCharIndex(tb_Body.SelectionStart)
        Dim iBis As Integer = iVon
        If bGanzeTabelle Then
            While iVon > 0 AndAlso ZeileInTabelle(iVon - 1) : iVon -= 1 : End While
            While iBis < tb_Body.Lines.Length - 1 AndAlso ZeileInTabelle(iBis + 1) : iBis += 1 : End While
        End If
        Dim iStart As Integer = tb_Body.GetFirstCharIndexFromLine(iVon)
        tb_Body.Select(iStart, tb_Body.GetFirstCharIndexFromLine(iBis) + tb_Body.Lines(iBis).Length - iStart)
    End Sub

    Private Function ZeileInTabelle(ByVal iZeile As Integer) As Boolean
        ' InTabelle only looks at the selection, so the line is selected for the test. The
        ' caller's selection is then restored, which keeps the loops in AktuelleZeileAuswaehlen
        ' working from the original caret.
        Dim iAlt As Integer = tb_Body.SelectionStart, iAltLaenge As Integer = tb_Body.SelectionLength
        tb_Body.Select(tb_Body.GetFirstCharIndexFromLine(iZeile), tb_Body.Lines(iZeile).Length)
        Dim b As Boolean = InTabelle()
        tb_Body.Select(iAlt, iAltLaenge)
        Return b
    End Function

    Private Sub mnuTable_Select_Table_Click(sender As Object, e As EventArgs) Handles mnuTable_Select_Table.Click
        If InTabelle() Then AktuelleZeileAuswaehlen(True)
    End Sub

    Private Sub mnuTable_Select_Row_Click(sender As Object, e As EventArgs) Handles mnuTable_Select_Row.Click
        If InTabelle() Then AktuelleZeileAuswaehlen(False)
    End Sub

    ''' <summary>Die Zelle ist der Text zwischen den Zelltrennern (Tabulatoren) um die Einfügemarke.</summary>
    Private Sub mnuTable_Select_Cell_Click(sender As Object, e As EventArgs) Handles mnuTable_Select_Cell.Click
        If Not InTabelle() Then Exit Sub
        Dim iZeile As Integer = tb_Body.GetLineFromCharIndex(tb_Body.SelectionStart)
        Dim iZeilenStart As Integer = tb_Body.GetFirstCharIndexFromLine(iZeile)
        Dim sZeile As String = tb_Body.Lines(iZeile)
        Dim iPos As Integer = tb_Body.SelectionStart - iZeilenStart
        ' The iPos > 0 test keeps LastIndexOf from being given the start index -1. Example: line
        ' "ab<TAB>cd<TAB>ef" with iPos 4 gives iVon 3 and iBis 5, which selects "cd". In the last
        ' cell there is no tab after the caret, so the cell runs to the end of the line.
        Dim iVon As Integer = If(iPos > 0, sZeile.LastIndexOf(vbTab, iPos - 1) + 1, 0)
        Dim iBis As Integer = sZeile.IndexOf(vbTab, iPos)
        If iBis < 0 Then iBis = sZeile.Length
        tb_Body.Select(iZeilenStart + iVon, iBis - iVon)
    End Sub

    ''' <summary>Ein leerer Absatz über bzw. unter der aktuellen Zeile teilt die Tabelle dort.</summary>
    Private Sub TabelleTeilen_Click(sender As Object, e As EventArgs) Handles mnuTable_Split_Above.Click, mnuTable_Split_Below.Click
        If Not InTabelle() Then Exit Sub
        Dim iZeile As Integer = tb_Body.GetLineFromCharIndex(tb_Body.SelectionStart)
        ' Above puts the caret at the start of the current line, below at its end. The empty
        ' paragraph is inserted there in either case.
        If sender Is mnuTable_Split_Above Then
            tb_Body.Select(tb_Body.GetFirstCharIndexFromLine(iZeile), 0)
        Else
            tb_Body.Select(tb_Body.GetFirstCharIndexFromLine(iZeile) + tb_Body.Lines(iZeile).Length, 0)
        End If
        tb_Body.SelectedRtf = "{\rtf1 \pard\par}"
    End Sub

    Private Sub mnuTable_GridLines_Click(sender As Object, e As EventArgs) Handles mnuTable_GridLines.Click
        ' Hilfslinien der Tabellen an/aus (das Textfeld zeichnet Tabellen mit ihren Rahmen).
        mnuTable_GridLines.Checked = Not mnuTable_GridLines.Checked
    End Sub
#End Region

#Region "Kopf- und Fußzeilen"
    Private Sub mnuView_HeadersAndFooters_Click(sender As Object, e As EventArgs) Handles mnuView_HeadersAndFooters.Click
        mnuView_HeadersAndFooters.Checked = Not mnuView_HeadersAndFooters.Checked
        ' The switch is usable only while headers and footers are shown and one of them is active.
        mnuSwitch_HeadersAndFooters.Enabled = mnuView_HeadersAndFooters.Checked And Not m_ActiveHeaderFooter Is Nothing
    End Sub

    Private Sub mnuGeneral_HeadersAndFooters_Click(sender As Object, e As EventArgs) Handles mnuGeneral_HeadersAndFooters.Click
        ' Choosing a kind always starts with its header and enables switching, whether or not the
        ' view item is checked.
        m_ActiveHeaderFooter = New HeaderFooter(HeaderFooterType.Header)
        mnuSwitch_HeadersAndFooters.Enabled = True
    End Sub

    Private Sub mnuFirstPage_HeadersAndFooters_Click(sender As Object, e As EventArgs) Handles mnuFirstPage_HeadersAndFooters.Click
        m_ActiveHeaderFooter = New HeaderFooter(HeaderFooterType.FirstPageHeader)
        mnuSwitch_HeadersAndFooters.Enabled = True
    End Sub

    ''' <summary>Wechselt zwischen Kopf- und Fußzeile derselben Art.</summary>
    Private Sub mnuSwitch_HeadersAndFooters_Click(sender As Object, e As EventArgs) Handles mnuSwitch_HeadersAndFooters.Click
        If m_ActiveHeaderFooter Is Nothing Then Exit Sub
        ' Each switch makes a new object: Header and Footer swap, as do FirstPageHeader and
        ' FirstPageFooter. Any other type leaves the active one as it is.
        Select Case m_ActiveHeaderFooter.Type
            Case HeaderFooterType.Header : m_ActiveHeaderFooter = New HeaderFooter(HeaderFooterType.Footer)
            Case HeaderFooterType.Footer : m_ActiveHeaderFooter = New HeaderFooter(HeaderFooterType.Header)
            Case HeaderFooterType.FirstPageHeader : m_ActiveHeaderFooter = New HeaderFooter(HeaderFooterType.FirstPageFooter)
            Case HeaderFooterType.FirstPageFooter : m_ActiveHeaderFooter = New HeaderFooter(HeaderFooterType.FirstPageHeader)
        End Select
    End Sub

    Private Sub mnuDelete_HeadersAndFooters_Click(sender As Object, e As EventArgs) Handles mnuDelete_HeadersAndFooters.Click
        m_ActiveHeaderFooter = Nothing
        mnuSwitch_HeadersAndFooters.Enabled = False
    End Sub
#End Region

#Region "Ansicht"
    ''' <summary>Seitenlayout bricht die Zeilen auf Seitenbreite (A4 abzüglich Ränder) um, Normal auf Fensterbreite.</summary>
    Private Sub Ansicht_Click(sender As Object, e As EventArgs) Handles mnuView_PageLayout.Click, mnuView_Normal.Click
        ' The two items behave like radio buttons: the clicked one is checked and the other is
        ' cleared.
        mnuView_PageLayout.Checked = sender Is mnuView_PageLayout
        mnuView_Normal.Checked = Not mnuView_PageLayout.Checked
        If mnuView_PageLayout.Checked Then
            Using g As Graphics = tb_Body.CreateGraphics
                ' 827 hundredths of an inch is the A4 width, and the margins are in the same unit.
                ' Example: margins of 100 on each side at 96 dpi give (827 - 200) / 100 * 96 =
                ' 601.92, which CInt rounds to 602 pixels.
                tb_Body.RightMargin = CInt((827 - tb_Body.PageMargins.Left - tb_Body.PageMargins.Right) / 100 * g.DpiX)
            End Using
        Else
            tb_Body.RightMargin = 0
        End If
    End Sub

    Private Sub mnuView_ButtonBar_Click(sender As Object, e As EventArgs) Handles mnuView_ButtonBar.Click
        ButtonBar1.Visible = Not ButtonBar1.Visible
        ' The check mark is read back from the actual visibility, so the menu and the bar cannot
        ' drift apart. The same holds for the two items below.
        mnuView_ButtonBar.Checked = ButtonBar1.Visible
    End Sub

    Private Sub mnuView_StatusBar_Click(sender As Object, e As EventArgs) Handles mnuView_StatusBar.Click
        StatusBar1.Visible = Not StatusBar1.Visible
        mnuView_StatusBar.Checked = StatusBar1.Visible
    End Sub

    Private Sub mnuView_HorizontalRuler_Click(sender As Object, e As EventArgs) Handles mnuView_HorizontalRuler.Click
        RulerBar1.Visible = Not RulerBar1.Visible
        mnuView_HorizontalRuler.Checked = RulerBar1.Visible
    End Sub

    Private Sub mnuView_Zoom_Click(sender As Object, e As EventArgs) Handles mnuView_Zoom.Click
        If Not mnuView_Zoom.HasDropDownItems Then
            Dim iZoom As Integer
            ' Acts only when the item has no fixed zoom steps. Input is clamped, so 500 becomes
            ' 400 and 5 becomes 10. Text that is not a whole number, and Cancel, leave the zoom
            ' unchanged.
            If Integer.TryParse(InputBox("Zoom in Prozent (10 - 400):", "Zoom", tb_Body.ZoomFactor.ToString), iZoom) Then SetzeZoom(Math.Max(10, Math.Min(400, iZoom)))
        End If
    End Sub

    Private Sub Zoom_Click(sender As Object, e As EventArgs) Handles mnuView_Zoom_25.Click, mnuView_Zoom_50.Click, mnuView_Zoom_75.Click, mnuView_Zoom_100.Click, mnuView_Zoom_150.Click, mnuView_Zoom_200.Click, mnuView_Zoom_300.Click
        ' Der Name des Menüpunktes endet auf den Prozentwert, z.B. mnuView_Zoom_150.
        Dim sName As String = CType(sender, ToolStripMenuItem).Name
        ' Everything after the last underscore is parsed, so mnuView_Zoom_150 gives 150.
        SetzeZoom(Integer.Parse(sName.Substring(sName.LastIndexOf("_") + 1)))
    End Sub

    Private Sub SetzeZoom(ByVal iZoom As Integer)
        tb_Body.ZoomFactor = iZoom
        For Each mi As ToolStripMenuItem In New ToolStripMenuItem() {mnuView_Zoom_25, mnuView_Zoom_50, mnuView_Zoom_75, mnuView_Zoom_100, mnuView_Zoom_150, mnuView_Zoom_200, mnuView_Zoom_300}
            ' Only the item whose name ends in the new value is checked. A typed zoom such as 120
            ' leaves every item unchecked.
            mi.Checked = mi.Name.EndsWith("_" & iZoom.ToString)
        Next
    End Sub
#End Region

End Class
