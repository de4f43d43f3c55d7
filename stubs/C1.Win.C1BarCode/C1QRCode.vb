' Stand-in for C1QRCode of the ComponentOne assembly C1.Win.C1BarCode. It hands the encoding of its Text
' on to ZXing.Net (QRCodeWriter) and shows the QR code as its image, one module SymbolSize pixels wide,
' redrawn whenever Text or SymbolSize changes.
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
                Dim qr As ZXing.Common.BitMatrix = New ZXing.QrCode.QRCodeWriter().encode(Text, ZXing.BarcodeFormat.QR_CODE, 0, 0)
                Dim bmp As New Bitmap(qr.Width * m, qr.Height * m)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    For y As Integer = 0 To qr.Height - 1
                        For x As Integer = 0 To qr.Width - 1
                            If qr(x, y) Then g.FillRectangle(Brushes.Black, x * m, y * m, m, m)
                        Next
                    Next
                End Using
                Image = bmp
            End If
            If old IsNot Nothing AndAlso old IsNot Image Then old.Dispose()
        End Sub
    End Class
End Namespace
