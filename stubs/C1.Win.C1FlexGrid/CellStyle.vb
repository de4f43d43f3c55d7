' Stand-in for the cell styles of the ComponentOne grid C1.Win.C1FlexGrid (CellStyle and the grid's
' Styles collection): a named set of colours, font, alignment and format; an unset value comes from
' the style it is based on (Normal, Fixed, ...).
Imports System.Globalization

Namespace C1.Win.C1FlexGrid
    ''' <summary>
    ''' Each style value getter returns the style's own setting if it has one, otherwise asks its
    ''' BasedOn style, and at the end of that chain returns a fixed default or Nothing. Every
    ''' setter, and also MergeWith, Clear and ParseString, calls Changed, which goes through the
    ''' owning CellStyleCollection to invalidate the grid. The collection creates fourteen named
    ''' styles, all but EmptyArea based on Normal, and then applies SetDefaults. Its ParseString
    ''' splits text into named entries with InfoParser.Entries and hands each body to that style's
    ''' ParseString, which splits it into key and value pairs with InfoParser.Pairs.
    ''' </summary>
    Public Class CellStyle
        Private ReadOnly _owner As CellStyleCollection
        Private _name As String
        Private _basedOn As CellStyle
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _font As Font
        Private _textAlign As TextAlignEnum?
        Private _imageAlign As ImageAlignEnum?
        Private _format As String
        Private _wordWrap As Boolean?
        Private _dataType As Type
        Private _comboList As String
        Private _textDirection As TextDirectionEnum?

        Friend Sub New(owner As CellStyleCollection, name As String, basedOn As CellStyle)
            _owner = owner
            _name = name
            _basedOn = basedOn
        End Sub

        Friend Sub Changed()
            If _owner IsNot Nothing Then _owner.Changed()
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Property BasedOn As CellStyle
            Get
                Return _basedOn
            End Get
            Set(value As CellStyle)
                _basedOn = value : Changed()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                If Not _backColor.IsEmpty OrElse _basedOn Is Nothing Then Return _backColor
                Return _basedOn.BackColor
            End Get
            Set(value As Color)
                _backColor = value : Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                If Not _foreColor.IsEmpty OrElse _basedOn Is Nothing Then Return _foreColor
                Return _basedOn.ForeColor
            End Get
            Set(value As Color)
                _foreColor = value : Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                If _font IsNot Nothing OrElse _basedOn Is Nothing Then Return _font
                Return _basedOn.Font
            End Get
            Set(value As Font)
                _font = value : Changed()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                If _textAlign.HasValue Then Return _textAlign.Value
                If _basedOn IsNot Nothing Then Return _basedOn.TextAlign
                Return TextAlignEnum.GeneralCenter
            End Get
            Set(value As TextAlignEnum)
                _textAlign = value : Changed()
            End Set
        End Property

        Public Property ImageAlign As ImageAlignEnum
            Get
                If _imageAlign.HasValue Then Return _imageAlign.Value
                If _basedOn IsNot Nothing Then Return _basedOn.ImageAlign
                Return ImageAlignEnum.LeftCenter
            End Get
            Set(value As ImageAlignEnum)
                _imageAlign = value : Changed()
            End Set
        End Property

        Public Property TextDirection As TextDirectionEnum
            Get
                If _textDirection.HasValue Then Return _textDirection.Value
                If _basedOn IsNot Nothing Then Return _basedOn.TextDirection
                Return TextDirectionEnum.Normal
            End Get
            Set(value As TextDirectionEnum)
                _textDirection = value : Changed()
            End Set
        End Property

        Public Property Format As String
            Get
                If _format IsNot Nothing OrElse _basedOn Is Nothing Then Return _format
                Return _basedOn.Format
            End Get
            Set(value As String)
                _format = value : Changed()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                If _wordWrap.HasValue Then Return _wordWrap.Value
                If _basedOn IsNot Nothing Then Return _basedOn.WordWrap
                Return False
            End Get
            Set(value As Boolean)
                _wordWrap = value : Changed()
            End Set
        End Property

        Public Property DataType As Type
            Get
                If _dataType IsNot Nothing OrElse _basedOn Is Nothing Then Return _dataType
                Return _basedOn.DataType
            End Get
            Set(value As Type)
                _dataType = value : Changed()
            End Set
        End Property

        Public Property ComboList As String
            Get
                If _comboList IsNot Nothing OrElse _basedOn Is Nothing Then Return _comboList
                Return _basedOn.ComboList
            End Get
            Set(value As String)
                _comboList = value : Changed()
            End Set
        End Property

        ''' <summary>Copies the values this style sets itself from another style.</summary>
        Public Sub MergeWith(source As CellStyle)
            If source Is Nothing Then Return
            If Not source._backColor.IsEmpty Then _backColor = source._backColor
            If Not source._foreColor.IsEmpty Then _foreColor = source._foreColor
            If source._font IsNot Nothing Then _font = source._font
            If source._textAlign.HasValue Then _textAlign = source._textAlign
            If source._imageAlign.HasValue Then _imageAlign = source._imageAlign
            If source._format IsNot Nothing Then _format = source._format
            If source._wordWrap.HasValue Then _wordWrap = source._wordWrap
            If source._dataType IsNot Nothing Then _dataType = source._dataType
            If source._comboList IsNot Nothing Then _comboList = source._comboList
            If source._textDirection.HasValue Then _textDirection = source._textDirection
            Changed()
        End Sub

        Public Sub Clear()
            _backColor = Color.Empty : _foreColor = Color.Empty : _font = Nothing
            _textAlign = Nothing : _imageAlign = Nothing : _format = Nothing : _wordWrap = Nothing
            _dataType = Nothing : _comboList = Nothing : _textDirection = Nothing
            Changed()
        End Sub

        ''' <summary>The style's own settings as "Key:Value;" pairs (the StyleInfo entry format).</summary>
        Public Function BuildString() As String
            Dim sb As New System.Text.StringBuilder
            If Not _backColor.IsEmpty Then sb.Append("BackColor:" & ColorTranslator.ToHtml(_backColor) & ";")
            If Not _foreColor.IsEmpty Then sb.Append("ForeColor:" & ColorTranslator.ToHtml(_foreColor) & ";")
            If _font IsNot Nothing Then sb.Append("Font:" & New FontConverter().ConvertToInvariantString(_font) & ";")
            If _textAlign.HasValue Then sb.Append("TextAlign:" & _textAlign.Value.ToString & ";")
            If _format IsNot Nothing Then sb.Append("Format:""" & _format & """;")
            If _wordWrap.HasValue Then sb.Append("WordWrap:" & _wordWrap.Value.ToString & ";")
            Return sb.ToString
        End Function

        ''' <summary>Reads "Key:Value;" pairs; keys it does not know are skipped.</summary>
        Public Sub ParseString(text As String)
            For Each kv In InfoParser.Pairs(text)
                Try
                    Select Case kv.Key.ToLowerInvariant
                        Case "backcolor" : _backColor = InfoParser.ToColor(kv.Value)
                        Case "forecolor" : _foreColor = InfoParser.ToColor(kv.Value)
                        Case "font" : _font = CType(New FontConverter().ConvertFromInvariantString(kv.Value), Font)
                        Case "textalign" : _textAlign = CType([Enum].Parse(GetType(TextAlignEnum), kv.Value, True), TextAlignEnum)
                        Case "imagealign" : _imageAlign = CType([Enum].Parse(GetType(ImageAlignEnum), kv.Value, True), ImageAlignEnum)
                        Case "format" : _format = kv.Value
                        Case "wordwrap" : _wordWrap = Boolean.Parse(kv.Value)
                        Case "datatype" : _dataType = InfoParser.ToType(kv.Value)
                        Case "combolist" : _comboList = kv.Value
                    End Select
                Catch ex As Exception
                    ' a value that can't be read leaves the setting unset
                End Try
            Next
            Changed()
        End Sub
    End Class

    ''' <summary>The grid's named styles: Normal, Fixed, Highlight, Focus, Alternate, Editor and own ones.</summary>
    Public Class CellStyleCollection
        Implements IEnumerable

        Private ReadOnly _grid As C1FlexGridBase
        Private ReadOnly _styles As New List(Of CellStyle)

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
            Dim normal = New CellStyle(Me, "Normal", Nothing)
            _styles.Add(normal)
            _styles.Add(New CellStyle(Me, "Alternate", normal))
            _styles.Add(New CellStyle(Me, "Fixed", normal))
            _styles.Add(New CellStyle(Me, "Highlight", normal))
            _styles.Add(New CellStyle(Me, "Focus", normal))
            _styles.Add(New CellStyle(Me, "Editor", normal))
            _styles.Add(New CellStyle(Me, "Search", normal))
            _styles.Add(New CellStyle(Me, "Frozen", normal))
            _styles.Add(New CellStyle(Me, "NewRow", normal))
            _styles.Add(New CellStyle(Me, "EmptyArea", Nothing))
            _styles.Add(New CellStyle(Me, "Subtotal0", normal))
            _styles.Add(New CellStyle(Me, "Subtotal1", normal))
            _styles.Add(New CellStyle(Me, "Subtotal2", normal))
            _styles.Add(New CellStyle(Me, "Subtotal3", normal))
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Normal gets no Font here, so Font reads Nothing on Normal and on every style based on it
        ''' until one is set; only the Subtotal styles get a font. In ComponentOne, the Normal
        ''' style's font follows the grid's Font.
        ''' </summary>
        Friend Sub SetDefaults()
            Normal.BackColor = SystemColors.Window
            Normal.ForeColor = SystemColors.WindowText
            Normal.TextAlign = TextAlignEnum.GeneralCenter
            Fixed.BackColor = SystemColors.Control
            Fixed.ForeColor = SystemColors.ControlText
            Fixed.TextAlign = TextAlignEnum.LeftCenter
            Highlight.BackColor = SystemColors.Highlight
            Highlight.ForeColor = SystemColors.HighlightText
            Item("NewRow").ForeColor = SystemColors.GrayText
            EmptyArea.BackColor = SystemColors.AppWorkspace
            For i = 0 To 3
                Item("Subtotal" & i).BackColor = Color.FromArgb(255, 235 - i * 10, 235 - i * 10, 245)
                Item("Subtotal" & i).Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)
            Next
        End Sub

        Friend Sub Changed()
            If _grid IsNot Nothing Then _grid.Invalidate()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _styles.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Return _styles.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As CellStyle
            Get
                Return _styles(index)
            End Get
        End Property

        Public ReadOnly Property Normal As CellStyle
            Get
                Return Item("Normal")
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return Item("Fixed")
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return Item("Highlight")
            End Get
        End Property
        Public ReadOnly Property Focus As CellStyle
            Get
                Return Item("Focus")
            End Get
        End Property
        Public ReadOnly Property Alternate As CellStyle
            Get
                Return Item("Alternate")
            End Get
        End Property
        Public ReadOnly Property Editor As CellStyle
            Get
                Return Item("Editor")
            End Get
        End Property
        Public ReadOnly Property EmptyArea As CellStyle
            Get
                Return Item("EmptyArea")
            End Get
        End Property

        Public Function Contains(name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function

        Public Function Add(name As String) As CellStyle
            Return Add(name, Normal)
        End Function

        Public Function Add(name As String, basedOn As CellStyle) As CellStyle
            Dim s = Item(name)
            If s IsNot Nothing Then Return s
            s = New CellStyle(Me, name, basedOn)
            _styles.Add(s)
            Return s
        End Function

        Public Sub Remove(name As String)
            Dim s = Item(name)
            If s IsNot Nothing AndAlso _styles.IndexOf(s) >= 14 Then _styles.Remove(s)
        End Sub

        ''' <summary>Own (unnamed) style of a row, column or cell, based on the given style.</summary>
        Friend Function NewPrivate(basedOn As CellStyle) As CellStyle
            Return New CellStyle(Me, "", basedOn)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _styles.GetEnumerator()
        End Function

        ''' <summary>All styles as "Name{Key:Value;...}" entries separated by tabs (the StyleInfo format).</summary>
        Public Function BuildString() As String
            Dim sb As New System.Text.StringBuilder
            For Each s In _styles
                Dim body = s.BuildString()
                If body <> "" Then sb.Append(s.Name & "{" & body & "}" & vbTab)
            Next
            Return sb.ToString
        End Function

        Public Sub ParseString(text As String)
            For Each entry In InfoParser.Entries(text)
                Dim s = Item(entry.Key)
                If s Is Nothing Then s = Add(entry.Key)
                s.ParseString(entry.Value)
            Next
        End Sub
    End Class

    ''' <summary>Reads the "Name{Key:Value;Key:"quoted";}" entries of ColumnInfo and StyleInfo.</summary>
    Friend Module InfoParser
        Public Function Entries(text As String) As List(Of KeyValuePair(Of String, String))
            Dim res As New List(Of KeyValuePair(Of String, String))
            If String.IsNullOrEmpty(text) Then Return res
            Dim i = 0
            While i < text.Length
                Dim open = text.IndexOf("{"c, i)
                If open < 0 Then Exit While
                Dim name = text.Substring(i, open - i).Trim(" "c, vbTab(0), vbCr(0), vbLf(0), ","c)
                ' the name is what stands after the last separator before "{"
                Dim cut = Math.Max(name.LastIndexOf(":"c), Math.Max(name.LastIndexOf(","c), name.LastIndexOf(vbTab(0))))
                If cut >= 0 Then name = name.Substring(cut + 1).Trim
                Dim close = open + 1, inQuote = False
                While close < text.Length
                    Dim ch = text(close)
                    If ch = """"c Then inQuote = Not inQuote
                    If ch = "}"c AndAlso Not inQuote Then Exit While
                    close += 1
                End While
                res.Add(New KeyValuePair(Of String, String)(name, text.Substring(open + 1, Math.Min(close, text.Length) - open - 1)))
                i = close + 1
            End While
            Return res
        End Function

        Public Function Pairs(text As String) As List(Of KeyValuePair(Of String, String))
            Dim res As New List(Of KeyValuePair(Of String, String))
            If String.IsNullOrEmpty(text) Then Return res
            Dim i = 0
            While i < text.Length
                Dim colon = text.IndexOf(":"c, i)
                If colon < 0 Then Exit While
                Dim key = text.Substring(i, colon - i).Trim
                Dim j = colon + 1, inQuote = False
                Dim sb As New System.Text.StringBuilder
                While j < text.Length
                    Dim ch = text(j)
                    If ch = """"c Then
                        inQuote = Not inQuote
                    ElseIf ch = ";"c AndAlso Not inQuote Then
                        Exit While
                    Else
                        sb.Append(ch)
                    End If
                    j += 1
                End While
                res.Add(New KeyValuePair(Of String, String)(key, sb.ToString))
                i = j + 1
            End While
            Return res
        End Function

        Public Function ToColor(value As String) As Color
            value = value.Trim
            If value.Contains(",") Then
                Dim p = value.Split(","c).Select(Function(x) Integer.Parse(x.Trim, CultureInfo.InvariantCulture)).ToArray
                If p.Length = 4 Then Return Color.FromArgb(p(0), p(1), p(2), p(3))
                Return Color.FromArgb(p(0), p(1), p(2))
            End If
            Return ColorTranslator.FromHtml(value)
        End Function

        Public Function ToType(value As String) As Type
            value = value.Trim
            If Not value.Contains(".") Then value = "System." & value
            Return Type.GetType(value, False, True)
        End Function
    End Module
End Namespace
