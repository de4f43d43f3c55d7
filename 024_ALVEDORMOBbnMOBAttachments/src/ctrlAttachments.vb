' Shows the attachments of one assembly order in a list view and lets the user add, delete,
' rename, save to disk, open and create them, with all storage going through
' bnMOBBasis.clsFunctions. Init must run first because it stores the order, settings, connector
' and history flag that every handler reads, and it fills the list. Each row carries the
' attachment ID and Art in sub-items 6 and 7, and the delete, save, open, detail and rename
' handlers read these back to fetch the full item. Selecting a row fills the name and description
' fields under a guard flag, so only user edits enable the save button. Most actions that change
' stored data end by rebuilding the list. With the history flag at 1, adding files, pictures or
' checklists and deleting are refused.
Option Explicit On

Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' User control bound to one order through Init. Its handlers share the fields below and the single
''' File_Select dialog, whose InitialDirectory carries over from one use to the next.
''' </summary>
Public Class ctrlAttachments
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    ''' <summary>
    ''' Order whose ID, Montageauftragsnummer and MontageauftragsART are passed to every data call
    ''' and used in the descriptions of new attachments.
    ''' </summary>
    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' 1 marks historic data. The add, picture, checklist and delete actions refuse to work then,
    ''' and the value is passed on to every data call. Any other value is treated as editable.
    ''' </summary>
    Private iHistoryDaten As Integer = 0
    ''' <summary>
    ''' Guard flag that stays True while code fills or clears the detail fields, so the TextChanged
    ''' handlers do not take those changes as user edits and do not enable but_Speichern.
    ''' </summary>
    Private bDateidetailsWerdenAktualisiert As Boolean = False
    ''' <summary>
    ''' Last folder chosen in the save dialog. It becomes the start folder for both the save dialog
    ''' and the add-file dialog, and it is kept only for the lifetime of this control.
    ''' </summary>
    Private lastSpeichernInPfad As String = ""


    ''' <summary>
    ''' Call this before any handler runs, since every handler reads these fields. The parameter
    ''' iHistoryDaten shadows the field, so the field is set through Me.
    ''' </summary>
    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oAuftrag As cls_Auftrag, ByVal iHistoryDaten As Integer)
        myAuftrag = oAuftrag
        Me.iHistoryDaten = iHistoryDaten
        ' Disables the three buttons that add attachments for historic data. Their handlers check
        ' the flag again and show a message, so enabling a button alone would not allow the
        ' action.
        If iHistoryDaten = 1 Then
            but_Neu.Enabled = False
            but_Bild.Enabled = False
            but_Checkliste.Enabled = False
        End If
        objConnector = myObjConnector
        objSettings = myObjSettings
        ' Runs last, after the order and flag it reads have been set.
        AktualisiereAttachmentsList()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch: it clears the list, loads the order's attachments and builds
    ''' one row per item. Sub-items come in a fixed order: 0 name, 1 ending, 2 Art label, 3 size, 4
    ''' file date, 5 creation date, 6 ID, 7 Art number. Other handlers read sub-items 6 and 7 by
    ''' index, so inserting a sub-item before them would break delete, save, open and rename.
    ''' </summary>
    Private Sub AktualisiereAttachmentsList()
        Dim itemcount = 0
        ListView_Dateien.Items.Clear()
        Dim attachments = bnMOBBasis.clsFunctions.getAuftragBase64Item(myAuftrag.ID, -1, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
        For Each att In attachments
            Dim newItem As New ListViewItem
            ' The ending is upper-cased, so "pdf" and "PDF" get the same icon. XLS and XLSX share
            ' index 23, and any ending not listed falls to index 5.
            Select Case att.ItemEndung.ToUpper
                Case "ZIP" : newItem.ImageIndex = 0
                Case "BAT" : newItem.ImageIndex = 1
                Case "BMP" : newItem.ImageIndex = 2
                Case "CMD" : newItem.ImageIndex = 3
                Case "CSV" : newItem.ImageIndex = 4
                Case "DLL" : newItem.ImageIndex = 6
                Case "DOC" : newItem.ImageIndex = 7
                Case "EML" : newItem.ImageIndex = 8
                Case "GIF" : newItem.ImageIndex = 9
                Case "HTM" : newItem.ImageIndex = 10
                Case "HTML" : newItem.ImageIndex = 11
                Case "JPEG" : newItem.ImageIndex = 12
                Case "JPG" : newItem.ImageIndex = 13
                Case "LL" : newItem.ImageIndex = 14
                Case "MDB" : newItem.ImageIndex = 15
                Case "MSG" : newItem.ImageIndex = 16
                Case "PDF" : newItem.ImageIndex = 17
                Case "PPT" : newItem.ImageIndex = 18
                Case "RTF" : newItem.ImageIndex = 26
                Case "TIF" : newItem.ImageIndex = 20
                Case "TXT" : newItem.ImageIndex = 25
                Case "WAV" : newItem.ImageIndex = 22
                Case "XLS" : newItem.ImageIndex = 23
                Case "XLSX" : newItem.ImageIndex = 23
                Case "DOCX" : newItem.ImageIndex = 24
                Case "JNT" : newItem.ImageIndex = 27
                Case Else : newItem.ImageIndex = 5
            End Select
            ' The row's Name key holds the ID as text. The handlers here still read the ID from
            ' sub-item 6.
            newItem.Name = att.ID.ToString
            newItem.Text = att.ItemDateiname

            newItem.SubItems.Add(att.ItemEndung)
            ' Maps the numeric Art to a German label. An unknown value shows the number itself,
            ' e.g. Art 12 becomes "k.A.: 12".
            Select Case att.Art
                Case 0 : newItem.SubItems.Add("k.A.")
                Case 1 : newItem.SubItems.Add("Unterschrift Kunde")
                Case 2 : newItem.SubItems.Add("Unterschrift Monteur")
                Case 3 : newItem.SubItems.Add("Baustellenbild")
                Case 4 : newItem.SubItems.Add("Notiz")
                Case 5 : newItem.SubItems.Add("sonst. Anhang")
                Case 6 : newItem.SubItems.Add("Montagebericht")
                Case 7 : newItem.SubItems.Add("Tagesbericht")
                Case 8 : newItem.SubItems.Add("Aufmass")
                Case Else : newItem.SubItems.Add("k.A.: " & att.Art.ToString)
            End Select

            ' A size of 0 or less shows "unbek.".
            If att.ItemGroesse > 0 Then
                Dim strOrigSize As String = ""
                Dim strShowSize As Long = 0
                ' Assigning the Double quotient to a Long rounds it half to even: 1536 bytes gives
                ' 1.5, shown as 2 KB, and 2560 bytes gives 2.5, shown as 2 KB. 500 bytes gives 0,
                ' which the next line raises to 1, so a known non-zero size never shows as 0 KB.
                strShowSize = att.ItemGroesse / 1024
                If strShowSize < 1 Then strShowSize = 1
                newItem.SubItems.Add(strShowSize.ToString("N0") & " KB")
            Else
                newItem.SubItems.Add("unbek.")
            End If
            ' Comparing with Nothing tests for the default Date value. That value, and any date
            ' before 1960, leaves the file-date cell empty.
            If att.ItemDateidatum <> Nothing Then
                If att.ItemDateidatum < #1/1/1960# Then
                    newItem.SubItems.Add("")
                Else
                    newItem.SubItems.Add(att.ItemDateidatum.ToString("dd.MM.yyyy HH:mm:ss"))
                End If
            Else
                newItem.SubItems.Add("")
            End If
            newItem.SubItems.Add(att.CreateDate.ToString("dd.MM.yyyy HH:mm:ss"))
            newItem.SubItems.Add(att.ID.ToString)
            ' Sub-item 7 is read as text by the delete handler, which compares it with "3", "4"
            ' and "5".
            newItem.SubItems.Add(att.Art.ToString)
            ' Rows for the two signature kinds are built but never added, so signatures cannot be
            ' selected for delete, save, open or rename in this control.
            If att.Art <> cls_Base64Item.Base64ItemArt.UnterschriftKunde And att.Art <> cls_Base64Item.Base64ItemArt.Unterschrift Then ListView_Dateien.Items.Add(newItem)
        Next
    End Sub

    ''' <summary>
    ''' Dispatches the file menu commands by their key. Keys not handled here are ignored.
    ''' </summary>
    Private Sub cont_Datei_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles cont_Datei.CommandClick
        Select Case e.Command.Key
            Case "Datei_Hinzufuegen"
                If Me.iHistoryDaten = 1 Then
                    MessageBox.Show("Diese Funktion ist bei historischen Belegen nicht möglich.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    ' Reuses the last save folder as the start folder. A failing existence check
                    ' is swallowed, and the dialog then keeps its previous start folder.
                    If lastSpeichernInPfad <> "" Then
                        Try
                            If System.IO.Directory.Exists(lastSpeichernInPfad) Then File_Select.InitialDirectory = lastSpeichernInPfad
                        Catch
                        End Try
                    End If
                    If File_Select.ShowDialog = DialogResult.OK Then
                        For Each strFile As String In File_Select.FileNames
                            Dim myFile As New IO.FileInfo(strFile)
                            ' Each existing file is stored as Art 5 with a description naming the
                            ' order number. The Boolean result is not checked, so the only
                            ' feedback is the rebuilt list.
                            If myFile.Exists Then bnMOBBasis.clsFunctions.insertAuftragBase64ItemAddToAttachments(myFile, myAuftrag.ID, "Anhang zu Montageauftrag " & myAuftrag.Montageauftragsnummer, 5, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                            myFile = Nothing
                        Next
                        AktualisiereAttachmentsList()
                    End If
                End If
            Case "Datei_Loeschen"
                If Me.iHistoryDaten = 1 Then
                    MessageBox.Show("Diese Funktion ist bei historischen Belegen nicht möglich.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    ' With nothing selected the loop below does nothing, and the list is still
                    ' rebuilt.
                    If ListView_Dateien.SelectedItems IsNot Nothing Then
                        Try
                            Dim NotDeletedItems As String = ""
                            For Each li As ListViewItem In ListView_Dateien.SelectedItems
                                ' Only Art 3, 4 and 5 are deleted. The names of the other selected
                                ' rows are collected and reported together. An exception for one
                                ' item is shown, and the loop goes on with the next one.
                                Try
                                    If li.SubItems(7).Text = "5" Or li.SubItems(7).Text = "4" Or li.SubItems(7).Text = "3" Then
                                        ' The ID comes from sub-item 6. If parsing or deleting
                                        ' throws, the inner Catch reports that one row and the
                                        ' loop goes on.
                                        bnMOBBasis.clsFunctions.deleteAuftragBase64Item(Integer.Parse(li.SubItems(6).Text), myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                                    Else
                                        NotDeletedItems = NotDeletedItems & li.SubItems(0).Text & vbCrLf
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Fehler beim Löschen von Anhängen: " & li.SubItems(0).Text & vbCrLf & ex.Message, "Anhänge löschen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                End Try
                            Next
                            If NotDeletedItems <> "" Then
                                MessageBox.Show("Die Anhänge " & vbCrLf & vbCrLf & NotDeletedItems & vbCrLf & "konnten aufgrund Ihrer Art nicht gelöscht werden.", "Bestimmte Dateien nicht gelöscht", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Fehler beim Löschen von Anhängen: " & ex.Message, "Anhänge löschen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End Try
                        ' Rebuilds even after errors, so rows that were deleted before a failure
                        ' disappear.
                        AktualisiereAttachmentsList()
                    End If
                End If
            Case "Datei_Öffnen"
                ' Reuses the double-click handler, which ignores its sender and event arguments.
                ' With no row selected, SelectedItems(0) throws inside that handler's Try, and its
                ' error message is shown.
                ListView_Dateien_DoubleClick(Nothing, Nothing)
            Case "Datei_Speichern"
                If ListView_Dateien.SelectedItems IsNot Nothing Then
                    Try
                        If ListView_Dateien.SelectedItems.Count > 0 Then
                            Using bdDialog1 As New FolderBrowserDialog
                                bdDialog1.Description = "Bitte Ordner zum Abspeichern auswählen"
                                bdDialog1.ShowNewFolderButton = True
                                If lastSpeichernInPfad <> "" Then
                                    Try
                                        ' An invalid stored path is ignored, and the folder dialog
                                        ' then opens at its default.
                                        If System.IO.Directory.Exists(lastSpeichernInPfad) Then bdDialog1.SelectedPath = lastSpeichernInPfad
                                    Catch
                                    End Try
                                End If
                                If bdDialog1.ShowDialog() = DialogResult.OK Then
                                    'check write access to the selected folder
                                    Dim dInfo As New IO.DirectoryInfo(bdDialog1.SelectedPath)
                                    Try
                                        ' Reading the folder's access list is used as the write
                                        ' check. An UnauthorizedAccessException ends the save with
                                        ' a message, and any other exception reaches the outer
                                        ' Catch.
                                        dInfo.GetAccessControl()
                                    Catch ex As UnauthorizedAccessException
                                        MessageBox.Show("Auf diesen Ordner haben Sie leider keine Schreibrechte !", "Fehlende Schreibrechte", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                        Exit Sub
                                    Catch ex As PlatformNotSupportedException
                                        ' Ohne Windows-Zugriffslisten (Mono) zeigt erst das Schreiben, ob es geht.
                                    End Try
                                    dInfo = Nothing
                                    'start save process for files
                                    lastSpeichernInPfad = bdDialog1.SelectedPath
                                    If bdDialog1.SelectedPath = "" Then Exit Sub
                                    Dim SavedItemCount As Integer = 0
                                    Dim NotSavedItemCount As Integer = 0
                                    For Each li As ListViewItem In ListView_Dateien.SelectedItems
                                        ' Each selected row is reloaded by its ID from sub-item 6,
                                        ' because the row holds no file content.
                                        Dim selAttachment = bnMOBBasis.clsFunctions.getAuftragBase64Item(Integer.Parse(li.SubItems(6).Text), myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                                        Dim resSavePath As String = ""
                                        ' Base64ToFile returns the written path, or "" when
                                        ' nothing was written. That result alone decides which
                                        ' counter goes up, e.g. 3 rows with one "" report 2 saved
                                        ' and 1 not saved.
                                        resSavePath = bnMOBBasis.clsFunctions.Base64ToFile(selAttachment, bdDialog1.SelectedPath)
                                        If resSavePath <> "" Then
                                            SavedItemCount += 1
                                        Else
                                            NotSavedItemCount += 1
                                        End If
                                        selAttachment = Nothing
                                    Next
                                    If MessageBox.Show("Es wurde(n) " & SavedItemCount.ToString & " Datei(en) erfolgreich abgespeichert. Nicht erfolgreich: " & NotSavedItemCount.ToString & vbCrLf & vbCrLf &
                                                       "Wollen Sie den Ziel-Ordner nun öffnen ?", "Ziel-Ordner jetzt öffnen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                        ' Starting a folder path through the shell opens it in the
                                        ' file browser.
                                        System.Diagnostics.Process.Start(bdDialog1.SelectedPath)
                                    End If
                                End If
                            End Using
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Abspeichern von Anhängen im Dateisystem: " & ex.Message, "Anhänge speichern", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End Try
                End If
            Case Else
                'Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Creation commands: DOCX, RTF and TXT open the internal editor with a new document, and the
    ''' three JTP keys create a note file from an embedded template. Neither path checks the history
    ''' flag.
    ''' </summary>
    Private Sub cont_Neu_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles cont_Neu.CommandClick
        Select Case e.Command.Key
            Case "Neu_DOCX"
                newAttachmentInTxTextcontrol("DOCX")
            Case "Neu_RTF"
                newAttachmentInTxTextcontrol("RTF")
            Case "Neu_TXT"
                newAttachmentInTxTextcontrol("TXT")
            Case "Neu_JTP"
                newAttachmentJTP("")
            Case "Neu_JTP_A5"
                newAttachmentJTP("A5")
            Case "Neu_JTP_A4"
                newAttachmentJTP("A4")
            Case Else
                'Nothing
        End Select
    End Sub


    ''' <summary>
    ''' Opens the first selected attachment. Historic data always goes through the monitored or
    ''' process route. Otherwise, DOCX, DOC, RTF and TXT open in the internal editor when the
    ''' matching setting is on, and every other ending goes through the monitored or process route.
    ''' </summary>
    Private Sub ListView_Dateien_DoubleClick(sender As Object, e As EventArgs) Handles ListView_Dateien.DoubleClick
        If ListView_Dateien.SelectedItems IsNot Nothing Then
            Try
                ' The full item, including its content, is fetched again by the ID in sub-item 6.
                ' A Nothing result does nothing.
                Dim TmpResult = bnMOBBasis.clsFunctions.getAuftragBase64Item(Integer.Parse(ListView_Dateien.SelectedItems(0).SubItems(6).Text), myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                If TmpResult IsNot Nothing Then
                    If Me.iHistoryDaten = 1 Then
                        openAttachmentInUeberwachungOrProcess(TmpResult)
                    Else
                        Select Case TmpResult.ItemEndung.ToUpper
                            Case "DOCX"
                                If objSettings.Anhang_DOCX_Intern = True Then
                                    openAttachmentInTxTextcontrol(TmpResult)
                                Else
                                    openAttachmentInUeberwachungOrProcess(TmpResult)
                                End If
                            Case "DOC"
                                If objSettings.Anhang_DOC_Intern = True Then
                                    openAttachmentInTxTextcontrol(TmpResult)
                                Else
                                    openAttachmentInUeberwachungOrProcess(TmpResult)
                                End If
                            Case "RTF"
                                If objSettings.Anhang_RTF_Intern = True Then
                                    openAttachmentInTxTextcontrol(TmpResult)
                                Else
                                    openAttachmentInUeberwachungOrProcess(TmpResult)
                                End If
                            Case "TXT"
                                If objSettings.Anhang_TXT_Intern = True Then
                                    openAttachmentInTxTextcontrol(TmpResult)
                                Else
                                    openAttachmentInUeberwachungOrProcess(TmpResult)
                                End If
                            Case Else
                                openAttachmentInUeberwachungOrProcess(TmpResult)
                        End Select
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Feher beim Öffnen des Anhangs: " & ex.Message, "Anhang öffnen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail fields from the first selected row, or resets them when nothing is
    ''' selected. The guard flag is raised for the whole method so that setting the text boxes does
    ''' not enable but_Speichern.
    ''' </summary>
    Private Sub ListView_Dateien_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView_Dateien.SelectedIndexChanged
        bDateidetailsWerdenAktualisiert = True

        If ListView_Dateien.SelectedItems IsNot Nothing Then
            If ListView_Dateien.SelectedItems.Count > 0 Then
                Dim selitem = bnMOBBasis.clsFunctions.getAuftragBase64Item(Integer.Parse(ListView_Dateien.SelectedItems(0).SubItems(6).Text), myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                If selitem IsNot Nothing Then
                    ' Replace removes every occurrence and is case-sensitive. With ending "pdf",
                    ' "Plan.pdf" becomes "Plan" and "a.pdf.pdf" becomes "a", but "Plan.PDF" stays
                    ' as it is.
                    tb_Dateiname.Text = selitem.ItemDateiname.Replace("." & selitem.ItemEndung, "")
                    tb_Beschreibung.Text = selitem.ItemBeschreibung
                    lbl_DateiEndung.Text = "." & selitem.ItemEndung

                    Dim strShowSize As Long = 0
                    ' Same rounding and minimum of 1 KB as in the list. Here a size of 0 also
                    ' shows "1 KB" instead of "unbek.".
                    strShowSize = selitem.ItemGroesse / 1024
                    If strShowSize < 1 Then strShowSize = 1
                    Dim infoDateidatum As String = ""
                    If selitem.ItemDateidatum <> Nothing Then
                        If selitem.ItemDateidatum < #1/1/1960# Then
                            infoDateidatum = "unbek."
                        Else
                            infoDateidatum = selitem.ItemDateidatum.ToString("dd.MM.yyyy HH:mm:ss")
                        End If
                    Else
                        infoDateidatum = "unbek."
                    End If

                    lbl_Zusatzinfos.Text = "Aufg.: " & selitem.CreateDate.ToString("dd.MM.yyyy HH:mm") & " durch " & selitem.CreateUser & " / Dateid.: " & infoDateidatum & " / Grösse: " & strShowSize.ToString("N0") & " KB"

                    ' A fresh selection has no edits yet, so saving starts disabled.
                    but_Speichern.Enabled = False
                End If
            Else
                tb_Beschreibung.Text = ""
                tb_Dateiname.Text = ""
                lbl_DateiEndung.Text = ".xxx"
                lbl_Zusatzinfos.Text = "-"
                but_Speichern.Enabled = False
            End If
        Else
            tb_Beschreibung.Text = ""
            tb_Dateiname.Text = ""
            lbl_DateiEndung.Text = ".xxx"
            lbl_Zusatzinfos.Text = "-"
            but_Speichern.Enabled = False
        End If

        bDateidetailsWerdenAktualisiert = False
    End Sub

    ''' <summary>
    ''' Runs on user edits only, not while the guard flag is set. It cleans the name as it is typed
    ''' and enables saving only while a non-empty name is left.
    ''' </summary>
    Private Sub tb_Dateiname_TextChanged(sender As Object, e As EventArgs) Handles tb_Dateiname.TextChanged
        If bDateidetailsWerdenAktualisiert = False Then
            If tb_Dateiname.Text <> "" Then
                Dim sCleaned As String = ""
                sCleaned = tb_Dateiname.Text
                ' The character class matches <, >, :, /, *, ? and |. The backslash only escapes
                ' the slash, so a backslash is kept. Chr(34) is the double quote, replaced on the
                ' next line. For example, "A/B?" becomes "A_B_".
                sCleaned = System.Text.RegularExpressions.Regex.Replace(sCleaned, "[<>:\/*?|]", "_", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                sCleaned = sCleaned.Replace(Chr(34), "_")
                ' Assigning the cleaned text back can raise TextChanged again. The second pass
                ' finds nothing left to replace, so the text settles.
                tb_Dateiname.Text = sCleaned
                If tb_Dateiname.Text <> "" Then
                    but_Speichern.Enabled = True
                Else
                    'gesäuberter Text wurde komplett ersetzt
                    but_Speichern.Enabled = False
                End If
            Else
                but_Speichern.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any user edit of the description makes the item savable, even an empty description.
    ''' </summary>
    Private Sub tb_Beschreibung_TextChanged(sender As Object, e As EventArgs) Handles tb_Beschreibung.TextChanged
        If bDateidetailsWerdenAktualisiert = False Then
            but_Speichern.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the edited name and description of the first selected attachment back through
    ''' updateAuftragBase64Item. Every path ends by clearing the detail fields under the guard flag,
    ''' so clearing them does not re-enable saving.
    ''' </summary>
    Private Sub but_Speichern_Click(sender As Object, e As EventArgs) Handles but_Speichern.Click
        bDateidetailsWerdenAktualisiert = True
        If ListView_Dateien.SelectedItems IsNot Nothing Then
            If ListView_Dateien.SelectedItems.Count > 0 Then
                Dim selitem = bnMOBBasis.clsFunctions.getAuftragBase64Item(Integer.Parse(ListView_Dateien.SelectedItems(0).SubItems(6).Text), myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                If selitem IsNot Nothing Then
                    ' The extension comes from the label, so the user can change only the base
                    ' name and never the ending.
                    selitem.ItemDateiname = tb_Dateiname.Text & lbl_DateiEndung.Text
                    selitem.ItemBeschreibung = tb_Beschreibung.Text

                    ' Stripping runs on the full name, after the TextChanged cleaning. For
                    ' example, "Plan: A&B" with ".pdf" becomes "Plan AB.pdf".
                    selitem.ItemDateiname = selitem.ItemDateiname.Replace("'", "").Replace("/", "").Replace("*", "").Replace("<", "").Replace(">", "").Replace("&", "").Replace("$", "").Replace("!", "").Replace(":", "").Replace("?", "").Replace("|", "")
                    selitem.ItemBeschreibung = selitem.ItemBeschreibung.Replace("<", "").Replace(">", "")

                    ' Rejects a name that stripping reduced to nothing or to the bare extension,
                    ' e.g. "&&" with ".pdf" leaves ".pdf".
                    If selitem.ItemDateiname = "" OrElse selitem.ItemDateiname = lbl_DateiEndung.Text Then
                        MessageBox.Show("Ungültige Zeichen im Dateinamen", "Speichern nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        tb_Beschreibung.Text = ""
                        tb_Dateiname.Text = ""
                        lbl_DateiEndung.Text = ".xxx"
                        lbl_Zusatzinfos.Text = "-"
                        but_Speichern.Enabled = False
                    Else
                        ' Only a True result counts as saved. The list is rebuilt only then, so a
                        ' failed update leaves the old row text in place.
                        If bnMOBBasis.clsFunctions.updateAuftragBase64Item(selitem.ID, selitem, myAuftrag.MontageauftragsART, Me.iHistoryDaten) Then
                            tb_Beschreibung.Text = ""
                            tb_Dateiname.Text = ""
                            lbl_DateiEndung.Text = ".xxx"
                            lbl_Zusatzinfos.Text = "-"
                            but_Speichern.Enabled = False
                            bDateidetailsWerdenAktualisiert = False
                            AktualisiereAttachmentsList()
                        Else
                            MessageBox.Show("Änderung konnte nicht gespeichert werden.", "Speichern nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            tb_Beschreibung.Text = ""
                            tb_Dateiname.Text = ""
                            lbl_DateiEndung.Text = ".xxx"
                            lbl_Zusatzinfos.Text = "-"
                            but_Speichern.Enabled = False
                        End If
                    End If
                End If
            Else
                tb_Beschreibung.Text = ""
                tb_Dateiname.Text = ""
                lbl_DateiEndung.Text = ".xxx"
                lbl_Zusatzinfos.Text = "-"
                but_Speichern.Enabled = False
            End If
        Else
            tb_Beschreibung.Text = ""
            tb_Dateiname.Text = ""
            lbl_DateiEndung.Text = ".xxx"
            lbl_Zusatzinfos.Text = "-"
            but_Speichern.Enabled = False
        End If

        bDateidetailsWerdenAktualisiert = False
    End Sub

    ''' <summary>
    ''' Opens the item modally in the internal editor. The list is rebuilt afterwards whether or not
    ''' anything changed in the editor.
    ''' </summary>
    Private Sub openAttachmentInTxTextcontrol(ByRef myBase64Item As bnMOBBasis.cls_Base64Item)
        Using frm As New frmTextcontrol
            frm.Init(objSettings, objConnector, myAuftrag, Me.iHistoryDaten)
            frm.SetClsAttachment(myBase64Item)
            frm.ShowDialog()
        End Using
        AktualisiereAttachmentsList()
    End Sub

    Private Sub openAttachmentInUeberwachungOrProcess(ByRef myBase64Item As bnMOBBasis.cls_Base64Item)
        Try
            ' Anhang_NichtUeberwachtOeffnen is a pipe-delimited list of upper-case endings, e.g.
            ' "|PDF|JPG|". Wrapping the ending in pipes makes "PDF" match "|PDF|" but not
            ' "|PDFX|". Listed endings bypass the monitored form. Every exception in here is
            ' passed on to the caller.
            If objSettings.Anhang_NichtUeberwachtOeffnen.Contains("|" & myBase64Item.ItemEndung.ToUpper & "|") = False Then
                Dim bÄnderungDurchgeführt As Boolean = False
                Using frmOeffnung As New frmOeffnenUeberwacht
                    frmOeffnung.Init(objSettings, objConnector, myAuftrag, myBase64Item, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                    frmOeffnung.ShowDialog()
                    ' The list is rebuilt only when the monitored form reports a change.
                    If frmOeffnung.bÄnderungDurchgeführt = True Then AktualisiereAttachmentsList()
                End Using
            Else
                openAttachmentInProcess(myBase64Item)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the item to the user's temp folder and opens it with the shell's handler for its
    ''' ending. When Base64ToFile returns "", nothing is started.
    ''' </summary>
    Private Sub openAttachmentInProcess(ByRef myBase64Item As bnMOBBasis.cls_Base64Item)
        Dim resTempDateiname As String = ""
        resTempDateiname = bnMOBBasis.clsFunctions.Base64ToFile(myBase64Item, Environment.ExpandEnvironmentVariables("%temp%"))
        If resTempDateiname <> "" Then System.Diagnostics.Process.Start(resTempDateiname)

    End Sub

    ''' <summary>
    ''' Any unknown type falls back to a new DOCX, and the list is rebuilt after the editor closes.
    ''' </summary>
    Private Sub newAttachmentInTxTextcontrol(ByVal sArt As String)
        Using frm As New frmTextcontrol
            frm.Init(objSettings, objConnector, myAuftrag, Me.iHistoryDaten)
            Select Case sArt.ToUpper
                Case "DOCX" : frm.SetNewDOCX()
                Case "RTF" : frm.SetNewRTF()
                Case "TXT" : frm.SetNewTXT()
                Case Else : frm.SetNewDOCX()
            End Select
            frm.ShowDialog()
        End Using
        AktualisiereAttachmentsList()
    End Sub

    ''' <summary>
    ''' Copies an embedded template to a temp file, stores it as an Art 5 attachment, deletes the
    ''' temp file and opens the newest Art 5 attachment. sArt "" selects the journal template, and
    ''' "A4" or "A5" select the sheet templates.
    ''' </summary>
    Private Sub newAttachmentJTP(ByVal sArt As String)
        Try
            ' "hh" is the 12-hour hour, so 14:05:09 on 3 March gives "Notiz_03032024020509.jnt" in
            ' that year, the same name that 02:05:09 would give.
            Dim sNewPathAndFilename As String = Environment.ExpandEnvironmentVariables("%temp%") & "\Notiz_" & Date.Now.ToString("ddMMyyyyhhmmss") & ".jnt"
            Select Case sArt.ToUpper
                ' Any other sArt writes no file. The existence check then fails, nothing is
                ' inserted, and the code still goes on to open the newest Art 5 item.
                Case "" : System.IO.File.WriteAllBytes(sNewPathAndFilename, My.Resources.MM_Journalnotiz)
                Case "A4" : System.IO.File.WriteAllBytes(sNewPathAndFilename, My.Resources.MM_Notiz_Vorlage_A4)
                Case "A5" : System.IO.File.WriteAllBytes(sNewPathAndFilename, My.Resources.MM_Notiz_Vorlage_A5)
            End Select
            System.Threading.Thread.Sleep(250)
            Dim ziel_file As New System.IO.FileInfo(sNewPathAndFilename)
            If ziel_file.Exists Then
                If bnMOBBasis.clsFunctions.insertAuftragBase64ItemAddToAttachments(ziel_file, myAuftrag.ID, "Anhang zu Montageauftrag " & myAuftrag.Montageauftragsnummer, 5, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, Me.iHistoryDaten) Then
                    System.Threading.Thread.Sleep(200)
                    ' Refresh reloads the file's state before the delete. A failed delete only
                    ' shows a short message, and the note is still opened.
                    ziel_file.Refresh()
                    Try
                        ziel_file.Delete()
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show("Löschen nicht möglich")
                    End Try
                Else
                    ' On a failed insert the method stops here and opens nothing.
                    MessageBox.Show("Notizzettel konnte nicht in die Anhänge aufgenommen werden.", "Erstellen nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    AktualisiereAttachmentsList()
                    ziel_file = Nothing
                    Exit Sub
                End If
            End If
            ziel_file = Nothing
            AktualisiereAttachmentsList()
            ' Opens whatever getAuftragBase64LastItem returns as the newest Art 5 item, through
            ' the same route as a double-click on a .jnt file in editable mode.
            Dim lastAttachment = bnMOBBasis.clsFunctions.getAuftragBase64LastItem(myAuftrag.ID, 5, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
            If lastAttachment IsNot Nothing Then openAttachmentInUeberwachungOrProcess(lastAttachment)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Erstellen des neuen Notizzettels: " & vbCrLf & vbCrLf & ex.Message, "Notizzettel erstellen", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Imports pictures as Art 3 attachments. The start folder is either the system Pictures folder
    ''' or the configured user path. An empty or missing path leaves the dialog's previous start
    ''' folder.
    ''' </summary>
    Private Sub but_Bild_Click(sender As Object, e As EventArgs) Handles but_Bild.Click
        If Me.iHistoryDaten = 1 Then
            MessageBox.Show("Diese Funktion ist bei historischen Belegen nicht möglich.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            Dim resBilderPfad As String = ""
            If objSettings.Anhang_DefaultBilderSystempfad = True Then
                resBilderPfad = System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            Else
                If objSettings.Anhang_DefaultBilderBenutzerpfad <> "" Then
                    resBilderPfad = objSettings.Anhang_DefaultBilderBenutzerpfad
                End If
            End If
            If System.IO.Directory.Exists(resBilderPfad) Then File_Select.InitialDirectory = resBilderPfad

            If File_Select.ShowDialog = DialogResult.OK Then
                For Each strFile As String In File_Select.FileNames
                    Dim myFile As New IO.FileInfo(strFile)
                    If myFile.Exists Then
                        ' The source file is deleted only after a successful insert and only when
                        ' the setting asks for it. A failed delete is ignored, so the picture
                        ' stays on disk.
                        If bnMOBBasis.clsFunctions.insertAuftragBase64ItemAddToAttachments(myFile, myAuftrag.ID, "Bild zu Montageauftrag " & myAuftrag.Montageauftragsnummer, 3, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, Me.iHistoryDaten) Then
                            If objSettings.Anhang_BilderLoeschenNachUebernahme = True Then
                                Try
                                    myFile.Delete()
                                Catch
                                End Try
                            End If
                        End If
                    End If
                    myFile = Nothing
                Next
                AktualisiereAttachmentsList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Imports checklists as Art 5 attachments, which makes them deletable like any other
    ''' attachment. The tip is shown every time, as long as no default checklist path is set.
    ''' </summary>
    Private Sub but_Checkliste_Click(sender As Object, e As EventArgs) Handles but_Checkliste.Click
        If Me.iHistoryDaten = 1 Then
            MessageBox.Show("Diese Funktion ist bei historischen Belegen nicht möglich.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            If objSettings.Anhang_DefaultChecklistenBenutzerpfad = "" Then
                MessageBox.Show("Tipp: In den lokalen Einstellungen ('Anhänge') des Mobilen Monteur's können Sie sich einen Default-Pfad für Ihre Checklisten einstellen. Wenn Sie diesen Pfad z.B. via DropBox unternehmensweit teilen, greifen Sie immer auf eine aktuelle Auswahl von Checklisten zu." & vbCrLf & vbCrLf &
                            "Tipp zur Erstellung von ausfüllbaren PDF's: mit der kostenlosen Software 'OpenOffice' ist ein einfaches Erstellen und Exportieren von ausfüllbaren PDF Checklisten, basierend z.B. auf bestehenden Excel-/Worddokumenten möglich. Als Betrachtungs-/Annotationssofware auf dem Mobilen Monteur ist die ebenso kostenlose Windows App 'Xodo' empfehlenswert, damit können Checklisten ausgefüllt sowie auch annotiert/unterschrieben und sogar Kamerabilder eingefügt werden. Wichtig dafür sind u.a. die Anhänge-Einstellungen 'Überwachtes Öffnen im Ordner: Dokumente', sowie grundsätzlich das überwachte Öffnen des Dateityps 'PDF'." & vbCrLf & vbCrLf &
                            "Um diesen Tipp in Zukunft nicht mehr zu sehen, stellen Sie einfach nur den erwähnten Default-Pfad ein.", "Tipp: Default-Pfad einstellen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If objSettings.Anhang_DefaultChecklistenBenutzerpfad <> "" Then
                Try
                    If System.IO.Directory.Exists(objSettings.Anhang_DefaultChecklistenBenutzerpfad) Then File_Select.InitialDirectory = objSettings.Anhang_DefaultChecklistenBenutzerpfad
                Catch
                End Try
            End If
            If File_Select.ShowDialog = DialogResult.OK Then
                For Each strFile As String In File_Select.FileNames
                    Dim myFile As New IO.FileInfo(strFile)
                    If myFile.Exists Then
                        ' As with plain files, the insert result is not checked, and the rebuilt
                        ' list shows what was stored.
                        bnMOBBasis.clsFunctions.insertAuftragBase64ItemAddToAttachments(myFile, myAuftrag.ID, "Checkliste zu Montageauftrag " & myAuftrag.Montageauftragsnummer, 5, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                    End If
                    myFile = Nothing
                Next
                AktualisiereAttachmentsList()
            End If
        End If
    End Sub

End Class
