' Shows the splash form. On load the form is centred, moved upward, and its progress timer is
' started; the timer is stopped as soon as the form begins closing, whether from code or from the
' close label. Each paint draws a blue frame along the form's edges before the base painting runs.
' A helper builds a closed path for a rectangle with diagonally cut corners.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Friend Class frmSplashScreen

    Private nBorderWidth As Integer = 1

    Private oColorBlue As Color = Color.FromArgb(0, 72, 131)
    Private oColorWhite As Color = Color.White

    Private nBottomDist As Integer = 5
    Private nProgressDist As Integer = 10

    Private m_rProgress As Rectangle
    Private m_nPos As Integer = 22
    Private nDirection As enuDirection = enuDirection.forward
    Private Enum enuDirection
        forward
        backward
    End Enum
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()
        ' Lifts the centred form by two thirds of its height. With a height of 300, Top moves up
        ' by 200 pixels; CType rounds the fraction, so a height of 100 gives 67.
        Me.Top -= CType(Me.Height / 3 * 2, Integer)
        Me.tmrProgress.Start()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub frmSplashScreen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the timer here so that no tick arrives while the form is closing.
        Me.tmrProgress.Stop()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Close raises FormClosing, so this path also stops the timer.
        Me.Close()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Me.DrawFrame(e.Graphics)
        MyBase.OnPaint(e)
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DrawFrame(ByRef oGraphics As Graphics)
        ' The pen is centred on the path, so half of its width of 2 * nBorderWidth falls outside
        ' the form and about nBorderWidth pixels stay visible.
        Using oFramePen As New Pen(oColorBlue, 2 * nBorderWidth)
            ' The last point repeats the first so that the outline is closed.
            oGraphics.DrawLines(oFramePen, New PointF() {New PointF(0, 0), New PointF(Me.Width, 0), New PointF(Me.Width, Me.Height), New PointF(0, Me.Height), New PointF(0, 0)})
        End Using

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function GetRoundedRect(ByVal oRect As Rectangle, ByVal nEdgeOffset As Integer, ByVal bInner As Boolean) As GraphicsPath
        Dim oPath As New GraphicsPath
        Dim nInner As Integer = 0
        ' With bInner, the corner endpoints move by one or two pixels.
        If bInner Then nInner = 1

        oPath.StartFigure()
        ' With X = 0, Width = 100 and an offset of 10 (not inner), the top edge runs from 10 to 90
        ' and the next line cuts to (100, 10).
        oPath.AddLine(oRect.X + nEdgeOffset - nInner, oRect.Y, oRect.X + oRect.Width - nEdgeOffset + 2 * nInner, oRect.Y)
        oPath.AddLine(oRect.X + oRect.Width - nEdgeOffset + 2 * nInner, oRect.Y, oRect.X + oRect.Width, oRect.Y + nEdgeOffset - nInner)
        oPath.AddLine(oRect.X + oRect.Width, oRect.Y + nEdgeOffset - nInner, oRect.X + oRect.Width, oRect.Y + oRect.Height - nEdgeOffset + 2 * nInner)
        oPath.AddLine(oRect.X + oRect.Width, oRect.Y + oRect.Height - nEdgeOffset + 2 * nInner, oRect.X + oRect.Width - nEdgeOffset + nInner, oRect.Y + oRect.Height)
        oPath.AddLine(oRect.X + oRect.Width - nEdgeOffset + nInner, oRect.Y + oRect.Height, oRect.X + nEdgeOffset - 2 * nInner, oRect.Y + oRect.Height)
        oPath.AddLine(oRect.X + nEdgeOffset - 2 * nInner, oRect.Y + oRect.Height, oRect.X, oRect.Y + oRect.Height - nEdgeOffset + nInner)
        oPath.AddLine(oRect.X, oRect.Y + oRect.Height - nEdgeOffset + nInner, oRect.X, oRect.Y + nEdgeOffset - 2 * nInner)
        oPath.AddLine(oRect.X, oRect.Y + nEdgeOffset - 2 * nInner, oRect.X + nEdgeOffset - nInner, oRect.Y)
        ' The caller owns the returned GraphicsPath and must dispose it.
        oPath.CloseFigure()
        Return oPath
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
End Class
