' Stand-in for the signotec signature pad library STPadLibNet (vendor assembly that can't be
' had): one pad that is always found and gives a blank signature. It keeps the device and
' capture state the program's calls ask for.

Public Class STPadLibControl
    Inherits Panel

    Private _offen As Boolean

    Public Property ControlAppName As String
    Public Property ControlBackColor As Color = Color.White
    Public Property ControlMirrorDisplay As MirrorMode
    Public Property ControlPenColor As Color = Color.Blue
    Public Property ControlPenWidth As Integer
    Public Property ControlRectColor As Color
    Public Property DeviceLedDefaultFlag As Boolean
    Public Property DisplayRotation As Integer
    Public Property DisplayScrollSpeed As Integer
    Public Property RSASignPasswordLength As Integer

    ''' <summary>True while a signature is being captured.</summary>
    Public ReadOnly Property SignatureState As Boolean

    ''' <summary>The number of pads connected: the stand-in pad.</summary>
    Public Function DeviceGetCount() As Integer
        Return 1
    End Function

    Public Sub DeviceOpen(ByVal index As Integer, ByVal eraseDisplay As Boolean)
        PruefeIndex(index)
        _offen = True
    End Sub

    Public Sub DeviceClose(ByVal index As Integer)
        PruefeIndex(index)
        _SignatureState = False
        _offen = False
    End Sub

    Public Sub SignatureStart()
        If Not _offen Then Throw New InvalidOperationException("Kein Gerät geöffnet.")
        _SignatureState = True
    End Sub

    Public Sub SignatureStop()
        _SignatureState = False
    End Sub

    ''' <summary>The captured signature as an image of width x height: blank on the stand-in pad.</summary>
    Public Function SignatureSaveAsStreamEx(ByVal resolution As Integer, ByVal width As Integer, ByVal height As Integer,
                                            ByVal penWidth As Integer, ByVal penColor As Color, ByVal flags As SignatureImageFlag) As Image
        Dim bild As New Bitmap(width, height)
        bild.SetResolution(resolution, resolution)
        Using g As Graphics = Graphics.FromImage(bild)
            g.Clear(Color.White)
        End Using
        Return bild
    End Function

    Private Shared Sub PruefeIndex(ByVal index As Integer)
        If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index), "Kein Gerät mit diesem Index.")
    End Sub

End Class

Public Enum MirrorMode
    STPAD_MIRROR_ON = 1
End Enum

<Flags>
Public Enum SignatureImageFlag
    STPAD_NO_HINTS = 0
End Enum
