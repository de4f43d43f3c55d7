' Stand-in for the Topaz signature pad control Topaz.SigPlusNET (vendor assembly that can't be
' had): a pad that is connected as soon as it is switched on and gives a blank signature. A
' signature string holds the pad's points ("x,y;x,y;..."); one set with SetSigString is drawn
' into GetSigImage. The key and encryption settings are kept, the string is not encrypted.

Public Class SigPlusNET
    Inherits Panel

    Private _tabletState As Integer
    Private _punkte As New List(Of Point)
    Private _autoKey As New Text.StringBuilder

    Private _ImageFileFormat As Integer
    Private _JustifyMode As Integer
    Private _TabletComTest As Integer
    Private _SigCompressionMode As Integer
    Private _EncryptionMode As Integer
    Private _KeyString As String = ""

    Public Sub New()
        BackColor = Color.White
    End Sub

    Public Sub SetTabletState(ByVal state As Integer)
        _tabletState = state
    End Sub

    ''' <summary>1 while the pad is switched on.</summary>
    Public Function GetTabletState() As Integer
        Return _tabletState
    End Function

    Public Sub SetTabletComTest(ByVal value As Integer)
        _TabletComTest = value
    End Sub

    Public Sub SetJustifyMode(ByVal value As Integer)
        _JustifyMode = value
    End Sub

    Public Sub SetImageFileFormat(ByVal value As Integer)
        _ImageFileFormat = value
    End Sub

    Public Sub SetSigCompressionMode(ByVal value As Integer)
        _SigCompressionMode = value
    End Sub

    Public Sub SetEncryptionMode(ByVal value As Integer)
        _EncryptionMode = value
    End Sub

    Public Sub SetKeyString(ByVal value As String)
        _KeyString = value
    End Sub

    Public Sub AutoKeyStart()
        _autoKey.Clear()
    End Sub

    Public Sub SetAutoKeyData(ByVal data As String)
        _autoKey.Append(data)
    End Sub

    Public Sub AutoKeyFinish()
        _KeyString = _autoKey.ToString()
    End Sub

    Public Function NumberOfTabletPoints() As Integer
        Return _punkte.Count
    End Function

    Public Function GetSigString() As String
        Return String.Join(";", _punkte.Select(Function(p) p.X & "," & p.Y))
    End Function

    Public Sub SetSigString(ByVal sig As String)
        _punkte = New List(Of Point)
        For Each teil As String In If(sig, "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim xy As String() = teil.Split(","c)
            _punkte.Add(New Point(CInt(xy(0)), CInt(xy(1))))
        Next
        Invalidate()
    End Sub

    Public Sub ClearTablet()
        _punkte.Clear()
        Invalidate()
    End Sub

    Public Sub ClearSigWindow(ByVal mode As Integer)
        Invalidate()
    End Sub

    ''' <summary>The pad's signature on white, the size of the control.</summary>
    Public Function GetSigImage() As Image
        Dim bild As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
        Using g As Graphics = Graphics.FromImage(bild)
            g.Clear(Color.White)
            Zeichne(g)
        End Using
        Return bild
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Zeichne(e.Graphics)
    End Sub

    Private Sub Zeichne(ByVal g As Graphics)
        If _punkte.Count > 1 Then g.DrawLines(Pens.Black, _punkte.ToArray())
    End Sub

End Class
