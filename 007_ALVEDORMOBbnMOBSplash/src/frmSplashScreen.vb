' Draws a borderless-looking splash form with a blue outline and an animated bar near its bottom.
' Load starts a timer whose ticks redraw the bar with a moving block, and FormClosing stops that
' timer. OnPaint draws the outer border. GetRoundedRect builds the cut-corner paths used for the
' bar's frame and its block.
Option Strict On
Option Explicit On

Imports System.Security.Permissions
Imports System.Drawing.Drawing2D

Partial Friend Class frmSplashScreen

    Private Enum enuDirection
        forward
        backward
    End Enum

    Private nBorderWidth As Integer = 1
    Private oColorBlue As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 72, 131)
    Private oColorWhite As System.Drawing.Color = System.Drawing.Color.White
    Private nBottomDist As Integer = 5

    Private nProgressDist As Integer = 10
    Private m_rProgress As Rectangle
    ''' <summary>
    ''' Block offset from the bar's left edge in pixels, turned around at 2 and near the right end.
    ''' </summary>
    Private m_nPos As Integer = 22
    Private nDirection As enuDirection = enuDirection.forward

    Public Sub New()
        InitializeComponent()
        AddHandler tmrProgress.Tick, AddressOf tmrProgress_Tick
    End Sub

    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        ' After centering, moves the form up by two thirds of its height, so a 300 high form rises
        ' 200 pixels.
        Me.Top -= CInt(Me.Height / 3 * 2)
        tmrProgress.Start()
    End Sub

    Private Sub frmSplashScreen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tmrProgress.Stop()
    End Sub

    ''' <summary>
    ''' Laufbalken unten im Fenster: ein blauer Block pendelt in einem weißen Rahmen zwischen den
    ''' Rändern hin und her, zwei Pixel je Tick.
    ''' </summary>
    Private Sub tmrProgress_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The bar is recomputed each tick so it follows the current client size: 12 high, 5 above
        ' the bottom and 10 in from each side. A 400 wide client gives a 380 wide bar and a 76
        ' wide block.
        m_rProgress = New Rectangle(nProgressDist, Me.ClientSize.Height - nBottomDist - 12, Me.ClientSize.Width - 2 * nProgressDist, 12)
        Dim nBlock As Integer = m_rProgress.Width \ 5
        If nDirection = enuDirection.forward Then m_nPos += 2 Else m_nPos -= 2
        ' For a 380 wide bar, the direction flips once the position reaches 302, keeping the block
        ' 2 pixels inside the right side. At 2 or less it turns forward again.
        If m_nPos >= m_rProgress.Width - nBlock - 2 Then nDirection = enuDirection.backward
        If m_nPos <= 2 Then nDirection = enuDirection.forward

        ' The white fill covers the whole bar each tick, erasing the block's previous position
        ' before the new one is drawn.
        Using oGraphics As Graphics = Me.CreateGraphics, oWhite As New SolidBrush(oColorWhite), oBlue As New SolidBrush(oColorBlue), oPen As New Pen(oColorBlue, nBorderWidth)
            oGraphics.SmoothingMode = SmoothingMode.AntiAlias
            oGraphics.FillPath(oWhite, GetRoundedRect(m_rProgress, 3, False))
            oGraphics.DrawPath(oPen, GetRoundedRect(m_rProgress, 3, False))
            oGraphics.FillPath(oBlue, GetRoundedRect(New Rectangle(m_rProgress.X + m_nPos, m_rProgress.Y + 2, nBlock, m_rProgress.Height - 4), 2, True))
        End Using
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        DrawFrame(e.Graphics)
        MyBase.OnPaint(e)
    End Sub

    Private Sub DrawFrame(ByRef oGraphics As Graphics)
        Dim oPen As New Pen(oColorBlue, 2 * nBorderWidth)
        oGraphics.DrawLines(oPen, New PointF() {New PointF(0, 0), _
                                            New PointF(Me.Width, 0), _
                                            New PointF(Me.Width, Me.Height), _
                                            New PointF(0, Me.Height), _
                                            New PointF(0, 0)})
        oPen.Dispose()
    End Sub

    ''' <summary>
    ''' Builds an eight-sided outline with each corner cut diagonally by nEdgeOffset pixels. With
    ''' offset 3 and bInner False, the top edge runs from X+3 to X+Width-3. bInner shifts the cut
    ''' ends by one or two pixels.
    ''' </summary>
    Private Function GetRoundedRect(ByVal oRect As Rectangle, ByVal nEdgeOffset As Integer, ByVal bInner As Boolean) As GraphicsPath
        Dim oGraphicsPath As New GraphicsPath
        Dim nB As Integer = 0
        If bInner Then nB = 1

        oGraphicsPath.StartFigure()
        oGraphicsPath.AddLine(oRect.X + nEdgeOffset - nB, oRect.Y, oRect.X + oRect.Width - nEdgeOffset + 2 * nB, oRect.Y)
        oGraphicsPath.AddLine(oRect.X + oRect.Width - nEdgeOffset + 2 * nB, oRect.Y, oRect.X + oRect.Width, oRect.Y + nEdgeOffset - nB)
        oGraphicsPath.AddLine(oRect.X + oRect.Width, oRect.Y + nEdgeOffset - nB, oRect.X + oRect.Width, oRect.Y + oRect.Height - nEdgeOffset + 2 * nB)
        oGraphicsPath.AddLine(oRect.X + oRect.Width, oRect.Y + oRect.Height - nEdgeOffset + 2 * nB, oRect.X + oRect.Width - nEdgeOffset + nB, oRect.Y + oRect.Height)

        oGraphicsPath.AddLine(oRect.X + oRect.Width - nEdgeOffset + nB, oRect.Y + oRect.Height, oRect.X + nEdgeOffset - 2 * nB, oRect.Y + oRect.Height)
        oGraphicsPath.AddLine(oRect.X + nEdgeOffset - 2 * nB, oRect.Y + oRect.Height, oRect.X, oRect.Y + oRect.Height - nEdgeOffset + nB)
        oGraphicsPath.AddLine(oRect.X, oRect.Y + oRect.Height - nEdgeOffset + nB, oRect.X, oRect.Y + nEdgeOffset - 2 * nB)
        oGraphicsPath.AddLine(oRect.X, oRect.Y + nEdgeOffset - 2 * nB, oRect.X + nEdgeOffset - nB, oRect.Y)

        oGraphicsPath.CloseFigure()
        Return oGraphicsPath
    End Function

End Class
