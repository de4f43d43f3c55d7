' Stand-in for C1QRCode of the ComponentOne assembly C1.Win.C1BarCode. A plain stand-in: it does not
' encode a QR code; it shows a placeholder image for its Text (the three corner marks of a QR code
' and the text below them), redrawn whenever Text or SymbolSize changes.
Namespace C1.Win.C1BarCode
    Public Class C1QRCode
        Inherits PictureBox

        Private _symbolSize As Integer = 3

        Public Sub New()
            SizeMode = PictureBoxSizeMode.CenterImage
            BackColor = Color.White
        End Sub

        ''' <summary>Size of one module in pixels.</summary>
        Public Property SymbolSize As Integer
            Get
                Return _symbolSize
            End Get
            Set(value As Integer)
                _symbolSize = Math.Max(1, value)
                Redraw()
            End Set
        End Property

        <System.ComponentModel.Browsable(True), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Redraw()
            End Set
        End Property

        Private Sub Redraw()
            Dim old = Image
            If String.IsNullOrEmpty(Text) Then
                Image = Nothing
            Else
                Dim m = _symbolSize
                Dim side = 25 * m
                Dim bmp As New Bitmap(side + 8 * m, side + 8 * m + 14)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    Dim o = 4 * m
                    For Each p In {New Point(o, o), New Point(o + side - 7 * m, o), New Point(o, o + side - 7 * m)}
                        g.FillRectangle(Brushes.Black, p.X, p.Y, 7 * m, 7 * m)
                        g.FillRectangle(Brushes.White, p.X + m, p.Y + m, 5 * m, 5 * m)
                        g.FillRectangle(Brushes.Black, p.X + 2 * m, p.Y + 2 * m, 3 * m, 3 * m)
                    Next
                    Using f As New Font(FontFamily.GenericSansSerif, 7.0F)
                        TextRenderer.DrawText(g, Text, f, New Rectangle(0, side + 8 * m, bmp.Width, 14), Color.Black,
                                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.EndEllipsis)
                    End Using
                End Using
                Image = bmp
            End If
            If old IsNot Nothing AndAlso old IsNot Image Then old.Dispose()
        End Sub
    End Class
End Namespace
