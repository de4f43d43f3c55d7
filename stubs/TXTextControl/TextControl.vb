' Stand-in for TX Text Control's TXTextControl.TextControl (vendor assembly that can't be had):
' a RichTextBox that edits plain and rich text, raises Changed, and loads/saves what it holds as
' RTF, plain text, HTML (as plain text) and PDF (text lines). Word (.docx/.doc) and the internal
' format are saved as RTF content; a .docx file is read as its paragraphs' text. Tables: Mono's RichTextBox
' keeps none, so a table row is a paragraph with its cells between tabs; the control keeps which paragraphs
' are rows and reads and writes them as RTF table rows (Rtf, SelectedRtf). Mono's RichTextBox reads a paragraph's
' alignment (\qc, \qr) but writes none: Rtf writes each paragraph's alignment from Mono's document lines.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions

Public Class TextControl
    Inherits RichTextBox

    ''' <summary>Raised whenever the text changes.</summary>
    Public Event Changed As EventHandler

    Private _statusBar As StatusBar
    Private _zoom As Integer = 100

    Public Sub New()
        AcceptsTab = True
        HideSelection = False
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property PageMargins As New PageMargins

    Public Property ButtonBar As ButtonBar
    Public Property RulerBar As RulerBar

    ''' <summary>The status bar shows the caret's line and column.</summary>
    Public Property StatusBar As StatusBar
        Get
            Return _statusBar
        End Get
        Set(value As StatusBar)
            _statusBar = value
            ZeigeStatus()
        End Set
    End Property

    ''' <summary>Zoom in percent.</summary>
    Public Shadows Property ZoomFactor As Integer
        Get
            Return _zoom
        End Get
        Set(value As Integer)
            MyBase.ZoomFactor = value / 100.0F
            _zoom = value
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ZeilenNachfuehren()
        SchrittMerken()
        MyBase.OnTextChanged(e)
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        MyBase.OnSelectionChanged(e)
        ZeigeStatus()
    End Sub

    Private Sub ZeigeStatus()
        If _statusBar Is Nothing Then Return
        Dim zeile As Integer = GetLineFromCharIndex(SelectionStart)
        Dim spalte As Integer = SelectionStart - GetFirstCharIndexFromLine(zeile)
        _statusBar.Text = "Zeile " & (zeile + 1) & ", Spalte " & (spalte + 1)
    End Sub

#Region "Laden und Speichern"

    Public Overloads Sub Load(ByVal path As String, ByVal streamType As StreamType)
        Load(File.ReadAllBytes(path), streamType)
    End Sub

    Public Overloads Sub Load(ByVal data As Byte(), ByVal streamType As StreamType)
        _zeilen.Clear()
        Select Case streamType
            Case StreamType.PlainText
                Text = AlsText(data)
            Case StreamType.HTMLFormat
                Dim html As String = Regex.Replace(AlsText(data), "<(br|/p|/div|/h\d|/li|/tr)\b[^>]*>", vbLf, RegexOptions.IgnoreCase)
                html = Regex.Replace(html, "<(script|style)\b.*?</\1>|<[^>]*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Text = Net.WebUtility.HtmlDecode(html).Trim()
            Case StreamType.WordprocessingML, StreamType.MSWord
                If data.Length > 1 AndAlso data(0) = AscW("P"c) AndAlso data(1) = AscW("K"c) Then
                    Text = DocxText(data)
                Else
                    LadeRtfOderText(data)
                End If
            Case Else
                LadeRtfOderText(data)
        End Select
        ' the caret stands at the start of a loaded document (Find searches from it)
        [Select](0, 0)
        Modified = False
        _undo.Clear() : _redo.Clear() : _stand = Rtf
    End Sub

    Public Overloads Sub Save(ByVal path As String, ByVal streamType As StreamType)
        Dim data As Byte() = Nothing
        Save(data, streamType)
        File.WriteAllBytes(path, data)
    End Sub

    Public Overloads Sub Save(ByRef data As Byte(), ByVal streamType As StreamType)
        Select Case streamType
            Case StreamType.PlainText
                data = Encoding.UTF8.GetPreamble().Concat(Encoding.UTF8.GetBytes(Text.Replace(vbLf, vbCrLf))).ToArray()
            Case StreamType.HTMLFormat
                Dim html As String = "<html><head><meta charset=""utf-8""></head><body><pre>" & Net.WebUtility.HtmlEncode(Text) & "</pre></body></html>"
                data = Encoding.UTF8.GetBytes(html)
            Case StreamType.AdobePDF
                data = PdfTextWriter.ErzeugePdf(Lines)
            Case Else
                data = Encoding.GetEncoding(1252).GetBytes(Rtf)
        End Select
    End Sub

    Private Sub LadeRtfOderText(ByVal data As Byte())
        Dim s As String = Encoding.GetEncoding(1252).GetString(data)
        If s.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal) Then
            Rtf = s
        Else
            Text = AlsText(data)
        End If
    End Sub

    ''' <summary>UTF-8 (with or without BOM) where the bytes are valid UTF-8, else Windows-1252.</summary>
    Private Shared Function AlsText(ByVal data As Byte()) As String
        Try
            Dim s As String = New UTF8Encoding(False, True).GetString(data)
            Return s.TrimStart(ChrW(&HFEFF))
        Catch ex As DecoderFallbackException
            Return Encoding.GetEncoding(1252).GetString(data)
        End Try
    End Function

    ''' <summary>The paragraphs' text of a .docx package (word/document.xml).</summary>
    Private Shared Function DocxText(ByVal data As Byte()) As String
        Using zip As New ZipArchive(New MemoryStream(data), ZipArchiveMode.Read)
            Dim eintrag As ZipArchiveEntry = zip.GetEntry("word/document.xml")
            If eintrag Is Nothing Then Throw New InvalidDataException("Kein Word-Dokument.")
            Using s As Stream = eintrag.Open()
                Dim doc As XDocument = XDocument.Load(s)
                Dim w As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
                Dim absaetze = doc.Descendants(w + "p").Select(Function(p) String.Concat(p.Descendants(w + "t").Select(Function(t) t.Value)))
                Return String.Join(vbLf, absaetze)
            End Using
        End Using
    End Function

#End Region

#Region "Tabellen"

    ''' <summary>Marks the end of a row for Mono's reader (a private-use character).</summary>
    Private Const Zeilenmarke As String = "{\uc1\u57344?}"
    Private Const Zeilenende As Char = ChrW(&HE000)
    Private Shared ReadOnly RtfToken As New Regex("\\(?<w>[a-zA-Z]+)-?\d* ?|\\'[0-9a-fA-F]{2}|\\.|[{}]|[^\\{}]+", RegexOptions.Singleline)
    ''' <summary>The paragraphs (split at line feeds) that are table rows, and the paragraphs' texts.</summary>
    Private _zeilen As New HashSet(Of Integer)
    Private _absaetze As String() = {""}

    ''' <summary>The text as RTF, table rows as RTF table rows, each paragraph with its alignment.</summary>
    Public Shadows Property Rtf As String
        Get
            Dim sRtf As String = TabellenSchreiben(MyBase.Rtf, 0, Ausrichtungen())
            ' Mono writes no paragraph end behind an empty last line that a deletion left (the setter cuts one off)
            Dim iFehlend As Integer = MyBase.Text.Count(Function(c) c = vbLf) + 1 - Regex.Matches(sRtf, "\\(par|row)(?![a-z])").Count
            Return If(iFehlend > 0, sRtf.Insert(sRtf.LastIndexOf("}"), String.Concat(Enumerable.Repeat("\par ", iFehlend))), sRtf)
        End Get
        Set(value As String)
            ' the last paragraph end is cut off, as Mono writes one behind the last paragraph too
            Dim rtf As String = TabellenLesen(value, True)
            MyBase.Rtf = rtf.Replace(Zeilenmarke, "")
            _zeilen.Clear()
            ZeilenNachfuehren()
            Using tmp As New RichTextBox With {.Rtf = rtf}
                Dim absaetze As String() = tmp.Text.Split(ChrW(10))
                _zeilen.UnionWith(Enumerable.Range(0, absaetze.Length).Where(Function(i) absaetze(i).EndsWith(Zeilenende)))
            End Using
        End Set
    End Property

    ''' <summary>The selection as RTF, table rows as RTF table rows; set, it replaces the selection.</summary>
    Public Shadows Property SelectedRtf As String
        Get
            Return TabellenSchreiben(MyBase.SelectedRtf, Absatz(SelectionStart))
        End Get
        Set(value As String)
            Dim iRest As Integer = TextLength - SelectionStart - SelectionLength
            Dim zeilen As New List(Of Integer)
            _iSchritt += 1
            Using tmp As New RichTextBox With {.Font = Font, .Rtf = TabellenLesen(value, False)}
                Dim absaetze As String() = tmp.Text.Split(ChrW(10))
                ' a table begins in a paragraph of its own
                MyBase.SelectedText = If(absaetze(0).EndsWith(Zeilenende) AndAlso SelectionStart > 0 AndAlso MyBase.Text(SelectionStart - 1) <> vbLf, vbLf, "")
                Dim iAbsatz As Integer = Absatz(TextLength - iRest), iPos As Integer = 0
                ' Mono's RichTextBox puts the paragraphs of RTF wrongly (behind the rest of the line) and loses the caret
                ' after them (NullReferenceException at the end of a line): one paragraph at a time, their ends typed.
                For i As Integer = 0 To absaetze.Length - 1
                    [Select](TextLength - iRest, 0)
                    If i > 0 Then MyBase.SelectedText = vbLf : [Select](TextLength - iRest, 0)
                    Dim bZeile As Boolean = absaetze(i).EndsWith(Zeilenende)
                    If bZeile Then zeilen.Add(iAbsatz + i)
                    tmp.Select(iPos, absaetze(i).Length - If(bZeile, 1, 0))
                    If tmp.SelectionLength > 0 Then MyBase.SelectedRtf = Regex.Replace(tmp.SelectedRtf, "\\par\s*\}\s*$", "}")
                    iPos += absaetze(i).Length + 1
                Next
            End Using
            [Select](TextLength - iRest, 0)
            _zeilen.UnionWith(zeilen)
            _iSchritt -= 1
            SchrittMerken()
        End Set
    End Property

    Private Function Absatz(ByVal iPos As Integer) As Integer
        Return MyBase.Text.Substring(0, iPos).Count(Function(c) c = vbLf)
    End Function

    ''' <summary>Keeps the row marks on their paragraphs while the text changes: the paragraphs before and after the
    ''' changed ones keep theirs, and so does a single changed paragraph (typing in a cell).</summary>
    Private Sub ZeilenNachfuehren()
        Dim alt As String() = _absaetze, neu As String() = MyBase.Text.Split(ChrW(10))
        Dim n As Integer = Math.Min(alt.Length, neu.Length), vorn As Integer = 0, hinten As Integer = 0
        While vorn < n AndAlso alt(vorn) = neu(vorn) : vorn += 1 : End While
        While hinten < n - vorn AndAlso alt(alt.Length - 1 - hinten) = neu(neu.Length - 1 - hinten) : hinten += 1 : End While
        Dim bEinAbsatz As Boolean = alt.Length - vorn - hinten = 1 AndAlso neu.Length - vorn - hinten = 1
        _zeilen = New HashSet(Of Integer)(_zeilen.Where(Function(z) z < vorn OrElse z >= alt.Length - hinten OrElse bEinAbsatz).
                                          Select(Function(z) If(z >= alt.Length - hinten, z + neu.Length - alt.Length, z)))
        _absaetze = neu
    End Sub

    ''' <summary>Text, a character or a tab: what stands in a paragraph.</summary>
    Private Shared Function Inhalt(ByVal m As Match) As Boolean
        Dim t As String = m.Value, w As String = m.Groups("w").Value
        If w <> "" Then Return w = "tab" OrElse w = "u"
        If t = "{" OrElse t = "}" OrElse t = "\*" Then Return False
        Return t.StartsWith("\") OrElse t.Trim(ChrW(13), ChrW(10)) <> ""
    End Function

    ''' <summary>RTF for Mono's reader: each table row becomes a paragraph with its cells between tabs, its end
    ''' marked; bOhneEnde cuts off a paragraph end at the RTF's end.</summary>
    Private Shared Function TabellenLesen(ByVal rtf As String, ByVal bOhneEnde As Boolean) As String
        Dim sb As New StringBuilder
        Dim bZelle As Boolean = False, iEnde As Integer = -1, iEndeLaenge As Integer = 0
        For Each m As Match In RtfToken.Matches(rtf)
            Dim t As String = m.Value, w As String = m.Groups("w").Value
            If w = "cell" Then
                If bZelle Then sb.Append("\tab ")
                bZelle = True
                Continue For
            ElseIf w = "row" Then
                bZelle = False
                sb.Append(Zeilenmarke)
                t = "\par " : w = "par"
            ElseIf bZelle AndAlso Inhalt(m) Then
                sb.Append("\tab ") : bZelle = False
            End If
            If w = "par" Then
                iEnde = sb.Length : iEndeLaenge = t.Length
            ElseIf Inhalt(m) Then
                iEnde = -1
            End If
            sb.Append(t)
        Next
        If bOhneEnde AndAlso iEnde >= 0 Then sb.Remove(iEnde, iEndeLaenge)
        Return sb.ToString()
    End Function

    ''' <summary>Mono's RTF with the row paragraphs written as table rows; iAbsatz is the paragraph of its first one.
    ''' Each paragraph begins with its entry in ausrichtungen (where given).</summary>
    Private Function TabellenSchreiben(ByVal rtf As String, ByVal iAbsatz As Integer, Optional ByVal ausrichtungen As String() = Nothing) As String
        Dim Ausrichtung = Function(i As Integer) If(ausrichtungen IsNot Nothing AndAlso i < ausrichtungen.Length, ausrichtungen(i), "")
        Dim sb As New StringBuilder
        Dim iTiefe As Integer = 0, bText As Boolean = False, bZeile As Boolean = False, bKopf As Boolean = False
        For Each m As Match In RtfToken.Matches(rtf)
            Dim t As String = m.Value, w As String = m.Groups("w").Value
            If t = "{" Then
                iTiefe += 1
            ElseIf t = "}" Then
                If iTiefe = 1 AndAlso bZeile AndAlso Not bKopf Then sb.Append("\cell\row ")
                iTiefe -= 1
            ElseIf iTiefe = 1 AndAlso bText Then
                ' a row's head comes with its first content, so no empty row follows the last paragraph end
                If bKopf AndAlso (w = "par" OrElse Inhalt(m)) Then sb.Append(Zeilenkopf(iAbsatz)) : bKopf = False
                If w = "par" Then
                    If bZeile Then t = "\cell\row\pard "
                    iAbsatz += 1
                    bZeile = _zeilen.Contains(iAbsatz) : bKopf = bZeile
                    t &= Ausrichtung(iAbsatz)
                ElseIf bZeile Then
                    t = If(w = "tab", "\cell ", t.Replace(vbTab, "\cell "))
                End If
            ElseIf iTiefe = 1 AndAlso w = "pard" Then
                bText = True
                bZeile = _zeilen.Contains(iAbsatz)
                t &= Ausrichtung(iAbsatz)
                If bZeile Then t &= Zeilenkopf(iAbsatz)
            End If
            sb.Append(t)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>The paragraphs' alignments as RTF (\ql only behind a paragraph that is not left-aligned), read from the
    ''' lines of Mono's document (a wrapped line belongs to its paragraph); none where the RichTextBox has no such lines.</summary>
    Private Function Ausrichtungen() As String()
        Const bf As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim doc As Object = GetType(TextBoxBase).GetField("document", bf)?.GetValue(Me)
        If doc Is Nothing Then Return Nothing
        Dim liste As New List(Of String), iVorher As Integer = 0, bNeu As Boolean = True
        For i As Integer = 1 To CInt(doc.GetType().GetProperty("Lines", bf).GetValue(doc))
            Dim zeile As Object = doc.GetType().GetMethod("GetLine", bf).Invoke(doc, {i})
            If bNeu Then
                Dim iAusrichtung As Integer = CInt(zeile.GetType().GetField("alignment", bf).GetValue(zeile))
                liste.Add(If(iAusrichtung = 0 AndAlso iVorher = 0, "", {"\ql ", "\qr ", "\qc "}(iAusrichtung)))
                iVorher = iAusrichtung
            End If
            ' LineEnding.Wrap (1): the paragraph goes on in the next line
            bNeu = CInt(zeile.GetType().GetField("ending", bf).GetValue(zeile)) <> 1
        Next
        Return liste.ToArray()
    End Function

    ''' <summary>Row definition (cells of equal width, framed) and table paragraph of a row paragraph.</summary>
    Private Function Zeilenkopf(ByVal iAbsatz As Integer) As String
        Dim iSpalten As Integer = _absaetze(iAbsatz).Split(ChrW(9)).Length
        Dim sb As New StringBuilder("\trowd\trgaph70")
        For s As Integer = 1 To iSpalten
            sb.Append("\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx" & (s * 9000 \ iSpalten))
        Next
        Return sb.Append("\intbl ").ToString()
    End Function

#End Region

#Region "Rückgängig"

    ''' <summary>Mono's RichTextBox garbles the text on undo: the control keeps the RTF as it stood before each change
    ''' (typing in a row is one change) and after each undone one.</summary>
    Private ReadOnly _undo As New Stack(Of String), _redo As New Stack(Of String)
    Private _stand As String = MyBase.Rtf
    ''' <summary>The next change is typed; the last one was typed; above 0 a change of several steps is being made.</summary>
    Private _bTippen, _bGetippt As Boolean, _iSchritt As Integer

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        _bTippen = Not Char.IsControl(e.KeyChar) OrElse e.KeyChar = vbBack OrElse e.KeyChar = vbCr
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>Remembers the text before a change that is done.</summary>
    Private Sub SchrittMerken()
        If _iSchritt > 0 Then Return
        Dim neu As String = Rtf
        If neu = _stand Then Return
        If Not (_bTippen AndAlso _bGetippt) Then _undo.Push(_stand)
        _bGetippt = _bTippen : _bTippen = False
        _redo.Clear()
        _stand = neu
    End Sub

    Public Shadows Sub Undo()
        Zurueck(_undo, _redo)
    End Sub

    Public Shadows Sub Redo()
        Zurueck(_redo, _undo)
    End Sub

    ''' <summary>Puts back the text on top of von; the text as it stands goes onto nach.</summary>
    Private Sub Zurueck(ByVal von As Stack(Of String), ByVal nach As Stack(Of String))
        If von.Count = 0 Then Return
        nach.Push(_stand)
        _stand = von.Pop()
        _iSchritt += 1
        Rtf = _stand
        _iSchritt -= 1
        _bGetippt = False
        Modified = True
    End Sub

#End Region

#Region "Formatieren"

    ' Mono's RichTextBox sets no Modified and raises no TextChanged for a formatting change.
    Public Shadows Property SelectionFont As Font
        Get
            Return MyBase.SelectionFont
        End Get
        Set(value As Font)
            MyBase.SelectionFont = value
            Formatiert()
        End Set
    End Property

    Public Shadows Property SelectionColor As Color
        Get
            Return MyBase.SelectionColor
        End Get
        Set(value As Color)
            MyBase.SelectionColor = value
            Formatiert()
        End Set
    End Property

    Public Shadows Property SelectionAlignment As HorizontalAlignment
        Get
            Return MyBase.SelectionAlignment
        End Get
        Set(value As HorizontalAlignment)
            MyBase.SelectionAlignment = value
            Formatiert()
        End Set
    End Property

    ''' <summary>A formatting change is a change of its own: an undo step; it marks the text modified and raises Changed.</summary>
    Private Sub Formatiert()
        Dim sVorher As String = _stand
        _bTippen = False
        SchrittMerken()
        If _stand = sVorher Then Return
        Modified = True
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

#End Region

#Region "Drucken, Suchen"

    ''' <summary>Prints the text after the print dialog.</summary>
    Public Sub Print(ByVal docName As String)
        Using doc As PrintDocument = Druckdokument(docName), dlg As New PrintDialog
            dlg.Document = doc
            If dlg.ShowDialog(FindForm()) = DialogResult.OK Then doc.Print()
        End Using
    End Sub

    Public Sub PrintPreview(ByVal docName As String)
        Using doc As PrintDocument = Druckdokument(docName), dlg As New PrintPreviewDialog
            dlg.Document = doc
            dlg.ShowDialog(FindForm())
        End Using
    End Sub

    ''' <summary>The text's lines with the control's font, page margins in 1/100 inch.</summary>
    Private Function Druckdokument(ByVal docName As String) As PrintDocument
        Dim doc As New PrintDocument With {.DocumentName = docName}
        doc.DefaultPageSettings.Margins = New Margins(CInt(PageMargins.Left), CInt(PageMargins.Right), CInt(PageMargins.Top), CInt(PageMargins.Bottom))
        Dim zeile As Integer = 0
        AddHandler doc.BeginPrint, Sub() zeile = 0
        AddHandler doc.PrintPage,
            Sub(sender As Object, e As PrintPageEventArgs)
                Dim y As Single = e.MarginBounds.Top
                Dim hoehe As Single = Font.GetHeight(e.Graphics)
                While zeile < Lines.Length AndAlso y + hoehe <= e.MarginBounds.Bottom
                    e.Graphics.DrawString(Lines(zeile), Font, Brushes.Black, e.MarginBounds.Left, y)
                    y += hoehe
                    zeile += 1
                End While
                e.HasMorePages = zeile < Lines.Length
            End Sub
        Return doc
    End Function

    ''' <summary>Asks for a text and selects its next occurrence after the caret.</summary>
    Public Overloads Sub Find()
        Dim suche As String = InputBox("Suchen nach:", "Suchen", SelectedText)
        If suche = "" Then Return
        If Find(suche, SelectionStart + SelectionLength, FindFlags.None) < 0 Then
            MessageBox.Show("'" & suche & "' wurde nicht gefunden.", "Suchen")
        End If
    End Sub

    ''' <summary>Selects the next occurrence of text from start; -1 where there is none.</summary>
    Public Overloads Function Find(ByVal text As String, ByVal start As Integer, ByVal flags As FindFlags) As Integer
        Dim optionen As RichTextBoxFinds = RichTextBoxFinds.None
        If flags.HasFlag(FindFlags.MatchCase) Then optionen = optionen Or RichTextBoxFinds.MatchCase
        If flags.HasFlag(FindFlags.WholeWord) Then optionen = optionen Or RichTextBoxFinds.WholeWord
        Dim pos As Integer
        If flags.HasFlag(FindFlags.Up) Then
            pos = MyBase.Find(text, 0, Math.Max(start, 0), optionen Or RichTextBoxFinds.Reverse)
        ElseIf start >= TextLength Then
            Return -1
        Else
            pos = MyBase.Find(text, start, optionen)
        End If
        ' Mono's RichTextBox.Find gives the position without selecting it
        If pos >= 0 Then [Select](pos, text.Length)
        Return pos
    End Function

    ''' <summary>Asks for a text and its replacement and replaces every occurrence.</summary>
    Public Sub Replace()
        Dim suche As String = InputBox("Suchen nach:", "Ersetzen", SelectedText)
        If suche = "" Then Return
        Dim ersatz As String = Abfrage("Ersetzen durch:", "Ersetzen")
        If ersatz Is Nothing Then Return
        Dim anzahl As Integer = 0
        _iSchritt += 1
        Dim pos As Integer = Find(suche, 0, FindFlags.None)
        While pos >= 0
            SelectedText = ersatz
            anzahl += 1
            pos = Find(suche, pos + ersatz.Length, FindFlags.None)
        End While
        _iSchritt -= 1
        SchrittMerken()
        MessageBox.Show(anzahl & " Ersetzung(en).", "Ersetzen")
    End Sub

    ''' <summary>Asks for a text as InputBox does, but gives Nothing where the prompt is cancelled (InputBox gives ""
    ''' then, as for an empty answer).</summary>
    Private Function Abfrage(ByVal prompt As String, ByVal titel As String) As String
        Using dlg As New Form With {.Text = titel, .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(330, 90), .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False},
              tb As New TextBox With {.Bounds = New Rectangle(10, 30, 310, 20)},
              ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(164, 60, 75, 23)},
              abbrechen As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(245, 60, 75, 23)}
            dlg.Controls.AddRange({New Label With {.Text = prompt, .Bounds = New Rectangle(10, 8, 310, 18)}, tb, ok, abbrechen})
            dlg.AcceptButton = ok : dlg.CancelButton = abbrechen
            Return If(dlg.ShowDialog(FindForm()) = DialogResult.OK, tb.Text, Nothing)
        End Using
    End Function

#End Region

End Class

''' <summary>Page margins (1/100 inch).</summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class PageMargins
    Public Property Top As Double
    Public Property Bottom As Double
    Public Property Left As Double
    Public Property Right As Double
End Class

''' <summary>A header or footer of the document (the stand-in shows none).</summary>
Public Class HeaderFooter
    Public Sub New(ByVal type As HeaderFooterType)
        Me.Type = type
    End Sub
    Public ReadOnly Property Type As HeaderFooterType
End Class

Public Enum HeaderFooterType
    Header
    Footer
    FirstPageHeader
    FirstPageFooter
End Enum

Public Enum StreamType
    PlainText
    RichTextFormat
    HTMLFormat
    InternalFormat
    MSWord
    WordprocessingML
    AdobePDF
End Enum

<Flags>
Public Enum FindFlags
    None = 0
    Up = 1
    MatchCase = 2
    WholeWord = 4
End Enum
