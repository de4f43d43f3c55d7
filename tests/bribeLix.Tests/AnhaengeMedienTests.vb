Imports System.Reflection
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBAttachments
Imports ALVEDOR.MOB.bnMOBImageGallery
Imports ALVEDOR.MOB.bnMOBNotepad
Imports Janus.Windows.UI.CommandBars

' An order's photos, handwritten notes, attachments and signatures (jobs E6-E8, E11): photos and
' signatures from the order window frmAuftragsbearbeitung; the controls of parts 022 and 024 hosted in a panel and
' given the order as that window does (Init with settings, connector, order, history flag); fresh App_Data databases.
<Collection("Datenbanken")>
Public Class AnhaengeMedienTests
    Implements IDisposable

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly sPfad As String = NeueDatenbanken()
    Private ReadOnly sDateien As String = IO.Path.Combine(IO.Path.GetTempPath(), "bribeLixAnhang_" & Guid.NewGuid().ToString("N")) & "/"
    Private ReadOnly objSettings As New clsSettings With {.ALVEDORUserID = "MO", .Anhang_TempUeberwacht = 1}
    Private ReadOnly oAuftrag As cls_Auftrag
    Private ReadOnly oHost As New Form With {.Size = New Size(1000, 700)}
    ' what the test does with the next window (dialog, editor) that opens modally
    Private ReadOnly oFenster As New Queue(Of Action(Of Form))
    Private WithEvents oWache As New Timer With {.Interval = 20}
    Private oFehler As Exception

    Public Sub New()
        ' Windows has %temp%; under Mono it is set as there.
        Environment.SetEnvironmentVariable("temp", IO.Path.GetTempPath().TrimEnd("/"c))
        IO.Directory.CreateDirectory(sDateien)
        Assert.True(clsFunctions.insertAuftrag(New cls_Auftrag With {.Montageauftragsnummer = "4711", .Betreff = "Bad", .MontageauftragsART = 2}, 0))
        oAuftrag = clsFunctions.getAuftrag(clsFunctions.getAuftragMaxID(2, 0), 2, 0)
        oHost.Show()
        oWache.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If sPathAlt IsNot Nothing Then Environment.SetEnvironmentVariable("PATH", sPathAlt)
        oWache.Stop()
        oHost.Dispose()
        IO.Directory.Delete(sDateien, True)
        If oFehler IsNot Nothing Then Throw New Exception("im Fenster", oFehler)
    End Sub

    Private Sub oWache_Tick(sender As Object, e As EventArgs) Handles oWache.Tick
        If oFenster.Count = 0 Then Return
        Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso x.Tag Is Nothing AndAlso x.GetType().Name <> "MessageBoxForm")
        If f Is Nothing Then Return
        f.Tag = "Test"
        Dim a = oFenster.Dequeue()
        ' a failed check in the window ends it (no hang) and fails the test in Dispose
        f.BeginInvoke(Sub()
                          Try
                              a(f)
                          Catch ex As Exception
                              oFehler = ex
                              f.Close()
                          End Try
                      End Sub)
    End Sub

    Private sPathAlt As String

    ''' <summary>Stand-in for the desktop's "open with" (xdg-open): a script that runs sBefehl ($1 is the file).</summary>
    Private Sub OeffnenMit(sBefehl As String)
        IO.File.WriteAllText(sDateien & "xdg-open", "#!/bin/sh" & vbLf & sBefehl & vbLf)
        Process.Start("chmod", "+x " & sDateien & "xdg-open").WaitForExit()
        If sPathAlt Is Nothing Then
            sPathAlt = Environment.GetEnvironmentVariable("PATH")
            Environment.SetEnvironmentVariable("PATH", sDateien & ":" & sPathAlt)
        End If
    End Sub

    Private Function Teil(Of T)(o As Object, sName As String) As T
        Dim oTyp As Type = o.GetType()
        While oTyp IsNot Nothing
            Dim p = oTyp.GetProperty(sName, BF Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return CType(p.GetValue(o), T)
            Dim fld = oTyp.GetField(sName, BF Or BindingFlags.DeclaredOnly)
            If fld IsNot Nothing Then Return CType(fld.GetValue(o), T)
            oTyp = oTyp.BaseType
        End While
        Throw New MissingMemberException(sName)
    End Function

    Private Shared Sub Ereignis(c As Control, sWas As String, Optional x As Integer = 0, Optional y As Integer = 0)
        Dim m = GetType(Control).GetMethod("On" & sWas, BF)
        m.Invoke(c, {If(sWas.StartsWith("Mouse"), New MouseEventArgs(MouseButtons.Left, 1, x, y, 0), EventArgs.Empty)})
    End Sub

    ''' <summary>Opens the Janus context menu and clicks the command with the key.</summary>
    Private Sub Befehl(oMenu As UIContextMenu, sKey As String)
        Dim oStrip As ContextMenuStrip = Teil(Of ContextMenuStrip)(oMenu, "Strip")
        oStrip.Show(oHost, Point.Empty)
        Dim oItem = oStrip.Items.OfType(Of ToolStripMenuItem).First(Function(i) CType(i.Tag, UICommand).Key = sKey)
        oStrip.Close()
        oItem.PerformClick()
    End Sub

    Private Function Gehostet(Of T As {Control, New})() As T
        Dim c As New T With {.Dock = DockStyle.Fill}
        oHost.Controls.Add(c)
        Return c
    End Function

    Private Function Items(iArt As Integer) As List(Of cls_Base64Item)
        Return clsFunctions.getAuftragBase64Item(oAuftrag.ID, iArt, 2, 0)
    End Function

    Private Shared Function Inhalt(oItem As cls_Base64Item) As String
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(oItem.ItemBase64)).TrimStart(ChrW(&HFEFF))
    End Function

    ''' <summary>The editor of frmTextcontrol, once the attachment has been loaded into it (on Shown).</summary>
    Private Shared Function Editor(f As Form) As TextBoxBase
        Dim tb = CType(f.Controls.Find("tb_Body", True)(0), TextBoxBase)
        Dim sw = Stopwatch.StartNew()
        While tb.Text = "" AndAlso sw.ElapsedMilliseconds < 3000
            Application.DoEvents() : Threading.Thread.Sleep(20)
        End While
        Return tb
    End Function

    Private Shared Function Knopf(f As Form, sName As String) As Button
        Return CType(f.Controls.Find(sName, True)(0), Button)
    End Function

    ''' <summary>The new order (MontageauftragsART 0) in the order window as OpenMdiForm opens it, on the tab sReiter.</summary>
    Private Function Auftragsfenster(oEinst As clsSettings, oNeu As cls_Auftrag, sReiter As String, Optional oCon As clsConnector = Nothing) As ALVEDOR.MOB.bribeLix.frmAuftragsbearbeitung
        Assert.True(clsFunctions.insertAuftrag(oNeu, 0))
        Dim f As New ALVEDOR.MOB.bribeLix.frmAuftragsbearbeitung(oEinst, If(oCon, New clsConnector(oEinst)), clsFunctions.getAuftragMaxID(0, 0), "AUFTRUEB=TRUE", -1, 0)
        f.Show()
        Dim oTab = Teil(Of Janus.Windows.UI.Tab.UITab)(f, "UiTab1")
        oTab.SelectedIndex = Enumerable.Range(0, oTab.TabPages.Count).First(Function(i) oTab.TabPages.Item(i).Key = sReiter)
        Return f
    End Function

    ' E6: in the order window the photo button opens the gallery, which opens frmPhotoCapture with the camera the
    ' device settings name (Motion C5/F5: the camera stand-in); its shutter hands the blank frame back. The photo
    ' is stored with the order, shown as a thumbnail and, clicked, in the large view.
    <Fact>
    Public Sub E6_Foto_AufgenommenUndInDerGalerie()
        Dim oEinst As New clsSettings With {.ALVEDORUserID = "MO", .GeraetIsMotionF5 = True, .CameraZoom = 1}
        Using f = Auftragsfenster(oEinst, New cls_Auftrag With {.Montageauftragsnummer = "E6"}, "TabPage_Sonstiges")
            oFenster.Enqueue(Sub(d)
                                 Knopf(d, "but_Auslöser").PerformClick()
                                 Knopf(d, "but_Schliessen").PerformClick()
                             End Sub)
            Knopf(f, "but_Sonstiges_ImageGallery").PerformClick()
            Dim oGalerie = Teil(Of ctrlImageGallery)(f, "myAuftragImageGallery")
            Dim oFoto As cls_Base64Item = Assert.Single(clsFunctions.getAuftragBase64Item(Teil(Of cls_Auftrag)(f, "myAuftrag").ID, 3, 0, 0))
            Assert.Equal("jpg", oFoto.ItemEndung)
            Assert.True(oFoto.ItemGroesse > 0, "Größe der Aufnahme")
            Dim oVorschau As Control = Assert.Single(Teil(Of FlowLayoutPanel)(oGalerie, "FlowPanel_VorhandeneBilder").Controls.Cast(Of Control))
            Ereignis(oVorschau.Controls(0), "Click")
            Dim pbAnzeige = Teil(Of PictureBox)(oGalerie, "pb_Anzeige")
            Assert.True(pbAnzeige.Visible)
            Assert.NotNull(pbAnzeige.Image)
            Assert.Equal(IO.Path.GetFileNameWithoutExtension(oFoto.ItemDateiname), Teil(Of TextBox)(oGalerie, "tb_Dateiname").Text)
            Assert.True(Teil(Of Button)(oGalerie, "but_BildLoeschen").Enabled)
        End Using
    End Sub

    ' E7: a stroke drawn with the pen on the sheet is stored as a note (picture and ink); opened again, the note
    ' brings its stroke back and a further stroke is saved into the same note.
    <Fact>
    Public Sub E7_Notiz_GezeichnetUndBehalten()
        Dim oNotiz = Gehostet(Of ctrlNotepad)()
        oNotiz.Init(objSettings, Nothing, oAuftrag, 0)
        Dim pnlBlatt = Teil(Of Panel)(oNotiz, "Panel_NotizContainer")
        Ereignis(pnlBlatt, "MouseDown", 20, 20) : Ereignis(pnlBlatt, "MouseMove", 60, 40) : Ereignis(pnlBlatt, "MouseMove", 90, 80) : Ereignis(pnlBlatt, "MouseUp", 90, 80)
        Teil(Of Button)(oNotiz, "but_Speichern").PerformClick()
        Dim oGespeichert As cls_Base64Item = Assert.Single(Items(4))
        Assert.Equal("gif", oGespeichert.ItemEndung)
        oNotiz.DisposeItems() : oNotiz.Dispose()

        oNotiz = Gehostet(Of ctrlNotepad)()
        oNotiz.Init(objSettings, Nothing, oAuftrag, 0)
        Ereignis(Assert.Single(Teil(Of FlowLayoutPanel)(oNotiz, "FlowPanel_VorhandeneNotizen").Controls.Cast(Of Control)).Controls(0), "Click")
        Dim oInk As Microsoft.Ink.Ink = Teil(Of Microsoft.Ink.InkCollector)(oNotiz, "icMain").Ink
        Assert.Equal({New PointF(20, 20), New PointF(60, 40), New PointF(90, 80)}, Assert.Single(oInk.Strokes).Points)
        pnlBlatt = Teil(Of Panel)(oNotiz, "Panel_NotizContainer")
        Ereignis(pnlBlatt, "MouseDown", 10, 90) : Ereignis(pnlBlatt, "MouseUp", 50, 90)
        Teil(Of Button)(oNotiz, "but_Speichern").PerformClick()
        Dim oNeu As New Microsoft.Ink.Ink
        oNeu.Load(Text.Encoding.UTF8.GetBytes(Assert.Single(Items(4)).ItemInkBase64))
        Assert.Equal(2, oNeu.Strokes.Count)
        oNotiz.DisposeItems()
    End Sub

    ' E8: files are attached (file dialog), saved to a folder, renamed, opened monitored (the desktop's program
    ' for the file changes it, Übernehmen takes the change back) and deleted.
    <Fact>
    Public Sub E8_Anhaenge_HinzufuegenSpeichernUmbenennenUeberwachtLoeschen()
        IO.File.WriteAllText(sDateien & "Bericht.txt", "Zeile eins")
        IO.File.WriteAllText(sDateien & "Plan.pdf", "%PDF-1.4")
        OeffnenMit("printf ' und zwei' >> ""$1""")
        Dim oAnh = Gehostet(Of ctrlAttachments)()
        oAnh.Init(objSettings, Nothing, oAuftrag, 0)
        Dim lv = Teil(Of ListView)(oAnh, "ListView_Dateien")
        Dim contDatei = Teil(Of UIContextMenu)(oAnh, "cont_Datei")

        oFenster.Enqueue(Sub(f)
                             Dim oDialog As Object = f.GetType().GetField("owner", BF).GetValue(f)
                             Teil(Of ComboBox)(oDialog, "fileNameComboBox").Text = """" & sDateien & "Bericht.txt"" """ & sDateien & "Plan.pdf"""
                             Teil(Of Button)(oDialog, "openSaveButton").PerformClick()
                         End Sub)
        Befehl(contDatei, "Datei_Hinzufuegen")
        Assert.Equal({"Bericht.txt", "Plan.pdf"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        Assert.All(Items(-1), Sub(i) Assert.Equal(5, i.Art))

        ' a cleared name is refused even when an edited description enabled saving; the attachment keeps its name
        For Each li As ListViewItem In lv.Items : li.Selected = li.Text = "Plan.pdf" : Next
        Teil(Of TextBox)(oAnh, "tb_Dateiname").Text = ""
        Teil(Of TextBox)(oAnh, "tb_Beschreibung").Text = "Grundriss"
        Teil(Of Button)(oAnh, "but_Speichern").PerformClick()
        Assert.Equal({"Bericht.txt", "Plan.pdf"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        Assert.Equal("Ungültige Zeichen im Dateinamen", Assert.Single(Meldungen))
        Meldungen.TryDequeue(Nothing)

        Dim sZiel As String = sDateien & "Ablage"
        IO.Directory.CreateDirectory(sZiel)
        For Each li As ListViewItem In lv.Items : li.Selected = True : Next
        oFenster.Enqueue(Sub(f)
                             Dim oDialog As Object = f.GetType().GetField("owner", BF).GetValue(f)
                             oDialog.GetType().GetField("selectedPath", BF).SetValue(oDialog, sZiel)
                             Teil(Of Button)(oDialog, "okButton").PerformClick()
                         End Sub)
        Befehl(contDatei, "Datei_Speichern")
        Assert.Equal("Zeile eins", IO.File.ReadAllText(sZiel & "/Bericht.txt"))
        Assert.Equal("%PDF-1.4", IO.File.ReadAllText(sZiel & "/Plan.pdf"))

        For Each li As ListViewItem In lv.Items : li.Selected = li.Text = "Bericht.txt" : Next
        Teil(Of TextBox)(oAnh, "tb_Dateiname").Text = "Tagesbericht"
        Teil(Of Button)(oAnh, "but_Speichern").PerformClick()
        Assert.Contains("Tagesbericht.txt", lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        For Each li As ListViewItem In lv.Items : li.Selected = li.Text = "Tagesbericht.txt" : Next
        oFenster.Enqueue(Sub(f)
                             Dim butUebernehmen = Knopf(f, "but_Uebernehmen")
                             Dim sw = Stopwatch.StartNew()
                             While Not (butUebernehmen.Enabled AndAlso IO.File.ReadAllText(Teil(Of TextBox)(f, "tb_UeberwPfad").Text).EndsWith("zwei")) AndAlso sw.ElapsedMilliseconds < 5000
                                 Application.DoEvents() : Threading.Thread.Sleep(20)
                             End While
                             butUebernehmen.PerformClick()
                         End Sub)
        Befehl(contDatei, "Datei_Öffnen")
        Assert.Equal("Zeile eins und zwei", Inhalt(Items(-1).Single(Function(i) i.ItemDateiname = "Tagesbericht.txt")))

        For Each li As ListViewItem In lv.Items : li.Selected = True : Next
        Befehl(contDatei, "Datei_Loeschen")
        Assert.Empty(lv.Items)
        Assert.Empty(Items(-1))
        Assert.True(Meldungen.All(Function(s) s.StartsWith("Es wurde(n) 2 Datei(en) erfolgreich abgespeichert.")), String.Join(vbLf, Meldungen))
    End Sub

    ''' <summary>A text attachment of the order (internal editor on), listed and selected in the attachment control.</summary>
    Private Function Textanhang(sInhalt As String, Optional sDatei As String = "Notiz.txt") As ctrlAttachments
        IO.File.WriteAllText(sDateien & sDatei, sInhalt)
        Assert.True(clsFunctions.insertAuftragBase64ItemAddToAttachments(New IO.FileInfo(sDateien & sDatei), oAuftrag.ID, "Anhang", 5, "MO", 2, 0))
        objSettings.Anhang_TXT_Intern = True : objSettings.Anhang_RTF_Intern = True
        Dim oAnh = Gehostet(Of ctrlAttachments)()
        oAnh.Init(objSettings, Nothing, oAuftrag, 0)
        Teil(Of ListView)(oAnh, "ListView_Dateien").Items(0).Selected = True
        Return oAnh
    End Function

    ' E8: a text attachment opened in the internal editor: Übernehmen writes the edited text back; Verwerfen after
    ' an edit asks first, and the attachment stays as it was. A new text document from "Neu" becomes an attachment.
    <Fact>
    Public Sub E8_Textanhang_UebernehmenUndVerwerfen()
        Dim oAnh = Textanhang("Anfang")
        Dim lv = Teil(Of ListView)(oAnh, "ListView_Dateien")

        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             Assert.Equal("Anfang", tb.Text)
                             tb.Select(tb.TextLength, 0) : tb.SelectedText = " und Ende"
                             Assert.EndsWith(" *", f.Text)
                             Knopf(f, "but_Uebernehmen").PerformClick()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Dim oItem As cls_Base64Item = Assert.Single(Items(5))
        Assert.Equal("Anfang und Ende", Inhalt(oItem))
        Assert.Equal(oItem.ItemGroesse, CLng(Convert.FromBase64String(oItem.ItemBase64).Length))

        lv.Items(0).Selected = True
        Dim bOffen As Boolean
        JaAntworten = 1
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             tb.SelectAll() : tb.SelectedText = "verworfen"
                             Knopf(f, "but_Verwerfen").PerformClick()
                             bOffen = f.Visible
                             If bOffen Then f.Close()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.False(bOffen, "Verwerfen (bestätigt) schließt den Editor")
        Assert.Equal("Die Änderungen gehen verloren. Wirklich verwerfen?", Assert.Single(Meldungen))
        Assert.Equal("Anfang und Ende", Inhalt(Assert.Single(Items(5))))

        oFenster.Enqueue(Sub(f)
                             CType(f.Controls.Find("tb_Body", True)(0), TextBoxBase).Text = "Neues Dokument"
                             Knopf(f, "but_Uebernehmen").PerformClick()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Neu"), "Neu_TXT")
        Assert.Equal("Neues Dokument", Inhalt(Items(5).Single(Function(i) i.ID <> oItem.ID AndAlso i.ItemEndung = "txt")))
        Assert.Equal(2, lv.Items.Count)
    End Sub

    ''' <summary>The answer typed into the next input box.</summary>
    Private Sub Eingabe(sText As String)
        oFenster.Enqueue(Sub(d)
                             d.Controls.OfType(Of TextBox).Single().Text = sText
                             CType(d.AcceptButton, Button).PerformClick()
                         End Sub)
    End Sub

    ' E8: in the internal editor Suchen right after opening an RTF attachment selects the first hit, Bearbeiten →
    ' Ersetzen replaces every hit and the editor goes on; Übernehmen stores the text.
    <Fact>
    Public Sub E8_Textanhang_SuchenErsetzen()
        Dim oAnh = Textanhang("{\rtf1 Kessel pruefen, Kessel reinigen\par}", "Notiz.rtf")
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             Eingabe("Kessel")
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Find").PerformClick()
                             Assert.Equal((0, "Kessel"), (tb.SelectionStart, tb.SelectedText))
                             Eingabe("Kessel") : Eingabe("Therme")
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Replace").PerformClick()
                             Assert.Equal("Therme pruefen, Therme reinigen", tb.Text)
                             Knopf(f, "but_Uebernehmen").PerformClick()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.Equal({"2 Ersetzung(en)."}, Meldungen)
        Assert.Contains("Therme pruefen, Therme reinigen\par", Inhalt(Assert.Single(Items(5))))
    End Sub

    ' E8: Abbrechen at "Ersetzen durch:" replaces nothing; an empty replacement given on purpose removes the hits.
    <Fact>
    Public Sub E8_Textanhang_ErsetzenAbbrechen()
        Dim oAnh = Textanhang("{\rtf1 Ventil tauschen, Ventil pruefen\par}", "Notiz.rtf")
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             Eingabe("Ventil")
                             oFenster.Enqueue(Sub(d) CType(d.CancelButton, Button).PerformClick())
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Replace").PerformClick()
                             Assert.Equal("Ventil tauschen, Ventil pruefen", tb.Text)
                             Eingabe("Ventil ") : Eingabe("")
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Replace").PerformClick()
                             Assert.Equal("tauschen, pruefen", tb.Text)
                             f.Close()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.Equal({"2 Ersetzung(en)."}, Meldungen)
    End Sub

    ' E8: after a replace, a cut line and typing, Rückgängig three times gives back each earlier text and Wiederholen
    ' the replaced one.
    <Fact>
    Public Sub E8_Textanhang_RueckgaengigWiederholen()
        Dim oAnh = Textanhang("{\rtf1 Heizk\'f6rper entl\'fcften.\par Ventil tauschen.\par}", "Notiz.rtf")
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             Dim Menue = Sub(sName As String) Teil(Of ToolStripMenuItem)(f, sName).PerformClick()
                             Dim sTexte As New List(Of String) From {tb.Text}
                             Eingabe("Heizkörper") : Eingabe("Radiator")
                             Menue("mnuEdit_Replace") : sTexte.Add(tb.Text)
                             tb.Select(tb.Text.IndexOf("Ventil"), "Ventil tauschen.".Length)
                             Menue("mnuEdit_Cut") : sTexte.Add(tb.Text)
                             For Each c As Char In "neu"   ' typed: the characters as the keyboard sends them
                                 GetType(Control).GetMethod("WndProc", BF).Invoke(tb, {Message.Create(tb.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
                             Next
                             sTexte.Add(tb.Text)
                             Assert.Equal({"Heizkörper entlüften." & vbLf & "Ventil tauschen.", "Radiator entlüften." & vbLf & "Ventil tauschen.",
                                           "Radiator entlüften." & vbLf, "Radiator entlüften." & vbLf & "neu"}, sTexte)
                             For i = 2 To 0 Step -1
                                 Menue("mnuEdit_Undo")
                                 Assert.Equal(sTexte(i), tb.Text)
                             Next
                             Menue("mnuEdit_Redo")
                             Assert.Equal(sTexte(1), tb.Text)
                             f.Close()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
    End Sub

    Private Const FormatText As String = "{\rtf1 Kessel pruefen\par Ventil tauschen\par Filter reinigen\par}"

    ''' <summary>Selects sWort and makes it bold through the text context menu's Zeichen… (the font dialog's style Bold).</summary>
    Private Sub Fett(f As Form, tb As TextBoxBase, sWort As String)
        tb.Select(tb.Text.IndexOf(sWort), sWort.Length)
        tb.ContextMenuStrip.Show(tb, Point.Empty)
        tb.ContextMenuStrip.Close()
        oFenster.Enqueue(Sub(d)
                             Dim oDialog As Object = d.GetType().GetField("owner", BF).GetValue(d)
                             Teil(Of ListBox)(oDialog, "fontstyleListBox").SelectedItem = "Bold"
                             Teil(Of Button)(oDialog, "okButton").PerformClick()
                         End Sub)
        Teil(Of ToolStripMenuItem)(f, "ContextMenu_Text_Character").PerformClick()
        Assert.True(CType(tb, RichTextBox).SelectionFont.Bold)
    End Sub

    ' E8: line 2 of an RTF attachment made bold through Zeichen… alone is a change: the title gets " *", Verwerfen asks.
    <Fact>
    Public Sub E8_Textanhang_FormatIstAenderung()
        Dim oAnh = Textanhang(FormatText, "Notiz.rtf")
        Dim sTitel As String = "", bOffen As Boolean
        oFenster.Enqueue(Sub(f)
                             Fett(f, Editor(f), "Ventil tauschen")
                             sTitel = f.Text
                             Knopf(f, "but_Verwerfen").PerformClick()
                             bOffen = f.Visible
                             f.Close()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.EndsWith(" *", sTitel)
        Assert.True(bOffen, "Verwerfen (nicht bestätigt) lässt den Editor offen")
        Assert.Equal("Die Änderungen gehen verloren. Wirklich verwerfen?", Assert.Single(Meldungen))
    End Sub

    ' E8: bold on line 2, then " OK" typed at the end of line 3: Rückgängig once takes back the typing and keeps the
    ' bold, a second time the bold too.
    <Fact>
    Public Sub E8_Textanhang_FormatRueckgaengig()
        Dim oAnh = Textanhang(FormatText, "Notiz.rtf")
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             Dim sText As String = tb.Text
                             Dim Stand = Function() As (String, Boolean)
                                             tb.Select(sText.IndexOf("Ventil"), 6)
                                             Return (tb.Text, CType(tb, RichTextBox).SelectionFont.Bold)
                                         End Function
                             Fett(f, tb, "Ventil tauschen")
                             tb.Select(sText.Length, 0)
                             For Each c As Char In " OK"   ' typed: the characters as the keyboard sends them
                                 GetType(Control).GetMethod("WndProc", BF).Invoke(tb, {Message.Create(tb.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
                             Next
                             Assert.Equal((sText & " OK", True), Stand())
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Undo").PerformClick()
                             Assert.Equal((sText, True), Stand())
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Undo").PerformClick()
                             Assert.Equal((sText, False), Stand())
                             f.Close()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
    End Sub

    ' E8: Datei → Export writes a copy of the edited text; the attachment stays unsaved, so Verwerfen still asks.
    <Fact>
    Public Sub E8_Textanhang_ExportUndVerwerfen()
        Dim oAnh = Textanhang("Anfang")
        Dim bOffen As Boolean
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             tb.Select(tb.TextLength, 0) : tb.SelectedText = " und Ende"
                             oFenster.Enqueue(Sub(d)
                                                  Dim oDialog As Object = d.GetType().GetField("owner", BF).GetValue(d)
                                                  Teil(Of ComboBox)(oDialog, "fileNameComboBox").Text = sDateien & "Kopie.txt"
                                                  Teil(Of Button)(oDialog, "openSaveButton").PerformClick()
                                              End Sub)
                             Teil(Of ToolStripMenuItem)(f, "mnuFile_Export").PerformClick()
                             Knopf(f, "but_Verwerfen").PerformClick()
                             bOffen = f.Visible
                             f.Close()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.Equal("Anfang und Ende", IO.File.ReadAllText(sDateien & "Kopie.txt"))
        Assert.True(bOffen, "Verwerfen (nicht bestätigt) lässt den Editor offen")
        Assert.Equal("Die Änderungen gehen verloren. Wirklich verwerfen?", Assert.Single(Meldungen))
        Assert.Equal("Anfang", Inhalt(Assert.Single(Items(5))))
    End Sub

    ' E8: line 1 of an RTF attachment centred through the context menu's "Absatz…" is a change and an undo step;
    ' Übernehmen stores it with \qc, and opened again line 1 is centred, line 2 still left.
    <Fact>
    Public Sub E8_Textanhang_AbsatzZentriert()
        Dim oAnh = Textanhang("{\rtf1 Wartungsbericht\par Kessel gereinigt.\par}", "Notiz.rtf")
        Dim Ausrichtung = Function(tb As TextBoxBase, iZeile As Integer)
                              tb.Select(tb.GetFirstCharIndexFromLine(iZeile), 0)
                              Return CType(tb, RichTextBox).SelectionAlignment
                          End Function
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             tb.Select(3, 0)
                             tb.ContextMenuStrip.Show(tb, Point.Empty)
                             tb.ContextMenuStrip.Close()
                             oFenster.Enqueue(Sub(d)
                                                  d.Controls.OfType(Of ComboBox).Single().SelectedItem = "Zentriert"
                                                  CType(d.AcceptButton, Button).PerformClick()
                                              End Sub)
                             Teil(Of ToolStripMenuItem)(f, "ContextMenu_Text_Paragraph").PerformClick()
                             Assert.EndsWith(" *", f.Text)
                             Assert.Equal(HorizontalAlignment.Center, Ausrichtung(tb, 0))
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Undo").PerformClick()
                             Assert.Equal(HorizontalAlignment.Left, Ausrichtung(tb, 0))
                             Teil(Of ToolStripMenuItem)(f, "mnuEdit_Redo").PerformClick()
                             Assert.Equal(HorizontalAlignment.Center, Ausrichtung(tb, 0))
                             Knopf(f, "but_Uebernehmen").PerformClick()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.Matches("\\qc (\\f\d+|\\fs\d+|\s)*Wartungsbericht", Inhalt(Assert.Single(Items(5))))
        Dim aZeilen As HorizontalAlignment() = Nothing
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             aZeilen = {Ausrichtung(tb, 0), Ausrichtung(tb, 1)}
                             f.Close()
                         End Sub)
        Teil(Of ListView)(oAnh, "ListView_Dateien").Items(0).Selected = True
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.Equal({HorizontalAlignment.Center, HorizontalAlignment.Left}, aZeilen)
    End Sub

    ''' <summary>Right click into the text at iPos, Tabelle einfügen with 3 rows and 2 columns.</summary>
    Private Sub Tabelle3x2(f As Form, tb As TextBoxBase, iPos As Integer)
        tb.Select(iPos, 0)
        tb.ContextMenuStrip.Show(tb, Point.Empty)
        tb.ContextMenuStrip.Close()
        Eingabe("3x2")
        Teil(Of ToolStripMenuItem)(f, "ContextMenu_Text_InsertTable").PerformClick()
    End Sub

    ''' <summary>Puts the caret at iPos, clicks the Tabelle menu's entry and gives what it selected.</summary>
    Private Function Markiert(f As Form, tb As TextBoxBase, iPos As Integer, sEintrag As String) As String
        tb.Select(iPos, 0)
        Teil(Of ToolStripMenuItem)(f, sEintrag).PerformClick()
        Return tb.SelectedText
    End Function

    ' E8: the text context menu inserts a 3x2 table at the end of the last line and in the middle of a line of an RTF
    ' attachment and into a new empty document: rows of cells between tabs, which Tabelle → Markieren selects as cell,
    ' row and table; saved and opened again the rows are still the table's.
    <Fact>
    Public Sub E8_Textanhang_Tabelle()
        Dim oAnh = Textanhang("{\rtf1 Kessel pruefen\par Therme reinigen\par}", "Notiz.rtf")
        Dim sText As String = "Kessel" & vbLf & "Wand" & vbTab & "Boden" & vbLf & vbTab & vbLf & vbTab & vbLf & vbLf & " pruefen" & vbLf & "Therme reinigen" & vbLf & vbTab & vbLf & vbTab & vbLf & vbTab & vbLf & vbLf
        Dim Zellen = Sub(f As Form, tb As TextBoxBase)
                         Assert.Equal(sText, tb.Text)
                         Assert.Equal("Wand", Markiert(f, tb, 9, "mnuTable_Select_Cell"))
                         Assert.Equal("Wand" & vbTab & "Boden", Markiert(f, tb, 14, "mnuTable_Select_Row"))
                         Assert.Equal("Wand" & vbTab & "Boden" & vbLf & vbTab & vbLf & vbTab, Markiert(f, tb, 7, "mnuTable_Select_Table"))
                         Assert.Equal(vbTab & vbLf & vbTab & vbLf & vbTab, Markiert(f, tb, sText.LastIndexOf(vbTab), "mnuTable_Select_Table"))
                     End Sub
        oFenster.Enqueue(Sub(f)
                             Dim tb = Editor(f)
                             Tabelle3x2(f, tb, tb.TextLength)
                             Tabelle3x2(f, tb, 6)
                             tb.Select(7, 0) : tb.SelectedText = "Wand"
                             tb.Select(12, 0) : tb.SelectedText = "Boden"
                             Zellen(f, tb)
                             Knopf(f, "but_Uebernehmen").PerformClick()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")
        Assert.Matches("\\intbl\s*Wand(\\f\d+|\\fs\d+|\s)*\\cell Boden\s*\\cell\\row", Inhalt(Assert.Single(Items(5))))
        oFenster.Enqueue(Sub(f)
                             Zellen(f, Editor(f))
                             f.Close()
                         End Sub)
        Teil(Of ListView)(oAnh, "ListView_Dateien").Items(0).Selected = True
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Öffnen")

        oFenster.Enqueue(Sub(f)
                             Dim tb = CType(f.Controls.Find("tb_Body", True)(0), TextBoxBase)
                             Tabelle3x2(f, tb, 0)
                             Assert.Equal(vbTab & vbLf & vbTab & vbLf & vbTab & vbLf & vbLf, tb.Text)
                             Assert.Equal(vbTab & vbLf & vbTab & vbLf & vbTab, Markiert(f, tb, 0, "mnuTable_Select_Table"))
                             Knopf(f, "but_Uebernehmen").PerformClick()
                         End Sub)
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Neu"), "Neu_RTF")
        Dim sNeu As String = Inhalt(Items(5).Single(Function(i) i.ItemDateiname.StartsWith("Dokument")))
        Assert.Equal((3, 3), (sNeu.Split({"\intbl"}, 0).Length - 1, sNeu.Split({"\cell\row"}, 0).Length - 1))
    End Sub

    ' Rules of the detail fields in notes and photos: a new name is cleaned while typing, enables saving of the
    ' details (the note's own button for it, not the ink's) and is stored with the kept extension.
    <Fact>
    Public Sub Regeln_NotizUndFoto_Umbenennen()
        Dim oNotiz = Gehostet(Of ctrlNotepad)()
        oNotiz.Init(objSettings, Nothing, oAuftrag, 0)
        Dim pnlBlatt = Teil(Of Panel)(oNotiz, "Panel_NotizContainer")
        Ereignis(pnlBlatt, "MouseDown", 5, 5) : Ereignis(pnlBlatt, "MouseUp", 30, 30)
        Teil(Of Button)(oNotiz, "but_Speichern").PerformClick()
        Ereignis(Teil(Of FlowLayoutPanel)(oNotiz, "FlowPanel_VorhandeneNotizen").Controls(0).Controls(0), "Click")
        Dim butZusatz = Teil(Of Button)(oNotiz, "but_SpeichernZusatz")
        Assert.False(butZusatz.Enabled)
        Teil(Of TextBox)(oNotiz, "tb_Dateiname").Text = "Skizze: Bad"
        Assert.Equal("Skizze_ Bad", Teil(Of TextBox)(oNotiz, "tb_Dateiname").Text)
        Assert.True(butZusatz.Enabled)
        butZusatz.PerformClick()
        Assert.Equal("Skizze_ Bad.gif", Assert.Single(Items(4)).ItemDateiname)
        oNotiz.DisposeItems() : oNotiz.Dispose()

        Dim oGalerie = Gehostet(Of ctrlImageGallery)()
        AddHandler oGalerie.BildAufnahmeStarten, Sub() oGalerie.saveBitmapExt(New Bitmap(40, 30))
        oGalerie.Init(objSettings, Nothing, oAuftrag, 0)
        Ereignis(Teil(Of FlowLayoutPanel)(oGalerie, "FlowPanel_VorhandeneBilder").Controls(0).Controls(0), "Click")
        Teil(Of TextBox)(oGalerie, "tb_Dateiname").Text = "Küche & Bad"
        Teil(Of TextBox)(oGalerie, "tb_Beschreibung").Text = "<Wand>"
        Teil(Of Button)(oGalerie, "but_Speichern").PerformClick()
        Dim oFoto As cls_Base64Item = Assert.Single(Items(3))
        Assert.Equal("Küche  Bad.jpg", oFoto.ItemDateiname)
        Assert.Equal("Wand", oFoto.ItemBeschreibung)
        Teil(Of Button)(oGalerie, "but_BildLoeschen").PerformClick()
        Assert.Empty(Items(3))
        Assert.Empty(Teil(Of FlowLayoutPanel)(oGalerie, "FlowPanel_VorhandeneBilder").Controls)
    End Sub

    ' Rules of the attachment list: signatures are not listed; only photos, notes and other attachments can be
    ' deleted (the rest is named in a message); an archived order allows no adding or deleting.
    <Fact>
    Public Sub Regeln_Anhaenge_LoeschenNurErlaubteArtenUndNichtImArchiv()
        For Each iArt As Integer In {1, 3, 5, 6}
            Assert.True(clsFunctions.insertAuftragBase64Item(New cls_Base64Item With {.fk_MontAuftragID = oAuftrag.ID, .Art = iArt,
                .ItemBase64 = "QQ==", .ItemDateiname = "Art" & iArt & ".pdf", .ItemEndung = "pdf", .CreateDate = Date.Now}, 2, 0))
        Next
        Dim oAnh = Gehostet(Of ctrlAttachments)()
        oAnh.Init(objSettings, Nothing, oAuftrag, 0)
        Dim lv = Teil(Of ListView)(oAnh, "ListView_Dateien")
        Assert.Equal({"Art3.pdf", "Art5.pdf", "Art6.pdf"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        For Each li As ListViewItem In lv.Items : li.Selected = True : Next
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Loeschen")
        Assert.Equal({1, 6}, Items(-1).Select(Function(i) i.Art).OrderBy(Function(a) a))
        Assert.Contains("Art6.pdf", Assert.Single(Meldungen))
        oAnh.Dispose()

        ' the same order as an archived one
        Assert.True(clsFunctions.copyAuftragToHistory(oAuftrag.ID, 2))
        Dim oArchiv As cls_Auftrag = clsFunctions.getAuftrag("4711", 2, 1)
        oAnh = Gehostet(Of ctrlAttachments)()
        oAnh.Init(objSettings, Nothing, oArchiv, 1)
        Assert.False(Teil(Of Button)(oAnh, "but_Neu").Enabled)
        lv = Teil(Of ListView)(oAnh, "ListView_Dateien")
        lv.Items(0).Selected = True
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Loeschen")
        Befehl(Teil(Of UIContextMenu)(oAnh, "cont_Datei"), "Datei_Hinzufuegen")
        Assert.Single(clsFunctions.getAuftragBase64Item(oArchiv.ID, 6, 2, 1))
        Assert.Equal(2, Meldungen.Where(Function(s) s = "Diese Funktion ist bei historischen Belegen nicht möglich.").Count())
    End Sub

    ' Rule of monitored opening: taken back unchanged, an attachment keeps its transfer exclusion
    ' (UebertragungsArt 1); changed, it is sent again (0).
    <Fact>
    Public Sub Regeln_UeberwachtOeffnen_UebertragungsartNachInhalt()
        For Each sName As String In {"gleich.pdf", "anders.pdf"}
            Assert.True(clsFunctions.insertAuftragBase64Item(New cls_Base64Item With {.fk_MontAuftragID = oAuftrag.ID, .Art = 5,
                .ItemBase64 = Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("%PDF")), .ItemDateiname = sName, .ItemEndung = "pdf",
                .CreateDate = Date.Now, .UebertragungsArt = 1}, 2, 0))
        Next
        For Each oItem As cls_Base64Item In Items(5)
            Dim bAendern As Boolean = oItem.ItemDateiname = "anders.pdf"
            OeffnenMit(If(bAendern, "printf %s -neu >> ""$1""", "true"))
            Using f As New frmOeffnenUeberwacht
                f.Init(objSettings, Nothing, oAuftrag, oItem, 2, 0)
                AddHandler f.Shown, Sub()
                                        Dim butUebernehmen = Knopf(f, "but_Uebernehmen")
                                        Dim sw = Stopwatch.StartNew()
                                        While Not (butUebernehmen.Enabled AndAlso (Not bAendern OrElse IO.File.ReadAllText(Teil(Of TextBox)(f, "tb_UeberwPfad").Text).EndsWith("-neu"))) AndAlso sw.ElapsedMilliseconds < 5000
                                            Application.DoEvents() : Threading.Thread.Sleep(20)
                                        End While
                                        butUebernehmen.PerformClick()
                                    End Sub
                f.ShowDialog()
                Assert.True(f.bÄnderungDurchgeführt)
            End Using
        Next
        Assert.Equal(1, Items(5).Single(Function(i) i.ItemDateiname = "gleich.pdf").UebertragungsArt)
        Assert.Equal(0, Items(5).Single(Function(i) i.ItemDateiname = "anders.pdf").UebertragungsArt)
        Assert.Equal("%PDF-neu", Inhalt(Items(5).Single(Function(i) i.ItemDateiname = "anders.pdf")))

        ' the assistant's billing address follows the billing number: with none, the order's own billing fields
        Using f As New frmOeffnenUeberwacht
            f.Init(objSettings, Nothing, New cls_Auftrag With {.AdrNrGes = "K1", .RechName = "Muster GmbH", .RechPLZ = "12345", .RechOrt = "Berlin"}, Items(5)(0), 2, 0)
            Assert.Equal("Muster GmbH, 12345 Berlin", Teil(Of TextBox)(f, "tb_Rechnungsadresse").Text)
        End Using

        ' Übernehmen while the file is not there (the editor is just saving it anew) is refused, and the monitoring goes on
        OeffnenMit("true")
        Using f As New frmOeffnenUeberwacht
            f.Init(objSettings, Nothing, oAuftrag, Items(5)(0), 2, 0)
            AddHandler f.Shown, Sub()
                                    Dim butUebernehmen = Knopf(f, "but_Uebernehmen")
                                    Dim sw = Stopwatch.StartNew()
                                    While Not butUebernehmen.Enabled AndAlso sw.ElapsedMilliseconds < 5000
                                        Application.DoEvents() : Threading.Thread.Sleep(20)
                                    End While
                                    IO.File.Delete(Teil(Of TextBox)(f, "tb_UeberwPfad").Text)
                                    butUebernehmen.PerformClick()
                                    sw.Restart()
                                    While butUebernehmen.Enabled AndAlso sw.ElapsedMilliseconds < 2000
                                        Application.DoEvents() : Threading.Thread.Sleep(20)
                                    End While
                                    f.Close()
                                End Sub
            f.ShowDialog()
            Assert.False(f.bÄnderungDurchgeführt)
            Assert.Equal("Zugriff nicht möglich", Teil(Of Label)(f, "lbl_UeberwZugriff").Text)
        End Using
    End Sub

    ' E9: for an order of a project the order's context panel names the project, its extra infos and addresses; the
    ' order's pinboard is the project's board on the server (seed: one entry), and a message sent there is added.
    <Fact>
    Public Sub E9_Vorgangsinfo_und_Pinnwand()
        Using oServer As New ServerFixture()
            Dim oEinst As clsSettings = oServer.Einstellungen("monteur1", "geheim1")
            oEinst.ALVEDORUserID = "MO" : oEinst.BuBoDefinition = 1
            Assert.True(clsFunctions.insertProjekt(New cls_Projekt With {.ProjNr = "P-2025-001", .ProjAdr = "K10002", .RechAdr = "K10003", .Info1 = "EG", .Info2 = "Heizung", .Info3 = "Bad"}))
            Using f = Auftragsfenster(oEinst, New cls_Auftrag With {.Montageauftragsnummer = "E9", .VorgangsArt = 1, .VorgangsNr = "P-2025-001", .AdrNrGes = "K10002"},
                                      "TabPage_Sonstiges", oServer.Connector("monteur1", "geheim1"))
                Knopf(f, "but_Sonstiges_Vorgangsinfo").PerformClick()
                Dim oInfo As Control = Teil(Of Control)(f, "myAuftragVorgangsbrowser")
                Assert.Equal({"Projekt", "P-2025-001", "EG / Heizung / Bad", "Projekt/Lieferadresse: K10002", "Rechnungsadresse: K10003"},
                             {"lbl_Vorgangsart", "lbl_VorgangsNr", "lbl_Zusatzinfos", "llbl_ProjektAdr", "llbl_RechnungsAdr"}.Select(Function(n) Teil(Of Control)(oInfo, n).Text))

                Knopf(f, "but_Sonstiges_Pinnwand").PerformClick()
                Dim oPin As Control = Teil(Of Control)(f, "myAuftragPinnwand")
                Assert.Equal("Pinnwand Projekt P-2025-001 - Baustelle EFH Schmidt", Teil(Of Label)(oPin, "lbl_Kopf").Text)
                Dim lv = Teil(Of ListView)(oPin, "lv_Einträge")
                Assert.Single(lv.Items)
                Teil(Of TextBox)(oPin, "tb_Nachricht").Text = "Material liegt bereit"
                Teil(Of Button)(oPin, "but_Senden").PerformClick()
                Assert.Equal(2, lv.Items.Count)
                Assert.Equal("Material liegt bereit", lv.Items(0).SubItems(2).Text)
                Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
            End Using
        End Using
    End Sub

    ' E11: the device settings choose the pad; the order window's signature buttons open its window (signotec
    ' pad, touchpad), technician and customer sign there, the signatures are stored as the order's Base64 items,
    ' shown in the order window and deleted by its delete buttons.
    <Fact>
    Public Sub E11_Unterschriften_SignPadUndTouchpad()
        For Each bTouchpad As Boolean In {False, True}
            Dim iVorher As Integer = Meldungen.Count
            Dim oEinst As New clsSettings With {.ALVEDORUserID = "MO", .UseSignotecSignPadNeuSigma = Not bTouchpad, .UseSignTouchpad = bTouchpad}
            Using f = Auftragsfenster(oEinst, New cls_Auftrag With {.Montageauftragsnummer = "E11" & bTouchpad, .MOBStatus = 400}, "TabPage_Abschluss")
                Dim iID As Integer = Teil(Of cls_Auftrag)(f, "myAuftrag").ID
                For Each sFeld As String In {"UntMont", "UntKunde"}
                    oFenster.Enqueue(Sub(d)
                                         If bTouchpad Then
                                             Dim gb = Teil(Of Control)(d, "gb_Unterschrift")
                                             Ereignis(gb, "MouseDown", 10, 10) : Ereignis(gb, "MouseMove", 80, 40) : Ereignis(gb, "MouseUp", 80, 40)
                                         End If
                                         Knopf(d, "but_Unt_Activate").PerformClick()
                                     End Sub)
                    Teil(Of Button)(f, "but_" & sFeld & "_Activate").PerformClick()
                Next
                Assert.Single(clsFunctions.getAuftragBase64Item(iID, 2, 0, 0))
                Dim oKunde As cls_Base64Item = Assert.Single(clsFunctions.getAuftragBase64Item(iID, 1, 0, 0))
                Assert.Equal(If(bTouchpad, "Unterschrift_Kunde.gif", "Unterschrift_Kunde.jpg"), oKunde.ItemDateiname)
                Assert.NotNull(Teil(Of PictureBox)(f, "pbUnterschriftMonteur").Image)
                Assert.NotNull(Teil(Of PictureBox)(f, "pbUnterschriftKunde").Image)
                JaAntworten = 2
                Teil(Of Button)(f, "but_UntMont_delete").PerformClick()
                Teil(Of Button)(f, "but_UntKunde_delete").PerformClick()
                Assert.Empty(clsFunctions.getAuftragBase64Item(iID, -1, 0, 0).Where(Function(i) i.Art = 1 OrElse i.Art = 2))
                Assert.Null(Teil(Of PictureBox)(f, "pbUnterschriftKunde").Image)
                ' the pad window asks nothing more once the signature is stored
                Assert.Equal({"Wollen Sie die Monteur-Unterschrift wirklich löschen ?", "Wollen Sie die Kunden-Unterschrift wirklich löschen ?"}, Meldungen.Skip(iVorher))
            End Using
        Next
    End Sub

    ' E7: when the pen collector cannot be created on the sheet, a note is still opened from its thumbnail with
    ' its details, so that it can be renamed.
    <Fact>
    Public Sub E7_Notiz_OhneStifterfassung_Oeffnen()
        Dim oNotiz = Gehostet(Of ctrlNotepad)()
        oNotiz.Init(objSettings, Nothing, oAuftrag, 0)
        Dim pnlBlatt = Teil(Of Panel)(oNotiz, "Panel_NotizContainer")
        Ereignis(pnlBlatt, "MouseDown", 5, 5) : Ereignis(pnlBlatt, "MouseUp", 30, 30)
        Teil(Of Button)(oNotiz, "but_Speichern").PerformClick()
        oNotiz.DisposeItems() : oNotiz.Dispose()

        oNotiz = Gehostet(Of ctrlNotepad)()
        Teil(Of Panel)(oNotiz, "Panel_NotizContainer").Dispose()
        oNotiz.Init(objSettings, Nothing, oAuftrag, 0)
        Assert.False(Teil(Of Button)(oNotiz, "but_Speichern").Enabled)
        Ereignis(Teil(Of FlowLayoutPanel)(oNotiz, "FlowPanel_VorhandeneNotizen").Controls(0).Controls(0), "Click")
        Assert.Equal(IO.Path.GetFileNameWithoutExtension(Assert.Single(Items(4)).ItemDateiname), Teil(Of TextBox)(oNotiz, "tb_Dateiname").Text)
        oNotiz.DisposeItems()
    End Sub

End Class
