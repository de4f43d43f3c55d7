' Stand-in for Microsoft.Ink's InkCollector (Tablet PC ink, vendor assembly that can't be had
' here): records the mouse (or pen as mouse) strokes drawn with the left button on the control
' whose window handle it gets, draws them there, adds them to its Ink and raises Stroke.

Public Delegate Sub InkCollectorStrokeEventHandler(ByVal sender As Object, ByVal e As InkCollectorStrokeEventArgs)

Public Class InkCollector

    Public Event Stroke As InkCollectorStrokeEventHandler

    Private ReadOnly _control As Control
    Private _ink As New Ink
    Private _aktuell As Stroke
    Private _letzter As PointF

    ''' <summary>Attaches to the control of the window handle.</summary>
    Public Sub New(ByVal handle As IntPtr)
        _control = Control.FromHandle(handle)
        If _control Is Nothing Then
            Throw New ArgumentException("Kein Fenster zu diesem Handle.", NameOf(handle))
        End If
        AddHandler _control.MouseDown, AddressOf Control_MouseDown
        AddHandler _control.MouseMove, AddressOf Control_MouseMove
        AddHandler _control.MouseUp, AddressOf Control_MouseUp
        AddHandler _control.Paint, AddressOf Control_Paint
    End Sub

    ''' <summary>Detaches from the control: no more strokes are recorded or drawn there.</summary>
    Public Sub Dispose()
        Enabled = False
        RemoveHandler _control.MouseDown, AddressOf Control_MouseDown
        RemoveHandler _control.MouseMove, AddressOf Control_MouseMove
        RemoveHandler _control.MouseUp, AddressOf Control_MouseUp
        RemoveHandler _control.Paint, AddressOf Control_Paint
    End Sub

    Public ReadOnly Property Renderer As New Renderer

    ''' <summary>Only a collected stroke while Enabled is True is recorded.</summary>
    Public Property Enabled As Boolean

    ''' <summary>The ink can only be replaced while the collector is disabled.</summary>
    Public Property Ink As Ink
        Get
            Return _ink
        End Get
        Set(value As Ink)
            If Enabled Then Throw New InvalidOperationException("Ink kann nur bei deaktiviertem InkCollector ersetzt werden.")
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))
            _ink = value
            _control.Invalidate()
        End Set
    End Property

    Private Function InkPunkt(ByVal e As MouseEventArgs) As PointF
        Return New PointF(e.X / Renderer.FaktorX, e.Y / Renderer.FaktorY)
    End Function

    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs)
        If Not Enabled OrElse e.Button <> MouseButtons.Left Then Return
        _aktuell = New Stroke(Color.Black, 2)
        _letzter = InkPunkt(e)
        _aktuell.Points.Add(_letzter)
    End Sub

    Private Sub Control_MouseMove(sender As Object, e As MouseEventArgs)
        If _aktuell Is Nothing Then Return
        Dim p As PointF = InkPunkt(e)
        _aktuell.Points.Add(p)
        Using g As Graphics = _control.CreateGraphics()
            Renderer.Anwenden(g)
            Using stift As New Pen(_aktuell.Color, _aktuell.Width)
                g.DrawLine(stift, _letzter, p)
            End Using
        End Using
        _letzter = p
    End Sub

    Private Sub Control_MouseUp(sender As Object, e As MouseEventArgs)
        If _aktuell Is Nothing Then Return
        Dim s As Stroke = _aktuell
        _aktuell = Nothing
        _ink.Strokes.Add(s)
        _ink.Dirty = True
        _control.Invalidate()
        RaiseEvent Stroke(Me, New InkCollectorStrokeEventArgs(s))
    End Sub

    Private Sub Control_Paint(sender As Object, e As PaintEventArgs)
        Dim zustand = e.Graphics.Save()
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Renderer.Anwenden(e.Graphics)
        _ink.Zeichne(e.Graphics)
        e.Graphics.Restore(zustand)
    End Sub

End Class

''' <summary>The view of the ink on the control (its scale).</summary>
Public Class Renderer
    Friend FaktorX As Single = 1
    Friend FaktorY As Single = 1

    ''' <summary>Scales the view of the ink; pen widths scale with it.</summary>
    Public Sub Scale(ByVal scaleX As Single, ByVal scaleY As Single, ByVal applyOnPenWidth As Boolean)
        FaktorX *= scaleX
        FaktorY *= scaleY
    End Sub

    Friend Sub Anwenden(ByVal g As Graphics)
        g.ScaleTransform(FaktorX, FaktorY)
    End Sub
End Class

Public Class InkCollectorStrokeEventArgs
    Inherits EventArgs

    Public Sub New(ByVal stroke As Stroke)
        Me.Stroke = stroke
    End Sub

    Public ReadOnly Property Stroke As Stroke
End Class
