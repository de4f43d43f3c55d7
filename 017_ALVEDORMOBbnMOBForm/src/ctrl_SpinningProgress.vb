Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' Kleines Steuerelement für unbestimmten Fortschritt: ein Kreis aus Segmenten, in dem das aktive
''' Segment umläuft. Das Segment dahinter trägt die Übergangsfarbe, alle anderen die inaktive Farbe.
''' Der Timer läuft, solange das Steuerelement ein Fenster-Handle hat.
''' </summary>
Public Class ctrl_SpinningProgress
    Inherits UserControl

    ''' <summary>
    ''' Each segment sits 360 / 12 = 30 degrees from the next.
    ''' </summary>
    Private Const nSegmente As Integer = 12
    Private nAktivesSegment As Integer = 0
    ''' <summary>
    ''' A full turn takes 12 × 80 = 960 ms.
    ''' </summary>
    Private WithEvents tmrDrehen As New Timer With {.Interval = 80}

    <Category("ALVEDOR"), Description("Farbe des umlaufenden Segments.")>
    Public Property ActiveSegmentColour As Color = Color.FromArgb(19, 78, 110)
    <Category("ALVEDOR"), Description("Farbe der ruhenden Segmente.")>
    Public Property InactiveSegmentColour As Color = Color.FromArgb(216, 217, 219)
    <Category("ALVEDOR"), Description("Farbe des Segments, das das umlaufende Segment gerade verlassen hat.")>
    Public Property TransistionSegmentColour As Color = Color.FromArgb(184, 0, 26)

    Public Sub New()
        ' ResizeRedraw repaints on each resize because the drawing is sized from ClientSize;
        ' double buffering keeps the 80 ms redraws from flickering.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        Me.Size = New Size(40, 40)
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        tmrDrehen.Start()
    End Sub

    Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
        tmrDrehen.Stop()
        MyBase.OnHandleDestroyed(e)
    End Sub

    Private Sub tmrDrehen_Tick(sender As Object, e As EventArgs) Handles tmrDrehen.Tick
        nAktivesSegment = (nAktivesSegment + 1) Mod nSegmente
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim nRadius As Single = Math.Min(Me.ClientSize.Width, Me.ClientSize.Height) / 2.0F
        ' A 40 × 40 control gives radius 20 and stroke 4; under a 15-pixel side radius / 5 falls
        ' below 1.5, so 1.5 is the floor.
        Dim nBreite As Single = Math.Max(1.5F, nRadius / 5)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        ' Vom Mittelpunkt aus wird jedes Segment als Strich nach oben gezeichnet und dann gedreht.
        e.Graphics.TranslateTransform(Me.ClientSize.Width / 2.0F, Me.ClientSize.Height / 2.0F)
        For i As Integer = 0 To nSegmente - 1
            Dim oFarbe As Color = InactiveSegmentColour
            If i = nAktivesSegment Then
                oFarbe = ActiveSegmentColour
            ElseIf i = (nAktivesSegment + nSegmente - 1) Mod nSegmente Then
                oFarbe = TransistionSegmentColour
            End If
            Using oPen As New Pen(oFarbe, nBreite) With {.StartCap = LineCap.Round, .EndCap = LineCap.Round}
                ' The stroke runs from 45% of the radius to the radius less half the width, so the
                ' round cap ends at the edge: radius 20, width 4 draws y from -9 to -18.
                e.Graphics.DrawLine(oPen, 0, -nRadius * 0.45F, 0, -nRadius + nBreite / 2)
            End Using
            ' The rotations accumulate, so segment i lies i × 30 degrees clockwise from the top
            ' and the active segment moves clockwise.
            e.Graphics.RotateTransform(360.0F / nSegmente)
        Next
    End Sub
End Class
