Imports System.Drawing.Drawing2D

''' <summary>
''' Busy indicator for the status bar of clsBnNETForm: twelve segments on a circle, one of them
''' active and the one before it in the transition colour; while Enabled a timer moves the active
''' segment on every 80 ms.
''' </summary>
Friend Class bnNETSpinningProgress
    Inherits System.Windows.Forms.UserControl

    Private Const SEGMENTE As Integer = 12

    ''' <summary>
    ''' The timer ticks on the UI thread and is switched on and off only by the Enabled and Visible
    ''' overrides below.
    ''' </summary>
    Private WithEvents tmrDrehen As New System.Windows.Forms.Timer With {.Interval = 80}
    ''' <summary>
    ''' Index of the active segment, kept in the range 0 to SEGMENTE - 1 by the tick handler.
    ''' </summary>
    Private m_nAktiv As Integer = 0

    Public Property InactiveSegmentColour As Color = SystemColors.ControlDark
    Public Property ActiveSegmentColour As Color = SystemColors.ActiveCaption
    Public Property TransistionSegmentColour As Color = SystemColors.Highlight

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' The indicator turns while it is enabled and visible.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        tmrDrehen.Enabled = Enabled AndAlso Visible
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        tmrDrehen.Enabled = Enabled AndAlso Visible
    End Sub

    Private Sub tmrDrehen_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDrehen.Tick
        ' Wraps from 11 back to 0. At 80 ms per tick, one full turn takes 12 × 80 = 960 ms.
        m_nAktiv = (m_nAktiv + 1) Mod SEGMENTE
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' The radius is half the shorter side less one pixel of margin. For example, a 16x20
        ' control gives 16 / 2 - 1 = 7.
        Dim nRadius As Single = Math.Min(Width, Height) / 2.0F - 1
        ' Controls whose shorter side is 6 pixels or less get a radius of 2 or less and draw
        ' nothing.
        If nRadius <= 2 Then Return
        Dim oMitte As New PointF(Width / 2.0F, Height / 2.0F)
        For i As Integer = 0 To SEGMENTE - 1
            Dim oFarbe As Color = InactiveSegmentColour
            If i = m_nAktiv Then
                oFarbe = ActiveSegmentColour
            ElseIf i = (m_nAktiv + SEGMENTE - 1) Mod SEGMENTE Then
                oFarbe = TransistionSegmentColour
            End If
            ' Angle 0 points right, and because the screen y axis points down the order runs
            ' clockwise. Segment 3 lies at 90°, straight below the centre.
            Dim nWinkel As Double = 2 * Math.PI * i / SEGMENTE
            ' The pen width is a quarter of the radius, at least 1. A new pen is made per segment
            ' because each segment can have a different colour.
            Using oStift As New Pen(oFarbe, Math.Max(1.0F, nRadius / 4))
                oStift.StartCap = LineCap.Round
                oStift.EndCap = LineCap.Round
                ' Each segment is a spoke from half the radius out to the full radius, so the
                ' middle stays empty.
                g.DrawLine(oStift, oMitte.X + CSng(Math.Cos(nWinkel) * nRadius / 2), oMitte.Y + CSng(Math.Sin(nWinkel) * nRadius / 2), _
                                   oMitte.X + CSng(Math.Cos(nWinkel) * nRadius), oMitte.Y + CSng(Math.Sin(nWinkel) * nRadius))
            End Using
        Next
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The timer belongs to this control and is released with it.
        If disposing Then tmrDrehen.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
