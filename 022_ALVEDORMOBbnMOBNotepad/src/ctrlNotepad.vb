' Gives a handwriting panel for one Auftrag: its stored ink items are listed as small previews,
' one can be opened on the drawing panel, and the drawing is saved either as a new item or over
' the opened one. Init must run first. It stores the settings, connector and Auftrag, builds the
' previews and attaches the ink collector to the panel. myBase64Item holds the opened item, and
' Nothing means the next save inserts a new one. File name and description are edited apart from
' the drawing and saved through their own button, and DisposeItems detaches the collector.
Imports ALVEDOR.MOB.melriTix
Imports System.Text.RegularExpressions

Public Class ctrlNotepad

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' Passed unchanged to every data call, alongside the Auftrag's MontageauftragsART.
    ''' </summary>
    Private iHistoryDaten As Integer = 0
    ''' <summary>
    ''' The item currently shown on the panel. Nothing means the save button inserts a new item
    ''' instead of updating one.
    ''' </summary>
    Private myBase64Item As cls_Base64Item
    ''' <summary>
    ''' Guard flag that is true while the code itself fills the detail fields, so the TextChanged
    ''' handlers leave but_SpeichernZusatz alone.
    ''' </summary>
    Private bDateidetailsWerdenAktualisiert = False
    Private WithEvents icMain As Microsoft.Ink.InkCollector
    ''' <summary>
    ''' True only when the collector was created in Init; DisposeItems and ImageVorschau_Click check
    ''' it before touching icMain.
    ''' </summary>
    Private InkColEnabled As Boolean = False


    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oAuftrag As cls_Auftrag, iHistoryDaten As Integer)
        myAuftrag = oAuftrag
        Me.iHistoryDaten = iHistoryDaten
        objSettings = myObjSettings
        objConnector = myObjConnector

        AktualisiereImageVorschau()

        Try
            ' The collector draws on the panel's window handle, so the panel's handle must exist
            ' here. If creation throws, saving and the note sheet button are disabled.
            icMain = New Microsoft.Ink.InkCollector(Panel_NotizContainer.Handle)
            icMain.Enabled = True
            InkColEnabled = True
            AddHandler icMain.Stroke, AddressOf icMain_Stroked

            myBase64Item = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            but_Speichern.Enabled = False
            but_Notizblatt.Enabled = False
            InkColEnabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the preview strip from scratch: one ctrlSmallPreview per stored item of type 4 for
    ''' this Auftrag, each carrying only its image and ID and wired to ImageVorschau_Click.
    ''' </summary>
    Public Sub AktualisiereImageVorschau()
        Dim j As Integer = 0
        FlowPanel_VorhandeneNotizen.Controls.Clear()
        For Each item In getAuftragBase64Item(myAuftrag.ID, 4, myAuftrag.MontageauftragsART, iHistoryDaten)
            Dim oControll = New ctrlSmallPreview(item.ItemImage, item.ID)
            AddHandler oControll.oImageClick, AddressOf ImageVorschau_Click
            FlowPanel_VorhandeneNotizen.Controls.Add(oControll)
        Next
    End Sub
    Public Sub ImageVorschau_Click(sender As Object, Base64ItemID As Integer)
        ' The preview passes only the ID, so the full item, including ink data and file details,
        ' is fetched again here.
        myBase64Item = getAuftragBase64Item(Base64ItemID, myAuftrag.MontageauftragsART, iHistoryDaten)
        If Not myBase64Item Is Nothing Then


            Dim enc As New System.Text.UTF8Encoding
            Dim ms As New Microsoft.Ink.Ink

            ' Reverses the save path: the stored ink text is turned back into bytes with UTF-8,
            ' just as but_Speichern_Click turned the Base64 ink bytes into text.
            ms.Load(enc.GetBytes(myBase64Item.ItemInkBase64))
            ' The collector must be disabled while its Ink is replaced. It exists and is re-enabled
            ' only if it was created successfully in Init.
            If InkColEnabled = True Then
                icMain.Enabled = False
                icMain.Ink = ms
                icMain.Enabled = True
            End If

            Panel_NotizContainer.Invalidate()




            bDateidetailsWerdenAktualisiert = True
            ' Removes every occurrence of "." plus the extension, so "Notiz_1.gif" with extension
            ' "gif" shows as "Notiz_1"; the extension is kept separately in lbl_DateiEndung.
            tb_Dateiname.Text = myBase64Item.ItemDateiname.Replace("." & myBase64Item.ItemEndung, "")
            tb_Beschreibung.Text = myBase64Item.ItemBeschreibung
            lbl_DateiEndung.Text = "." & myBase64Item.ItemEndung

            ' CLng rounds half to even: 500 bytes gives 0 and is raised to 1 KB, 1536 bytes gives
            ' 2 KB and 2560 bytes also gives 2 KB.
            Dim iSize As Long = CLng(myBase64Item.ItemGroesse / 1024)
            If iSize < 1 Then
                iSize = 1
            End If

            Dim sGenDate As String = ""

            ' Both the minimum date and any date before 1960 are shown as unknown.
            If myBase64Item.ItemDateidatum <> Date.MinValue Then
                If myBase64Item.ItemDateidatum < New Date(1960, 1, 1) Then
                    sGenDate = "unbek."
                Else
                    sGenDate = myBase64Item.ItemDateidatum.ToString("dd.MM.yyyy HH:mm:ss")
                End If
            Else
                sGenDate = "unbek."
            End If

            lbl_Zusatzinfos.Text = "Aufg.: " + myBase64Item.CreateDate.ToString("dd.MM.yyyy HH:mm") + " durch " + myBase64Item.CreateUser _
                + " / Dateid.: " + sGenDate _
                + " / Grösse: " + iSize.ToString("N0") + " KB"

            ' Enabled only by user edits; the guard flag kept the field assignments above from
            ' enabling it.
            but_SpeichernZusatz.Enabled = False
            bDateidetailsWerdenAktualisiert = False

            ' "Speichern" marks that an existing item is open; "Anlegen" is set when the panel
            ' starts a new item.
            but_Speichern.Text = "Speichern"
        End If
    End Sub

    Private Sub icMain_Stroked(sender As Object, e As Microsoft.Ink.InkCollectorStrokeEventArgs)

    End Sub

    Private Sub but_Speichern_Click(sender As System.Object, e As System.EventArgs) Handles but_Speichern.Click

        Dim myPNGLines As Byte() = Nothing
        Dim myIn_Data As Byte() = Nothing

        Dim myPNGLinesBase64 As String
        Dim myIn_DataBase64 As String

        Dim enc As New System.Text.UTF8Encoding


        ' With no opened item, a drawn sheet is inserted as a new item; otherwise the opened
        ' item's drawing is overwritten. In both cases nothing is written unless the ink is marked
        ' dirty.
        If myBase64Item Is Nothing Then
            If icMain.Ink.Dirty Then

                ' Two copies are stored: a GIF rendering as Base64 for previews and the serialized
                ' ink, already Base64 text, for reopening and editing.
                myPNGLines = icMain.Ink.Save(Microsoft.Ink.PersistenceFormat.Gif)
                myIn_Data = icMain.Ink.Save(Microsoft.Ink.PersistenceFormat.Base64InkSerializedFormat)

                myPNGLinesBase64 = Convert.ToBase64String(myPNGLines, Base64FormattingOptions.None)
                myIn_DataBase64 = enc.GetString(myIn_Data)


                Dim oNewItem As New cls_Base64Item
                oNewItem.fk_MontAuftragID = myAuftrag.ID
                oNewItem.Art = 4
                oNewItem.CreateUser = objSettings.ALVEDORUserID
                oNewItem.CreateDate = DateTime.Now
                oNewItem.ItemBase64 = myPNGLinesBase64
                oNewItem.ItemInkBase64 = myIn_DataBase64
                ' The name carries a timestamp to the second and is used below to recognise the
                ' inserted row.
                oNewItem.ItemDateiname = "Notiz_" + DateTime.Now.ToString("ddMMyyyyHHmmss") + ".gif"
                oNewItem.ItemEndung = "gif"
                oNewItem.ItemBeschreibung = "Notizblatt zu Auftrag " + myAuftrag.Montageauftragsnummer

                If insertAuftragBase64Item(oNewItem, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                    ' The item just read back is adopted only if its file name matches, so later
                    ' saves update it. Otherwise myBase64Item stays Nothing and the next save
                    ' inserts again.
                    myBase64Item = getAuftragBase64LastItem(myAuftrag.ID, 4, myAuftrag.MontageauftragsART, iHistoryDaten)
                    If Not myBase64Item Is Nothing Then
                        If myBase64Item.ItemDateiname <> oNewItem.ItemDateiname Then
                            myBase64Item = Nothing
                        End If
                    End If
                    but_Speichern.Text = "Speichern"
                    AktualisiereImageVorschau()
                End If
            Else
                MessageBox.Show("Es wurde noch keine Notiz erfasst, das speichern ist daher nicht nötig.", "Keine Notiz erfasst", MessageBoxButtons.OK _
                                    , MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Else

            ' Only the image and ink are replaced; name and description keep their stored values.
            If icMain.Ink.Dirty Then


                myPNGLines = icMain.Ink.Save(Microsoft.Ink.PersistenceFormat.Gif)
                myIn_Data = icMain.Ink.Save(Microsoft.Ink.PersistenceFormat.Base64InkSerializedFormat)

                myPNGLinesBase64 = Convert.ToBase64String(myPNGLines, Base64FormattingOptions.None)
                myIn_DataBase64 = enc.GetString(myIn_Data)

                myBase64Item.ItemBase64 = myPNGLinesBase64
                myBase64Item.ItemInkBase64 = myIn_DataBase64

                If updateAuftragBase64Item(myBase64Item.ID, myBase64Item, myAuftrag.MontageauftragsART, iHistoryDaten) Then

                    AktualisiereImageVorschau()
                Else
                    MessageBox.Show("Die Notiz konnte nicht gespeichert werden.", "Notiz nicht gespeichert", MessageBoxButtons.OK _
                                        , MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Detaches the stroke handler and drops the references; icMain is touched only if Init created
    ''' it.
    ''' </summary>
    Public Sub DisposeItems()
        If InkColEnabled = True Then
            icMain.Enabled = False
            RemoveHandler icMain.Stroke, AddressOf icMain_Stroked
        End If


        icMain = Nothing
        myBase64Item = Nothing
        myAuftrag = Nothing
    End Sub

    Private Sub UiContextMenuNotiz_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiContextMenuNotiz.CommandClick
        Select Case e.Command.Key
            Case "Notiz_Neu"
                ' Declining the prompt discards the changed strokes. The save handler is called
                ' directly, which works because it ignores its arguments. The sheet is cleared
                ' whatever the save result was.
                If icMain.Ink.Dirty Then
                    If MessageBox.Show("Das angezeigte Notizblatt wurde verändert. Möchten Sie dieses vorher speichern ?", "Notiz geändert", MessageBoxButtons.YesNo _
                                    , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        but_Speichern_Click(Nothing, Nothing)
                    End If
                End If

                myBase64Item = Nothing
                but_Speichern.Text = "Anlegen"
                icMain.Ink.DeleteStrokes()
                Panel_NotizContainer.Invalidate()
            Case "Notiz_Loeschen"
                If Not myBase64Item Is Nothing Then
                    ' The panel is cleared and the previews are rebuilt only after the delete
                    ' succeeds.
                    If deleteAuftragBase64Item(myBase64Item.ID, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                        myBase64Item = Nothing
                        but_Speichern.Text = "Anlegen"
                        icMain.Ink.DeleteStrokes()
                        Panel_NotizContainer.Invalidate()
                        AktualisiereImageVorschau()
                    Else
                        MessageBox.Show("Das aktuelle Blatt konnte nicht gelöscht werden.", "Notiz nicht gelöscht", MessageBoxButtons.OK _
                                        , MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Wählen Sie erst ein Notizblatt aus, welches Sie löschen möchten.", "Kein Blatt ausgewählt", MessageBoxButtons.OK _
                                        , MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub

    Private Sub tb_Dateiname_TextChanged(sender As Object, e As System.EventArgs) Handles tb_Dateiname.TextChanged
        If bDateidetailsWerdenAktualisiert = False Then
            ' Replaces <, >, :, /, *, ?, | and double quotes with underscores. Writing the text
            ' back raises TextChanged again, but the cleaned text has nothing left to replace, so
            ' the second pass leaves it unchanged.
            If tb_Dateiname.Text <> "" Then
                Dim myText = ""
                myText = tb_Dateiname.Text
                myText = Regex.Replace(myText, "[<>:\/*?|]", "_", RegexOptions.IgnoreCase)
                myText = myText.Replace("""", "_")

                tb_Dateiname.Text = myText

                If tb_Dateiname.Text <> "" Then
                    but_SpeichernZusatz.Enabled = True
                Else
                    but_SpeichernZusatz.Enabled = False
                End If

            Else
                but_SpeichernZusatz.Enabled = False
            End If
        End If
    End Sub

    Private Sub tb_Beschreibung_TextChanged(sender As Object, e As System.EventArgs) Handles tb_Beschreibung.TextChanged
        If bDateidetailsWerdenAktualisiert = False Then
            ' Any description edit the user makes enables saving; unlike the name, the description
            ' may be empty.
            but_SpeichernZusatz.Enabled = True
        End If
    End Sub


    Private Sub but_SpeichernZusatz_Click(sender As System.Object, e As System.EventArgs) Handles but_SpeichernZusatz.Click
        ' Set so that clearing the fields below does not re-enable the button through the
        ' TextChanged handlers.
        bDateidetailsWerdenAktualisiert = True

        If Not myBase64Item Is Nothing Then
            myBase64Item.ItemDateiname = tb_Dateiname.Text + lbl_DateiEndung.Text
            myBase64Item.ItemBeschreibung = tb_Beschreibung.Text

            ' This stricter filter also drops ', &, $ and !, which the TextChanged filter leaves
            ' in place, so the saved name can differ from what was typed.
            myBase64Item.ItemDateiname = myBase64Item.ItemDateiname.Replace("'", "").Replace("/", "").Replace("*", "").Replace("<", "").Replace(">", "").Replace("&", "").Replace("$", "").Replace("!", "").Replace(":", "").Replace("?", "").Replace("|", "")
            myBase64Item.ItemBeschreibung = myBase64Item.ItemBeschreibung.Replace("<", "").Replace(">", "")

            If myBase64Item.ItemDateiname = "" Then
                MessageBox.Show("Ungültige Zeichen im Dateinamen", "Speichern nicht möglich", MessageBoxButtons.OK _
                                    , MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' On every outcome the detail fields go back to their placeholders, while
                ' myBase64Item stays selected.
                tb_Beschreibung.Text = ""
                tb_Dateiname.Text = ""
                lbl_DateiEndung.Text = ".xxx"
                lbl_Zusatzinfos.Text = "-"
                but_SpeichernZusatz.Enabled = False
            Else
                If updateAuftragBase64Item(myBase64Item.ID, myBase64Item, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                    tb_Beschreibung.Text = ""
                    tb_Dateiname.Text = ""
                    lbl_DateiEndung.Text = ".xxx"
                    lbl_Zusatzinfos.Text = "-"
                    but_SpeichernZusatz.Enabled = False
                    bDateidetailsWerdenAktualisiert = False
                Else
                    MessageBox.Show("Änderung konnte nicht gespeichert werden.", "Speichern nicht möglich", MessageBoxButtons.OK _
                                        , MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    tb_Beschreibung.Text = ""
                    tb_Dateiname.Text = ""
                    lbl_DateiEndung.Text = ".xxx"
                    lbl_Zusatzinfos.Text = "-"
                    but_SpeichernZusatz.Enabled = False
                End If
            End If
        Else
            tb_Beschreibung.Text = ""
            tb_Dateiname.Text = ""
            lbl_DateiEndung.Text = ".xxx"
            lbl_Zusatzinfos.Text = "-"
            but_SpeichernZusatz.Enabled = False
        End If
        bDateidetailsWerdenAktualisiert = False
    End Sub
End Class
