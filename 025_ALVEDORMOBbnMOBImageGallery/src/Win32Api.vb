' This Class uses the Win32Api to create
' a VideoStream.  This is displayed within
' a PictureBox. This is simply act of
' "overlay" WebCam Image on a Windows Form.
' See Code below.
Public Class Win32Api 'window handle for Capture
    Private Declare Auto Function capCreateCaptureWindow Lib "avicap32.dll" (ByVal lpszWindowName As String, ByVal dwStyle As Int32, ByVal x As Int32, ByVal y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hWnd As IntPtr, ByVal nID As Int32) As IntPtr
    ' Declare Api
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal uMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    ' CONSTS?
    Const WM_USER = &H400
    Const WS_CHILD = &H40000000
    Const WS_VISIBLE = &H10000000
    Const WM_CAP_START = &H400
    Const WM_CAP_DRIVER_CONNECT = WM_CAP_START + 10
    Const WM_CAP_SET_PREVIEWRATE = WM_CAP_START + 52
    Const WM_CAP_SET_OVERLAY = WM_CAP_START + 51
    Const WM_CAP_SET_PREVIEW = WM_CAP_START + 50
    Const WM_CAP_DRIVER_DISCONNECT = WM_CAP_START + 11
    ' Copy the current frame to the clipboard
    Const WM_CAP_EDIT_COPY = WM_CAP_START + 30

    ' Set the Capture Window Size
    Private _hwnd As IntPtr
    Private _width As Integer
    Private _height As Integer
    
    ' This is the hard-coded Camera Id for WebCam 
    Const CameraId As Integer = 0
    'Frames value
    Const Frames As Integer = 24

    Dim x As Integer = 0
    Dim y As Integer = 0

    'stores the handle of the WebCam
    Public MyHandle As IntPtr

    'set the PictureBox as the parent!
    'Width and Height should also be set, 
    'but alternatively, auto-sizing can take place.
    Sub New(ByVal hWnd As IntPtr, ByVal Width As Int32, ByVal Height As Int32)
        If Not hWnd.Equals(IntPtr.Zero) Then
            _hwnd = hWnd
            ' Both sides must meet the 320 by 240 minimum. Otherwise width and height stay 0, as
            ' every field does when hWnd is zero.
            If Width >= 320 And Height >= 240 Then
                _width = Width
                _height = Height
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    Function GetCaptureHandle() As IntPtr
        ' This actually creates the "CaptureWindow" needed to display
        ' the Video.
        Dim CaptureHandle As IntPtr
        Dim CaptureController As String = "CaptureWindow"
        CaptureHandle = capCreateCaptureWindow(CaptureController, WS_VISIBLE Or WS_CHILD, x, y, _width, _height, _hwnd, CameraId)

        ' Connect Message To Camera.  
        ' This activates the Camera. 
        ' Light Turns On,
        SendMessage(CaptureHandle, WM_CAP_DRIVER_CONNECT, CameraId, 0)

        'Set the preview rate.
        SendMessage(CaptureHandle, WM_CAP_SET_PREVIEWRATE, Frames, 0)

        'Set the preview to be overlayed
        'Integer, 1 = On, 0 = Off
        SendMessage(CaptureHandle, WM_CAP_SET_OVERLAY, 1, 0)
        SendMessage(CaptureHandle, WM_CAP_SET_PREVIEW, 1, 0)

        'return the pointer to the capture window
        If Not CaptureHandle.Equals(IntPtr.Zero) Then
            Return CaptureHandle
        Else
            Return IntPtr.Zero
        End If
    End Function ' getCaptureWinHandle

    'will send wm_cap_edit_copy message 
    'to send the image buffer to the Clipboard 
    'get the image and then clear the clipboard
    Public ReadOnly Property GetImage As System.Drawing.Image
        Get
            Return SetCurrentImageToClipBoard()
        End Get
    End Property

    Private Function SetCurrentImageToClipBoard() As System.Drawing.Image
        Try
            'We need to clear it, rather than setting it to nothing.
            My.Computer.Clipboard.Clear()
            ' Copies from SetHandle, not from the window GetCaptureHandle made. The caller must
            ' store that returned handle in SetHandle first, or the copy message goes to a zero
            ' handle.
            SendMessage(SetHandle, WM_CAP_EDIT_COPY, 0, 0)
            Dim img = My.Computer.Clipboard.GetImage
            If Not img Is Nothing Then Return img Else Return Nothing
        Catch ex As Exception
            ' Any clipboard failure, such as a call from a non-STA thread, gives Nothing instead
            ' of an exception.
            Return Nothing
        End Try
    End Function

    Public Property SetHandle As IntPtr
        Set(CaptureHndl As IntPtr)
            MyHandle = CaptureHndl
        End Set
        Get
            Return MyHandle
        End Get
    End Property
    Public Sub DisposeConnection()
        Dim func As Integer
        ' Disconnect also goes through SetHandle, so it reaches the camera only after the capture
        ' handle was stored there.
        func = SendMessage(SetHandle, WM_CAP_DRIVER_DISCONNECT, 0, 0)
        Debug.WriteLine("Disconnected: " & func.ToString)
    End Sub
End Class
