' Stand-in for the Motion tablet camera SDK Intel.Healthcare.Device (vendor assembly that can't
' be had): a camera that, once reserved, shows a blank frame as preview on the window it is
' given and captures blank frames of its VideoSize. Frame and CameraOptions sit in namespace
' Intel.Healthcare, where the program's files find them.

Public Class Camera

    Private _reserviert As Boolean
    Private _vorschau As PictureBox

    Public Property VideoSize As Size = New Size(640, 480)
    Public Property VideoFrameRate As Integer = 30

    ''' <summary>The frames captured so far, the newest last.</summary>
    Public ReadOnly Property Frames As New List(Of Frame)

    Public Sub ReserveDevice()
        _reserviert = True
    End Sub

    Public Sub ReleaseDevice()
        StopPreview()
        _reserviert = False
    End Sub

    ''' <summary>Shows a blank frame in the picture box of the window handle; a camera not reserved shows none.</summary>
    Public Sub StartPreview(ByVal handle As IntPtr)
        If Not _reserviert Then Return
        StopPreview()
        _vorschau = TryCast(Control.FromHandle(handle), PictureBox)
        If _vorschau IsNot Nothing Then _vorschau.Image = LeeresBild()
    End Sub

    Public Sub StopPreview()
        If _vorschau IsNot Nothing Then
            _vorschau.Image = Nothing
            _vorschau = Nothing
        End If
    End Sub

    Public Sub CaptureFrame()
        PruefeReserviert()
        Frames.Add(New Frame(LeeresBild()))
    End Sub

    Private Function LeeresBild() As Bitmap
        Dim bild As New Bitmap(VideoSize.Width, VideoSize.Height)
        Using g As Graphics = Graphics.FromImage(bild)
            g.Clear(Color.Gray)
        End Using
        Return bild
    End Function

    Private Sub PruefeReserviert()
        If Not _reserviert Then Throw New InvalidOperationException("Kamera ist nicht reserviert.")
    End Sub

End Class

Namespace Global.Intel.Healthcare

    ''' <summary>One captured frame.</summary>
    Public Class Frame
        Public Sub New(ByVal image As Image)
            Me.Image = image
        End Sub

        Public ReadOnly Property Image As Image
    End Class

    ''' <summary>Camera options (declared by the program, not set).</summary>
    Public Class CameraOptions
    End Class

End Namespace
