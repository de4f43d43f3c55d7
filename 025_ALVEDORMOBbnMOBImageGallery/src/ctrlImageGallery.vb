' Lets the user capture photos for one assembly order and browse, rename, describe and delete the
' photos already stored for it. Captured frames come from one of three sources, chosen by
' settings: a native window handle (mode 0), a DirectShow preview graph shown in pb_Aufnahme (mode
' 1), or a Motion camera object. Every capture path funnels into AuslöserImageAufgenommen, which
' re-encodes the frame as JPEG, stores it as a base64 item of kind 3 and rebuilds the thumbnail
' strip. Clicking a thumbnail disconnects the camera, shows the stored image with its details, and
' arms Save and Delete. The ConnectedToCamera flag and the button enable states are kept in step
' by the ConnectedToCameraSetTrue/SetFalse pair.
Imports System.Media
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Imports DirectShowLib
Imports System.Text.RegularExpressions
Imports Intel.Healthcare

Public Class ctrlImageGallery

    Private objSettings As clsSettings
    Private objConnector As clsConnector

    Public Event BildAufnahmeStarten()

    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' History selector passed unchanged to every get/insert/update/delete call, so all reads and
    ''' writes hit the same data set chosen in Init.
    ''' </summary>
    Private iHistoryDaten As Integer = 0

    ''' <summary>
    ''' ID of the stored image currently shown in pb_Anzeige; -1 means none is selected, which
    ''' Delete and Save check before touching the store.
    ''' </summary>
    Private myBase64ItemID As Integer = -1

    ''' <summary>
    ''' Guard set while the code itself fills or clears the detail text boxes, so their TextChanged
    ''' handlers do not enable Save for programmatic edits. Declared as Object, so the "= False"
    ''' tests compare late-bound.
    ''' </summary>
    Private bDateidetailsWerdenAktualisiert As Object = False


#Region "Property - Little Camera Init & Device"

    Private w32 As Win32Api
    Private Handle As IntPtr
    Private mySound As SoundPlayer

#End Region

#Region "Property - Directshow"

    Enum PlayState
        Stopped
        Paused
        Running
        Init
    End Enum

    Private CurrentState As PlayState = PlayState.Stopped

    ''' <summary>
    ''' WM_GRAPHNOTIFY is derived as this value plus one; GetInterfaces registers it with the graph
    ''' and WndProc matches on it, so both must keep using the same field.
    ''' </summary>
    Private D As Integer = Convert.ToInt32("0X8000", 16)
    Public WM_GRAPHNOTIFY As Integer = D + 1

    Dim VideoWindow As IVideoWindow = Nothing
    Dim MediaControl As IMediaControl = Nothing
    Dim MediaEventEx As IMediaEventEx = Nothing
    Dim GraphBuilder As IGraphBuilder = Nothing
    Dim CaptureGraphBuilder As ICaptureGraphBuilder2 = Nothing
    Dim rot As DsROTEntry = Nothing
#End Region

#Region "Property - Motion Recording"

    Private MotionOCam As Intel.Healthcare.Device.Camera
    Private MotionCamOpts As CameraOptions
    Private MotionCapture As Boolean = False
    Private ConnectedToCamera As Boolean = False

#End Region


#Region "Methoden"

    ''' <summary>
    ''' Fields must be set before the two calls below, because both the thumbnail refresh and the
    ''' camera hookup read myAuftrag and objSettings.
    ''' </summary>
    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oAuftrag As cls_Auftrag, ByVal iHistoryDaten As Integer)
        myAuftrag = oAuftrag
        Me.iHistoryDaten = iHistoryDaten

        objConnector = myObjConnector
        objSettings = myObjSettings

        AktualisiereImageVorschau()
        ConnectToCamera()
        but_Auslöser.Focus()

    End Sub


    ''' <summary>
    ''' Rebuilds the thumbnail strip from the store: clears all existing previews, loads items of
    ''' kind 3 for the order, and wires each preview's click to ImageVorschau_Click with that item's
    ''' ID. An empty list leaves the panel blank.
    ''' </summary>
    Public Sub AktualisiereImageVorschau()

        Dim x As Integer = 0

        FlowPanel_VorhandeneBilder.Controls.Clear()
        Dim vorhandeneDokumente As List(Of cls_Base64Item) = getAuftragBase64Item(myAuftrag.ID, 3, myAuftrag.MontageauftragsART, iHistoryDaten)

        For Each b64Item As cls_Base64Item In vorhandeneDokumente
            Dim asd As New ctrlSmallPreview(b64Item.ItemImage, b64Item.ID)
            AddHandler asd.oImageClick, AddressOf ImageVorschau_Click
            FlowPanel_VorhandeneBilder.Controls.Add(asd)
        Next

    End Sub


    ''' <summary>
    ''' Handlers of BildAufnahmeStarten run synchronously while ConnectedToCamera is True and the
    ''' shutter sound is loaded; once RaiseEvent returns, SetFalse runs, so the flag is False, the
    ''' triggers are disabled and mySound is Nothing again when this method exits.
    ''' </summary>
    Public Sub ConnectToCamera()

        ConnectedToCameraSetTrue()
        RaiseEvent BildAufnahmeStarten()
        ConnectedToCameraSetFalse()

    End Sub
    ''' <summary>
    ''' Switches the view to live capture: hides the stored-image box, enables both triggers,
    ''' disables Delete and forgets the selected item, then loads the shutter sound before marking
    ''' the camera as connected.
    ''' </summary>
    Private Sub ConnectedToCameraSetTrue()

        pb_Anzeige.Visible = False
        pb_Aufnahme.Visible = True

        but_Aufnahmemodus.Enabled = False
        but_Auslöser.Enabled = True
        but_AuslöserKlein.Enabled = True
        but_BildLoeschen.Enabled = False
        myBase64ItemID = -1

        mySound = New System.Media.SoundPlayer(My.Resources.cam)
        mySound.Load()

        ConnectedToCamera = True

    End Sub

    ''' <summary>
    ''' Reverse of SetTrue for the buttons and the connected flag; it does not swap the picture
    ''' boxes back, so pb_Aufnahme stays visible until a thumbnail is clicked.
    ''' </summary>
    Private Sub ConnectedToCameraSetFalse()

        but_Aufnahmemodus.Enabled = True
        but_Auslöser.Enabled = False
        but_AuslöserKlein.Enabled = False

        but_BildLoeschen.Enabled = False

        mySound = Nothing
        ConnectedToCamera = False

    End Sub

    ''' <summary>
    ''' Does nothing unless ConnectedToCamera is set. For the Motion camera, a failure in
    ''' StopPreview or ReleaseDevice shows an error and leaves the state marked connected, since
    ''' SetFalse only runs after both succeed.
    ''' </summary>
    Public Sub DisconnectFromCamera()

        If ConnectedToCamera Then
            If Not objSettings.GeraetIsMotionF5 Then

                Select Case objSettings.GeraetBildAufnahmeArt
                    ' In mode 0 the state is only reset when Handle is non-zero; with a zero
                    ' handle the control stays marked connected.
                    Case 0
                        w32.MyHandle = Handle

                        If Not Handle.Equals(IntPtr.Zero) Then
                            w32.DisposeConnection()
                            ConnectedToCameraSetFalse()
                        End If
                    ' Mode 1 tears down the whole DirectShow graph; closeinterfaces releases each
                    ' interface and expects them all to exist.
                    Case 1
                        Call closeinterfaces()
                        ConnectedToCameraSetFalse()
                End Select
            Else
                If objSettings.GeraetIsMotionF5 Then

                    Try
                        MotionOCam.StopPreview()
                        MotionOCam.ReleaseDevice()
                        ConnectedToCameraSetFalse()
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Trennen der MOTION-Camera: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the stored item by ID and shows it in place of the live view. If the lookup returns
    ''' Nothing, only a message box appears and the previous selection stays.
    ''' </summary>
    Public Sub ImageVorschau_Click(ByVal sender As Object, Base64ItemID As Integer)
        Dim item As cls_Base64Item = getAuftragBase64Item(Base64ItemID, myAuftrag.MontageauftragsART, iHistoryDaten)
        If Not item Is Nothing Then
            If ConnectedToCamera Then
                DisconnectFromCamera()
            End If

            If Not pb_Anzeige.Visible Then
                pb_Aufnahme.Visible = False
                pb_Anzeige.Visible = True
                pb_Anzeige.Dock = DockStyle.Fill
            End If


            pb_Anzeige.Image = item.ItemImage

            myBase64ItemID = Base64ItemID

            ' Guard is raised around the three field assignments so the TextChanged handlers do
            ' not sanitize or enable Save while the stored values are loaded; it is lowered again
            ' only after Save is explicitly disabled.
            bDateidetailsWerdenAktualisiert = True
            ' Replace removes every occurrence of "." plus the extension, not just the trailing
            ' one; e.g. "a.jpg.jpg" with extension "jpg" shows as "a", and the extension is shown
            ' separately in lbl_DateiEndung.
            tb_Dateiname.Text = item.ItemDateiname.Replace("." & item.ItemEndung, "")
            tb_Beschreibung.Text = item.ItemBeschreibung
            lbl_DateiEndung.Text = "." & item.ItemEndung

            ' Division gives a Double that CLng rounds to the nearest whole number with ties to
            ' even: 1536 bytes gives 1.5, shown as 2; 2560 gives 2.5, shown as 2; anything under
            ' 512 bytes rounds to 0 and is clamped to 1 KB.
            Dim sizeInKB As Long = CLng(item.ItemGroesse / 1024)
            If sizeInKB < 1 Then sizeInKB = 1

            Dim sDatum As String = ""

            ' A default date (Nothing) and any date before 1960 are both shown as "unbek.".
            If item.ItemDateidatum <> Nothing Then
                If item.ItemDateidatum < New Date(1960, 1, 1) Then
                    sDatum = "unbek."
                Else
                    sDatum = item.ItemDateidatum.ToString("dd.MM.yyyy HH:mm:ss")

                End If
            Else
                sDatum = "unbek."
            End If

            lbl_Zusatzinfos.Text = "Aufg.: " & item.CreateDate.ToString("dd.MM.yyyy HH:mm") & " durch " & item.CreateUser & " / Dateid.: " & sDatum & " / Grösse: " & sizeInKB.ToString("N0") & " KB"
            but_Speichern.Enabled = False
            bDateidetailsWerdenAktualisiert = False
            but_Aufnahmemodus.Enabled = True
            but_Auslöser.Enabled = False
            but_AuslöserKlein.Enabled = False
            but_BildLoeschen.Enabled = True
        Else
            MessageBox.Show("Is Nothing")
        End If

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Re-runs the camera hookup so the BildAufnahmeStarten handlers can reattach a source, then
    ''' moves focus to the shutter button.
    ''' </summary>
    Private Sub but_Aufnahmemodus_Click(sender As Object, e As EventArgs) Handles but_Aufnahmemodus.Click
        Call ConnectToCamera()
        but_Auslöser.Focus()
    End Sub

    ''' <summary>
    ''' Takes one picture from whichever source the settings select. It only proceeds when
    ''' ConnectedToCamera is set; otherwise it shows an error.
    ''' </summary>
    Private Sub but_Auslöser_Click(sender As Object, e As EventArgs) Handles but_Auslöser.Click


        If ConnectedToCamera Then

            If Not objSettings.GeraetIsMotionF5 Then
                Select Case objSettings.GeraetBildAufnahmeArt
                    Case 0


                        If Not Handle.Equals(IntPtr.Zero) Then
                            w32.MyHandle = Handle
                            ' w32 receives the handle just before GetImage is read; the Image
                            ' result goes through the Image overload of AuslöserImageAufgenommen,
                            ' which copies it into a Bitmap.
                            Dim bmp As Image = w32.GetImage
                            Call AuslöserImageAufgenommen(bmp)
                        Else
                            MessageBox.Show("Keine Verbindung zu einer Kamera (fehlender Handle)", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If

                    Case 1
                        Dim bmp As Bitmap
                        ' The graph is paused so the preview frame stays still while it is grabbed
                        ' from the screen, then resumed; if it is not Running, no capture is
                        ' attempted.
                        If CurrentState = PlayState.Running Then
                            MediaControl.Pause()
                            CurrentState = PlayState.Paused

                            bmp = New Bitmap(pb_Aufnahme.Width, pb_Aufnahme.Height)
                            Using g As Graphics = Graphics.FromImage(bmp)

                                ' The frame is copied from the screen, not from the graph: the
                                ' origin is pb_Aufnahme's location mapped to screen coordinates,
                                ' shifted right by the thumbnail panel width and down by
                                ' Panel_PictureBox's Y. Any layout change to these panels shifts
                                ' the grabbed rectangle.
                                Dim pot As Point = Me.PointToScreen(pb_Aufnahme.Location)
                                g.CopyFromScreen(pot.X + FlowPanel_VorhandeneBilder.Width, pot.Y + Panel_PictureBox.Location.Y, 0, 0, New Size(pb_Aufnahme.Width, pb_Aufnahme.Height))
                                Call AuslöserImageAufgenommen(bmp)
                            End Using

                            MediaControl.Run()
                            CurrentState = PlayState.Running

                        Else
                            MessageBox.Show("Keine Verbindung zu einer Kamera - Aufnahme läuft nicht", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If

                End Select
            Else
                If objSettings.GeraetIsMotionF5 Then
                    If Not MotionOCam Is Nothing Then
                        ' CaptureFrame appends to the Frames collection, so the newest frame is
                        ' the last entry; preview is restarted on pb_Aufnahme afterwards.
                        MotionOCam.CaptureFrame()
                        Dim frame As Frame = MotionOCam.Frames(MotionOCam.Frames.Count - 1)
                        Dim bmp As Image = frame.Image
                        Call AuslöserImageAufgenommen(bmp)
                        MotionOCam.StartPreview(pb_Aufnahme.Handle)
                    Else
                        MessageBox.Show("Keine Verbindung zu einer Kamera (fehlender Handle)", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                End If

            End If
        Else
            MessageBox.Show("Keine Verbindung zu einer Kamera", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End If

    End Sub


    ''' <summary>
    ''' The small trigger shares the main trigger's logic; sender and e are not used there, so
    ''' passing Nothing is harmless.
    ''' </summary>
    Private Sub but_AuslöserKlein_Click(sender As Object, e As EventArgs) Handles but_AuslöserKlein.Click
        Call but_Auslöser_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Public entry for a caller that already holds a Bitmap; it bypasses the ConnectedToCamera
    ''' check and goes straight to storing.
    ''' </summary>
    Public Sub saveBitmapExt(b As Bitmap)
        AuslöserImageAufgenommen(b)
    End Sub
    ''' <summary>
    ''' Stores one captured bitmap as a new item of kind 3 for the current order. The JPEG is first
    ''' written to the temp folder and read back, so the base64 data holds the JPEG-compressed image
    ''' and the file's length and creation time can be recorded. On a successful insert it plays the
    ''' shutter sound and rebuilds the thumbnails.
    ''' </summary>
    Private Sub AuslöserImageAufgenommen(ByRef bmp As Bitmap)


        If Not bmp Is Nothing Then
            ' Temp name has one-second resolution, so two captures in the same second write to the
            ' same file, the second replacing the first.
            Dim aktDateiame As String = Date.Now.ToString("ddMMyyyyHHmmss")
            Dim aktDateiPath As String = IO.Path.Combine(IO.Path.GetTempPath(), aktDateiame & ".jpg")


            bmp.Save(aktDateiPath, System.Drawing.Imaging.ImageFormat.Jpeg)

            'Bitmap erstellen
            Dim bmp2 As New Bitmap(aktDateiPath)

            'Details für Item generieren
            Dim newItem As New cls_Base64Item

            ' Size and file date are best effort: any error is swallowed and the item keeps its
            ' default size and date, which ImageVorschau_Click later shows as "unbek.".
            Try
                Dim fi As New System.IO.FileInfo(aktDateiPath)
                If fi.Exists Then

                    newItem.ItemGroesse = fi.Length
                    newItem.ItemDateidatum = fi.CreationTime
                End If
                fi = Nothing
            Catch
            End Try


            newItem.fk_MontAuftragID = myAuftrag.ID
            ' Kind 3 is the same value AktualisiereImageVorschau filters on, so new captures
            ' appear in the strip only if these stay equal.
            newItem.Art = 3
            newItem.CreateUser = objSettings.ALVEDORUserID
            newItem.CreateDate = Date.Now
            newItem.ItemBase64 = ImageToBase64(bmp2)
            ' bmp2 is disposed right after encoding so the temp file is no longer held open by the
            ' Bitmap.
            bmp2.Dispose()
            newItem.ItemInkBase64 = ""
            ' Stored file name reads the clock again, so it can differ by a second from the temp
            ' file name when the capture crosses a second boundary.
            newItem.ItemDateiname = Date.Now.ToString("ddMMyyyyHHmmss") & ".jpg"
            newItem.ItemEndung = "jpg"
            newItem.ItemBeschreibung = "Bild zu Montageauftrag " & myAuftrag.Montageauftragsnummer

            If insertAuftragBase64Item(newItem, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                mySound.Play()
                AktualisiereImageVorschau()
            End If
            Exit Sub
        Else

            MessageBox.Show("Kein Bild in der Aufnahme", "Kein Bild", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Sub
    ''' <summary>
    ''' Overload for Image sources: copies the image into a new Bitmap and hands it to the Bitmap
    ''' overload; a null image only shows a message.
    ''' </summary>
    Private Sub AuslöserImageAufgenommen(ByVal img As Image)

        If Not img Is Nothing Then
            Dim bmp As New Bitmap(img)
            Call AuslöserImageAufgenommen(bmp)
            Exit Sub
        Else
            MessageBox.Show("Kein Bild in der Aufnahme", "Kein Bild", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If


    End Sub

    ''' <summary>
    ''' Deletes only when a stored image is selected; on success it clears the display, forgets the
    ''' ID and rebuilds the thumbnail strip. On failure nothing changes.
    ''' </summary>
    Private Sub but_BildLoeschen_Click(sender As Object, e As EventArgs) Handles but_BildLoeschen.Click
        If myBase64ItemID > -1 Then
            If deleteAuftragBase64Item(myBase64ItemID, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                pb_Anzeige.Image = Nothing
                but_BildLoeschen.Enabled = False
                myBase64ItemID = -1
                AktualisiereImageVorschau()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hiding the control releases whatever camera is connected, so the device is not kept open
    ''' while the gallery is off screen.
    ''' </summary>
    Private Sub ctrlImageGallery_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        If Not Me.Visible Then
            If ConnectedToCamera Then
                DisconnectFromCamera()
            End If
        End If

    End Sub

#Region "DirectShow - Events"

    ''' <summary>
    ''' Builds and starts the DirectShow preview in a fixed order: create interfaces, attach the
    ''' filter graph to the capture builder, add the chosen capture filter, render its preview pin,
    ''' bind the video window to pb_Aufnahme, register the graph in the running object table, then
    ''' Run. Any failing HRESULT throws, and the catch only shows the exception text, leaving the
    ''' interfaces built so far in place.
    ''' </summary>
    Private Sub CaptureVideo()


        Dim hr As Integer = 0
        Dim sourceFilter As IBaseFilter = Nothing

        Try

            Call GetInterfaces()
            hr = CaptureGraphBuilder.SetFiltergraph(GraphBuilder) 'attaches a filter graph to the capture graph.
            Debug.WriteLine("Attach the filter graph to the capture graph : " & DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)
            sourceFilter = Me.FindCaptureDevice()
            hr = GraphBuilder.AddFilter(sourceFilter, "Video Capture") 'adds the filter to the Filter Graph.
            Debug.WriteLine("Add capture filter to our graph : " & DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)
            hr = CaptureGraphBuilder.RenderStream(PinCategory.Preview, MediaType.Video, sourceFilter, Nothing, Nothing)
            Debug.WriteLine("Render the preview pin on the video capture filter : " & DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)
            ' The local reference to the source filter is dropped once the graph has been given
            ' the filter in AddFilter.
            Marshal.ReleaseComObject(sourceFilter)
            Me.SetupVideoWindow()
            rot = New DsROTEntry(GraphBuilder)
            hr = MediaControl.Run()
            Debug.WriteLine("Start previewing video data : " & DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)
            Me.CurrentState = PlayState.Running
            Debug.WriteLine("The currentstate : " & Me.CurrentState.ToString())

        Catch ex As Exception

            MessageBox.Show("An unrecoverable error has occurred." & "With error : " & ex.ToString())

        End Try

    End Sub


    ''' <summary>
    ''' All three control interfaces are casts of the single FilterGraph object, so they share one
    ''' underlying graph. Graph events are posted to this control's window as WM_GRAPHNOTIFY and
    ''' handled in WndProc.
    ''' </summary>
    Private Sub GetInterfaces()

        Dim hr As Integer = 0

        GraphBuilder = DirectCast(New FilterGraph(), IGraphBuilder)
        CaptureGraphBuilder = DirectCast(New CaptureGraphBuilder2(), ICaptureGraphBuilder2)

        MediaControl = DirectCast(GraphBuilder, IMediaControl)
        VideoWindow = DirectCast(GraphBuilder, IVideoWindow)
        MediaEventEx = DirectCast(GraphBuilder, IMediaEventEx)
        hr = MediaEventEx.SetNotifyWindow(MyBase.Handle, WM_GRAPHNOTIFY, IntPtr.Zero)
        DsError.ThrowExceptionForHR(hr)
        Debug.WriteLine("I started Sub Get interfaces , the result is : " & DsError.GetErrorText(hr))

    End Sub

    ''' <summary>
    ''' Enumerates video input devices and binds one to an IBaseFilter. With CameraEnum 0 the first
    ''' device is used; with any other value the first is skipped and the second is bound, so with a
    ''' single device the result is Nothing.
    ''' </summary>
    Function FindCaptureDevice() As IBaseFilter

        Debug.WriteLine("Start the Sub FindCaptureDevice")

        Dim hr As Integer = 0
        Dim classEnum As IEnumMoniker = Nothing
        Dim moniker(0) As IMoniker
        Dim source As Object = Nothing

        Dim devices As ICreateDevEnum = DirectCast(New CreateDevEnum(), ICreateDevEnum)

        hr = devices.CreateClassEnumerator(FilterCategory.VideoInputDevice, classEnum, 0)
        Debug.WriteLine("Create an enumerator for the video capture devices : " & DsError.GetErrorText(hr))
        DsError.ThrowExceptionForHR(hr)
        Marshal.ReleaseComObject(devices)

        ' The class enumerator comes back as Nothing when the category has no devices, which is
        ' turned into an exception here.
        If classEnum Is Nothing Then
            Throw New ApplicationException("No video capture device was detected.\r\n\r\n" & "This sample requires a video capture device, such as a USB WebCam,\r\n" & "to be installed and working properly.  The sample will now close.")
        End If

        'use default cam
        If objSettings.CameraEnum = 0 Then
            If classEnum.Next(moniker.Length, moniker, IntPtr.Zero) = 0 Then
                Dim iid As Guid = GetType(IBaseFilter).GUID
                moniker(0).BindToObject(Nothing, Nothing, iid, source)
            Else

                Throw New ApplicationException("Unable to access video capture device!")
            End If
        Else
            If classEnum.Next(moniker.Length, moniker, IntPtr.Zero) = 0 Then
                Marshal.ReleaseComObject(moniker(0))
                If classEnum.Next(moniker.Length, moniker, IntPtr.Zero) = 0 Then
                    Dim iid As Guid = GetType(IBaseFilter).GUID
                    moniker(0).BindToObject(Nothing, Nothing, iid, source)
                End If
            Else
                Throw New ApplicationException("Unable to access video capture device!")
            End If

        End If


        Marshal.ReleaseComObject(moniker(0))
        Marshal.ReleaseComObject(classEnum)

        Return DirectCast(source, IBaseFilter)

    End Function


    ''' <summary>
    ''' Parents the renderer's video window to pb_Aufnahme as a clipped child, sizes it to the box
    ''' and makes it visible; this needs VideoWindow from GetInterfaces and must run before the
    ''' graph is started so the video does not open a separate window.
    ''' </summary>
    Sub SetupVideoWindow()


        Dim hr As Integer = 0
        hr = VideoWindow.put_Owner(pb_Aufnahme.Handle)
        DsError.ThrowExceptionForHR(hr)

        hr = VideoWindow.put_WindowStyle(WindowStyle.Child Or WindowStyle.ClipChildren)
        DsError.ThrowExceptionForHR(hr)

        ResizeVideoWindow()

        hr = VideoWindow.put_Visible(OABool.True)
        DsError.ThrowExceptionForHR(hr)

    End Sub

    ''' <summary>
    ''' Graph notifications are drained first; then every message is forwarded to the video window
    ''' so it can react to owner changes, before normal processing.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Select Case m.Msg
            Case Me.WM_GRAPHNOTIFY

                Call HandleGraphEvent()

                Exit Select

        End Select

        If Not VideoWindow Is Nothing Then
            VideoWindow.NotifyOwnerMessage(m.HWnd, m.Msg, m.WParam.ToInt32(), m.LParam.ToInt32())
        End If
        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Empties the graph's event queue with a zero timeout: GetEvent returns non-zero once no event
    ''' is pending, which ends the loop. Each event's parameters are freed, and no event codes are
    ''' acted on.
    ''' </summary>
    Sub HandleGraphEvent()


        Dim hr As Integer = 0

        ' Make sure that we don't access the media event interface
        ' after it has already been released.
        If MediaEventEx Is Nothing Then
            Exit Sub
        End If
        Dim ec As EventCode
        Dim p1, p2 As Integer


        ' Get all the events
        While MediaEventEx.GetEvent(ec, p1, p2, 0) = 0

            ' Relase any resources the message allocated
            hr = MediaEventEx.FreeEventParams(ec, p1, p2)
            DsError.ThrowExceptionForHR(hr)

        End While
    End Sub

    ''' <summary>
    ''' Tears down the graph in order: stop playback, stop event delivery to this window, hide the
    ''' video window and clear its owner before release, revoke the running object table entry, then
    ''' release and clear every interface. ReleaseComObject throws on Nothing, so this assumes
    ''' GetInterfaces has run.
    ''' </summary>
    Sub closeinterfaces()

        ' Stop media playback
        If Not MediaControl Is Nothing Then
            MediaControl.StopWhenReady()
        End If

        Me.CurrentState = PlayState.Stopped
        ' Stop receiving events
        If Not MediaEventEx Is Nothing Then
            MediaEventEx.SetNotifyWindow(IntPtr.Zero, WM_GRAPHNOTIFY, IntPtr.Zero)
        End If

        ' Relinquish ownership (IMPORTANT!) after hiding video window
        If Not VideoWindow Is Nothing Then
            VideoWindow.put_Visible(OABool.False)
            VideoWindow.put_Owner(IntPtr.Zero)
        End If

        If rot IsNot Nothing Then
            rot.Dispose()
            rot = Nothing
        End If

        ' Release and zero DirectShow interfaces
        Marshal.ReleaseComObject(Me.MediaControl)
        MediaControl = Nothing

        Marshal.ReleaseComObject(Me.MediaEventEx)
        MediaEventEx = Nothing

        Marshal.ReleaseComObject(Me.VideoWindow)
        VideoWindow = Nothing

        Marshal.ReleaseComObject(Me.GraphBuilder)
        GraphBuilder = Nothing

        Marshal.ReleaseComObject(Me.CaptureGraphBuilder)
        CaptureGraphBuilder = Nothing
    End Sub

    ''' <summary>
    ''' Starts the graph only if it is not already Running, or stops it; the HRESULT is kept in hr
    ''' but not checked, and CurrentState is updated regardless.
    ''' </summary>
    Sub ChangePreviewState(ByVal showVideo As Boolean)

        Dim hr As Integer = 0

        ' If the media control interface isn't ready, don't call it
        If MediaControl Is Nothing Then
            Debug.WriteLine("MediaControl is nothing")
            Exit Sub
        End If

        If showVideo Then

            If Not CurrentState = PlayState.Running Then

                Debug.WriteLine("Start previewing video data")
                hr = MediaControl.Run()
                CurrentState = PlayState.Running
            End If
        Else
            Debug.WriteLine("Stop previewing video data")
            hr = MediaControl.StopWhenReady()
            CurrentState = PlayState.Stopped

        End If

    End Sub

    ''' <summary>
    ''' Keeps the video window matching pb_Aufnahme; a no-op before GetInterfaces or after
    ''' closeinterfaces.
    ''' </summary>
    Sub ResizeVideoWindow()

        ' Resize the video preview window to match owner window size
        If Not VideoWindow Is Nothing Then
            VideoWindow.SetWindowPosition(0, 0, pb_Aufnahme.Width, pb_Aufnahme.Height)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' For user edits only, replaces characters not allowed in file names with "_": e.g. "a:b?c"
    ''' becomes "a_b_c", and a double quote is replaced separately. Assigning Text raises
    ''' TextChanged again, but the cleaned text has nothing left to replace, so the nested pass only
    ''' re-evaluates Save. An empty name disables Save.
    ''' </summary>
    Private Sub tb_Dateiname_TextChanged(sender As Object, e As EventArgs) Handles tb_Dateiname.TextChanged


        If bDateidetailsWerdenAktualisiert = False Then
            If tb_Dateiname.Text <> "" Then

                Dim strDateiname As String = ""

                strDateiname = tb_Dateiname.Text
                strDateiname = Regex.Replace(strDateiname, "[<>:\/*?|]", "_", RegexOptions.IgnoreCase)
                strDateiname = strDateiname.Replace("""", "_")

                tb_Dateiname.Text = strDateiname

                If tb_Dateiname.Text <> "" Then
                    but_Speichern.Enabled = True
                Else
                    but_Speichern.Enabled = False
                End If
            Else
                but_Speichern.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any user edit of the description, including clearing it, enables Save.
    ''' </summary>
    Private Sub tb_Beschreibung_TextChanged(sender As Object, e As EventArgs) Handles tb_Beschreibung.TextChanged
        If bDateidetailsWerdenAktualisiert = False Then
            but_Speichern.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Writes the edited name and description back to the selected stored item. The guard stays
    ''' raised while the fields are reset to their placeholders (".xxx", "-"), so those resets do
    ''' not re-enable Save. myBase64ItemID is not cleared, so the image stays shown and Delete stays
    ''' enabled.
    ''' </summary>
    Private Sub but_Speichern_Click(sender As Object, e As EventArgs) Handles but_Speichern.Click

        bDateidetailsWerdenAktualisiert = True

        If myBase64ItemID > -1 Then
            Dim oItem As cls_Base64Item
            oItem = getAuftragBase64Item(myBase64ItemID, myAuftrag.MontageauftragsART, iHistoryDaten)

            If oItem IsNot Nothing Then

                ' The extension label is appended to the edited name, then several more characters
                ' are removed outright, such as apostrophe, ampersand, dollar and exclamation
                ' mark, which the TextChanged handler left untouched.
                oItem.ItemDateiname = tb_Dateiname.Text & lbl_DateiEndung.Text
                oItem.ItemBeschreibung = tb_Beschreibung.Text

                oItem.ItemDateiname = oItem.ItemDateiname.Replace("'", "").Replace("/", "").Replace("*", "").Replace("<", "").Replace(">", "").Replace("&", "").Replace("$", "").Replace("!", "").Replace(":", "").Replace("?", "").Replace("|", "")

                oItem.ItemBeschreibung = oItem.ItemBeschreibung.Replace("<", "").Replace(">", "")


                ' An empty result aborts the update with a warning and clears the fields as on
                ' success.
                If oItem.ItemDateiname = "" Then
                    MessageBox.Show("Ungültige Zeichen im Dateinamen", "Speichern nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    tb_Beschreibung.Text = ""
                    tb_Dateiname.Text = ""
                    lbl_DateiEndung.Text = ".xxx"
                    lbl_Zusatzinfos.Text = "-"
                    but_Speichern.Enabled = False
                Else

                    ' Whether the update succeeds or fails, the fields end up cleared and Save
                    ' disabled; only the message box differs.
                    If updateAuftragBase64Item(oItem.ID, oItem, myAuftrag.MontageauftragsART, iHistoryDaten) Then

                        tb_Beschreibung.Text = ""
                        tb_Dateiname.Text = ""
                        lbl_DateiEndung.Text = ".xxx"
                        lbl_Zusatzinfos.Text = "-"
                        but_Speichern.Enabled = False
                        bDateidetailsWerdenAktualisiert = False
                    Else

                        MessageBox.Show("Änderung konnte nicht gespeichert werden.", "Speichern nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        tb_Beschreibung.Text = ""
                        tb_Dateiname.Text = ""
                        lbl_DateiEndung.Text = ".xxx"
                        lbl_Zusatzinfos.Text = "-"
                        but_Speichern.Enabled = False
                    End If
                End If
            End If

        Else
            ' With no stored item selected, Save only clears the detail fields.
            tb_Beschreibung.Text = ""
            tb_Dateiname.Text = ""
            lbl_DateiEndung.Text = ".xxx"
            lbl_Zusatzinfos.Text = "-"
            but_Speichern.Enabled = False
        End If

        bDateidetailsWerdenAktualisiert = False
    End Sub

#End Region


End Class
