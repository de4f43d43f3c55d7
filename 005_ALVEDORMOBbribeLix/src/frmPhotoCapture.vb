Imports ALVEDOR.MOB.melriTix
Imports DirectShowLib
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports ALVEDOR.MOB.bnMOBImageGallery
Imports Intel.Healthcare
Imports Intel.Healthcare.Device

Public Class frmPhotoCapture
    Inherits bnMOBForm.bnMOBForm

    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    Public Event BildAufgenommenBitmap(objBild As Bitmap)

    ''' <summary>
    ''' The camera connects inside the constructor, so the settings must be ready when the form is
    ''' created. AufnahmeArt selects the delivery: 0 saves, 1 raises BildAufgenommenBitmap.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, Optional AufnahmeArt As Integer = 0)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        iAufnahmeArt = AufnahmeArt
        ConnectToCamera()
        but_Auslöser2.Focus()
    End Sub

    ''' <summary>
    ''' Field initializers run before the constructor body, so this -1 is always replaced by
    ''' AufnahmeArt.
    ''' </summary>
    Public iAufnahmeArt As Integer = -1
    Public PhotoShot As Boolean = False
    Public PhotoFile As String = ""
    Private w32 As ALVEDOR.MOB.bnMOBImageGallery.Win32Api
    Private Handle As IntPtr
    Private mySound As Media.SoundPlayer
    Private Enum PlayState
        Stopped
        Paused
        Running
        Init
    End Enum
    Dim CurrentState As PlayState = PlayState.Stopped
    ''' <summary>
    ''' Convert.ToInt32 with base 16 accepts the "0X" prefix, so D is 32768 and WM_GRAPHNOTIFY below
    ''' is 32769.
    ''' </summary>
    Dim D As Integer = Convert.ToInt32("0X8000", 16)
    ' Define our message to handle events with

    Public WM_GRAPHNOTIFY As Integer = D + 1

    ' Dies sind statische Variablen (Interface-Objekte, werden Objekte für den Filter-Graph generieren)
    Private VideoWindow As IVideoWindow = Nothing
    Private MediaControl As IMediaControl = Nothing
    Private MediaEventEx As IMediaEventEx = Nothing
    Private GraphBuilder As IGraphBuilder = Nothing
    Private CaptureGraphBuilder As ICaptureGraphBuilder2 = Nothing
    Private rot As DsROTEntry = Nothing

    Private MotionOCam As Camera
    Private MotionCamOpts As CameraOptions
    Dim MotionCapture As Boolean = False
    Dim ConnectedToCamera As Boolean = False

    Private Sub frmPhotoCapture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyBase.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    Private Sub frmPhotoCapture_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' but_Schliessen disconnects before Close, so on that path ConnectedToCamera is already
        ' false and nothing is released twice.
        If ConnectedToCamera Then
            DisconnectFromCamera()
        End If

        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmPhotoCapture", False)
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        If ConnectedToCamera Then
            DisconnectFromCamera()
        End If
        If flowpanel_bilder.Controls.Count > 0 Then
            flowpanel_bilder.Controls.Clear()
        End If
        Me.Close()
    End Sub

    Private Sub but_Aufnahmemodus_Click(sender As Object, e As EventArgs) Handles but_Aufnahmemodus.Click
        ConnectToCamera()
        but_Auslöser2.Focus()
    End Sub

    Private Sub but_Auslöser_Click(sender As Object, e As EventArgs) Handles but_Auslöser.Click, but_Auslöser2.Click
        If ConnectedToCamera Then
            ' GeraetIsMotionF5 selects the tablet camera. Otherwise GeraetBildAufnahmeArt 0 uses
            ' the Win32Api capture window and 1 the DirectShow graph; other values do nothing.
            If Not objSettings.GeraetIsMotionF5 Then
                Select Case objSettings.GeraetBildAufnahmeArt
                    Case 0
                        If Not Handle.Equals(IntPtr.Zero) Then
                            w32.MyHandle = Handle

                            Dim myImg As Image
                            myImg = w32.GetImage
                            AuslöserImageAufgenommen(myImg)
                        Else
                            MessageBox.Show("Keine Verbindung zu einer Kamera (fehlender Handle)", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Case 1
                        ' CaptureVideo catches its own errors, and ConnectedToCameraSetTrue runs
                        ' anyway. So this running state, not ConnectedToCamera, tells whether the
                        ' graph can deliver a picture.
                        If CurrentState = PlayState.Running Then
                            ' Pausing freezes the current frame, so the screen copy below takes
                            ' one still image.
                            MediaControl.Pause()
                            CurrentState = PlayState.Paused
                            ' Erzeugen Sie das vielbeschäftigte Bitmap in der gewünschten Farb-Tiefe
                            Dim myBmp As New Bitmap(Convert.ToInt32(pb_Aufnahme.Width * num_Zoom.Value), Convert.ToInt32(pb_Aufnahme.Height * num_Zoom.Value))
                            Using grafCapture As Graphics = Graphics.FromImage(myBmp)
                                ' Das eigentliche Bild kopieren
                                Dim coppyPoint As New Point(0, 0)
                                ' CopyFromScreen reads from screen position (0,0), not from where
                                ' pb_Aufnahme sits. The grab matches the preview only while the
                                ' form is maximized and borderless, with Panel_PictureBox and
                                ' pb_Aufnahme at (0,0). Moving either one shifts the captured
                                ' area.
                                grafCapture.CopyFromScreen(0, 0, 0, 0, New Size(Convert.ToInt32(pb_Aufnahme.Width * num_Zoom.Value), Convert.ToInt32(pb_Aufnahme.Height * num_Zoom.Value)))
                                ' Bild in die FotoCaptur PictureBox laden
                                If iAufnahmeArt = 0 Then
                                    ' myBmp is a Bitmap, so this binds to the Bitmap overload and
                                    ' saves directly.
                                    AuslöserImageAufgenommen(myBmp)
                                ElseIf iAufnahmeArt = 1 Then
                                    ' The same bitmap goes to the event receiver and to the
                                    ' thumbnail. The Using block disposes only the Graphics.
                                    RaiseEvent BildAufgenommenBitmap(myBmp)
                                    Me.AddPicture(myBmp)
                                End If
                            End Using
                            ' daraufhin die Videowiedergabe wieder starten
                            If MediaControl IsNot Nothing Then
                                ' With iAufnahmeArt 0 the save above ends in ImageVorschau, which
                                ' disconnects and lets closeinterfaces clear MediaControl. The
                                ' preview restarts only when the graph still exists, which is in
                                ' mode 1.
                                MediaControl.Run()
                                CurrentState = PlayState.Running
                            End If
                        Else
                            MessageBox.Show("Keine Verbindung zu einer Kamera - Aufnahme läuft nicht", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                End Select
            ElseIf objSettings.GeraetIsMotionF5 Then
                If MotionOCam IsNot Nothing Then
                    MotionOCam.CaptureFrame()
                    ' The frame just captured is read as the last entry of Frames.
                    Dim myFrame As Frame = MotionOCam.Frames(MotionOCam.Frames.Count - 1)
                    Dim myImg As Image = myFrame.Image
                    AuslöserImageAufgenommen(myImg)
                    If ConnectedToCamera Then
                        MotionOCam.StartPreview(pb_Aufnahme.Handle)
                    End If
                Else
                    MessageBox.Show("Keine Verbindung zu einer Kamera (fehlender Handle)", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If

            End If
        Else
            MessageBox.Show("Keine Verbindung zu einer Kamera", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub AuslöserImageAufgenommen(ByRef bmp As Bitmap)
        If Not bmp Is Nothing Then
            ' The name has one-second resolution, so two shots in the same second get the same
            ' path.
            Dim tmp1 As String = Date.Now.ToString("ddMMyyyyHHmmss")
            Dim tmp2 As String = IO.Path.Combine(IO.Path.GetTempPath(), tmp1 & ".jpg")

            bmp.Save(tmp2, System.Drawing.Imaging.ImageFormat.Jpeg)
            PhotoShot = True
            PhotoFile = tmp2
            ' The sound must play before ImageVorschau, because that disconnects and
            ' ConnectedToCameraSetFalse sets mySound to Nothing.
            mySound.Play()
            ImageVorschau()
        Else
            MessageBox.Show("Kein Bild in der Aufnahme", "Kein Bild", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub AuslöserImageAufgenommen(img As Image)
        If (img IsNot Nothing) Then
            ' Images from Win32Api and the tablet camera are copied into a new Bitmap. In mode 1
            ' they only raise the event and get no thumbnail, unlike the screen-copy path.
            Dim bmp As New Bitmap(img)
            ' iAufnahmeArt 0 saves a JPEG and shows it, 1 hands the bitmap to the caller, and any
            ' other value discards the shot.
            If iAufnahmeArt = 0 Then
                AuslöserImageAufgenommen(bmp)
            ElseIf iAufnahmeArt = 1 Then
                RaiseEvent BildAufgenommenBitmap(bmp)
            End If
        Else
            MessageBox.Show("Kein Bild in der Aufnahme", "Kein Bild", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Public Sub ImageVorschau()
        ' This reads back the file just saved, so PhotoFile must hold a written path before the
        ' call.
        Dim b As New Bitmap(PhotoFile)
        Dim vImage As cls_Base64Item = New cls_Base64Item
        With vImage
            .Art = 3
            .CreateUser = objSettings.ALVEDORUserID
            .CreateDate = Date.Now
            .ItemBase64 = clsFunctions.ImageToBase64(b)
            .ItemInkBase64 = "" 'vStroke.gif (Kommentare, Notizen)
            .ItemDateiname = Date.Now.ToString("ddMMyyyyHHmmss") & ".jpg" 'vStroke.gif 
            .ItemEndung = "jpg" 'gif,vStroke.
        End With
        b.Dispose()
        If vImage IsNot Nothing Then
            ' Showing a shot always ends the live connection. The user returns to preview through
            ' but_Aufnahmemodus, which is enabled here.
            If ConnectedToCamera Then
                DisconnectFromCamera()
            End If
            If Not pb_Anzeige.Visible Then
                pb_Aufnahme.Visible = False
                pb_Anzeige.Visible = True
                pb_Anzeige.Dock = DockStyle.Fill
            End If
            pb_Anzeige.Image = vImage.ItemImage
            but_Aufnahmemodus.Enabled = True
            but_Auslöser.Enabled = False
            but_Auslöser2.Enabled = False
        Else
            MessageBox.Show("Is Nothing")
        End If
    End Sub

    Private Sub AddPicture(myBmp As Bitmap)
        ' Erstellen Sie eine neue Imagebox und setzen Sie die Werte
        Dim pictureBox1 As New PictureBox()
        ' 150 x 113 is about 4:3 and fits one column in the 156-pixel-wide flowpanel_bilder.
        pictureBox1.Width = 150
        pictureBox1.Height = 113
        pictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        pictureBox1.Image = myBmp
        ' Hinzufügen der Image box zur FlowLayoutPanel.Controls-Sammlung
        flowpanel_bilder.Controls.Add(pictureBox1)
    End Sub

    Public Sub ConnectToCamera()
        Dim iWidth As Integer = 422
        Dim iHeight As Integer = 344
        ' Both dimensions must be set. If either is 0, the default 422 x 344 is used.
        If objSettings.CameraHeight <> 0 And objSettings.CameraWidth <> 0 Then
            iWidth = objSettings.CameraWidth
            iHeight = objSettings.CameraHeight
        End If
        ' NumericUpDown throws when Value is outside its range, so CameraWidth must lie within 240
        ' to 2048 and CameraZoom within 0.50 to 100.
        num_SizeWidth.Value = iWidth
        num_Zoom.Value = objSettings.CameraZoom
        Dim mySize As New Size(iWidth, iHeight)
        Dim iFrameRate As Integer = 30
        ' pb_Aufnahme is sized before any capture attaches, because the capture window and
        ' ResizeVideoWindow take their size from it.
        pb_Aufnahme.Width = iWidth
        pb_Aufnahme.Height = iHeight
        pb_Aufnahme.Location = New Point(0, 0)
        Me.Refresh()
        If Not objSettings.GeraetIsMotionF5 Then
            Select Case objSettings.GeraetBildAufnahmeArt
                Case 0
                    w32 = New ALVEDOR.MOB.bnMOBImageGallery.Win32Api(pb_Aufnahme.Handle, iWidth, iHeight)
                    Handle = w32.GetCaptureHandle()
                    If Not Handle.Equals(IntPtr.Zero) Then
                        ConnectedToCameraSetTrue()
                    Else
                        but_Aufnahmemodus.Enabled = True
                        but_Auslöser.Enabled = False
                        ConnectedToCamera = False
                    End If
                Case 1
                    CaptureVideo()
                    ' This runs even when CaptureVideo has shown an error.
                    ConnectedToCameraSetTrue()
            End Select
        ElseIf objSettings.GeraetIsMotionF5 Then
            If MotionOCam Is Nothing Then
                ' The Camera object is kept across reconnects, and the device is reserved again on
                ' each connect.
                MotionOCam = New Camera()
            End If
            Try
                MotionOCam.ReserveDevice()
                MotionOCam.VideoSize = mySize
                MotionOCam.VideoFrameRate = iFrameRate
                MotionOCam.StartPreview(pb_Aufnahme.Handle)
                ConnectedToCameraSetTrue()
            Catch ex As Exception
                MessageBox.Show("Fehler beim Verbinden zur MOTION-Camera: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ConnectedToCameraSetTrue()
        pb_Anzeige.Visible = False
        pb_Aufnahme.Visible = True
        but_Aufnahmemodus.Enabled = False
        but_Auslöser.Enabled = True
        but_Auslöser2.Enabled = True
        ' The shutter sound is created on every connect and dropped on disconnect.
        mySound = New Media.SoundPlayer(My.Resources.cam)
        mySound.Load()
        ConnectedToCamera = True
    End Sub

    Private Sub ConnectedToCameraSetFalse()
        but_Aufnahmemodus.Enabled = True
        but_Auslöser.Enabled = False
        but_Auslöser2.Enabled = False
        mySound = Nothing
        ConnectedToCamera = False
    End Sub

    Public Sub DisconnectFromCamera()
        If ConnectedToCamera Then
            If Not objSettings.GeraetIsMotionF5 Then
                Select Case objSettings.GeraetBildAufnahmeArt
                    Case 0
                        ' Handle is assigned only in ConnectToCamera, and ConnectedToCamera is set
                        ' in mode 0 only when Handle is nonzero.
                        w32.MyHandle = Handle
                        If Not Handle.Equals(IntPtr.Zero) Then
                            w32.DisposeConnection()
                            ConnectedToCameraSetFalse()
                        End If
                    Case 1
                        closeinterfaces()
                        ConnectedToCameraSetFalse()
                End Select
            ElseIf objSettings.GeraetIsMotionF5 Then
                Try
                    ' The preview is stopped before the device is released.
                    MotionOCam.StopPreview()
                    MotionOCam.ReleaseDevice()
                    ConnectedToCameraSetFalse()
                Catch ex As Exception
                    MessageBox.Show("Fehler beim Trennen der MOTION-Camera: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If
    End Sub

    Private Sub CaptureVideo()
        Dim hr As Integer = 0
        Dim sourceFilter As IBaseFilter = Nothing

        Try
            Me.GetInterfaces()

            ' Die Schnittstellen für das Video-Capturing erhalten
            ' selbst ist ein DirectShow-Programmier-Rezept: 
            hr = CaptureGraphBuilder.SetFiltergraph(GraphBuilder)
            Debug.WriteLine("Attach the filter graph to the capture graph : " & DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)

            ' Die gesuchte Kamera im System finden
            sourceFilter = FindCaptureDevice()

            ' Hinzufügen des zum Video Capture Filters in unseren Graph
            hr = GraphBuilder.AddFilter(sourceFilter, "Video Capture")
            Debug.WriteLine("Add capture filter to our graph : " + DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)

            ' Ausgeben des Streams im Filtergraph
            hr = CaptureGraphBuilder.RenderStream(PinCategory.Preview, MediaType.Video, sourceFilter, Nothing, Nothing)
            Debug.WriteLine("Render the preview pin on the video capture filter : " & DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)

            '// Unsere Filter nach innen versiegeln. Es wird jetzt vom Filter graph tief in oneself.
            Marshal.ReleaseComObject(sourceFilter)

            ' The video window gets its owner and size before Run, so frames are drawn inside
            ' pb_Aufnahme.
            SetupVideoWindow()

            'Ich merke mir meinen Filter-Graph in der ROT, so dass ich es später auf dieser Uhr sein kann
            rot = New DsROTEntry(GraphBuilder)

            ' Starten Sie das Bild zu zeigen. Sobald Sie die Anwendung starten, wird
            ' müssen die Kamera, um aufzunehmen den ersten Schlag gering Verzögerung haben, weil Ihr 
            ' Treiber muss warm laufen. Die erste Pause, die Sie markieren wird von der Ansicht von sein
            ' Der Grund ist wahrscheinlich, dass der Treiber schon fertig. Wenn Sie die Aufnahme Rahmen 
            ' In Ihrer Anwendung, die die normale Bildgeschwindigkeit beibehalten, wird die Treiber warm bleiben
            ' Aktualisieren Sie die Aufnahme Frames
            hr = MediaControl.Run()

            Debug.WriteLine("Start previewing video data : " + DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)

            ' CurrentState becomes Running only when Run succeeded, and the trigger checks this
            ' state.
            CurrentState = PlayState.Running
            Debug.WriteLine("The currentstate : " + CurrentState.ToString)
        Catch e As Exception
            MessageBox.Show("An unrecoverable error has occurred.With error : " + e.ToString())
        End Try
    End Sub


#Region "F3-Kamera"

    Private Sub GetInterfaces()
        Dim hr As Integer = 0

        ' Init: die Schnittstellen für die Graph-Builder Objekte 
        ' Zuweisen von Objekten an die Graph
        GraphBuilder = CType(New FilterGraph(), IGraphBuilder)
        CaptureGraphBuilder = CType(New CaptureGraphBuilder2(), ICaptureGraphBuilder2)

        ' Ich benutze den Graph Builder eine stream erstellen
        ' Dies wird verwendet, um eine Vorschau auf die Benutzeroberfläche zur Verfügung gestellt werden
        ' Der Capture Graph Builder face-Control
        MediaControl = CType(GraphBuilder, IMediaControl)
        VideoWindow = CType(GraphBuilder, IVideoWindow)
        MediaEventEx = CType(GraphBuilder, IMediaEventEx)

        ' Holen Sie sich die Schnittstelle wie Media-Events
        ' Von hier aus sind die Ereignise aus dem Filtergraph empfangen 
        '  -- siehe Handler-Ereignisse in der Handler 
        hr = MediaEventEx.SetNotifyWindow(MyBase.Handle, WM_GRAPHNOTIFY, IntPtr.Zero)
        DsError.ThrowExceptionForHR(hr)
        Debug.WriteLine("I started Sub Get interfaces , the result is : " + DsError.GetErrorText(hr))
    End Sub

    Function FindCaptureDevice() As IBaseFilter
        Debug.WriteLine("Start the Sub FindCaptureDevice")
        Dim hr As Integer = 0
        Dim devices As ComTypes.IEnumMoniker = Nothing

        ' Anzahl der Ausgänge von Video-Adapter abrufen 

        Dim devicesofar(0) As ComTypes.IMoniker
        Dim bindCtx As Object = Nothing

        ' Erstellen ein Enumerator, listet alle Video-Capturing-Geräte 
        Dim sysDevEnum As ICreateDevEnum = CType(New CreateDevEnum(), ICreateDevEnum)

        hr = sysDevEnum.CreateClassEnumerator(FilterCategory.VideoInputDevice, devices, CDef.None)
        Debug.WriteLine("Create an enumerator for the video capture devices : " + DsError.GetErrorText(hr))
        ' ThrowExceptionForHR throws only for failure codes. The S_FALSE returned when no video
        ' input exists passes and leaves devices Nothing, which the check below catches.
        DsError.ThrowExceptionForHR(hr)
        Marshal.ReleaseComObject(sysDevEnum)
        ' devices wird null, wenn keine Geräte ausgewählt sind.
        If (devices Is Nothing) Then
            Throw New ApplicationException("Keine Video-Eingangsquelle gefunden." & vbCrLf & vbCrLf & _
                                           "Diese Funktion benötigt ein Video-Eingangssignal, z.b. eine USB-Webcam oder eine integrierte Kamera," & vbCrLf & _
             "um korrekt zu funktionieren.")
        End If

        ' Kameras listen
        If objSettings.CameraEnum = 0 Then
            ' Vorauswahl Nr.1
            If (devices.Next(devicesofar.Length, devicesofar, IntPtr.Zero) = 0) Then
                Dim filterID As Type = GetType(IBaseFilter)
                ' BindToObject puts the filter into bindCtx, its out argument.
                devicesofar(0).BindToObject(Nothing, Nothing, filterID.GUID, bindCtx)
            Else
                Throw New ApplicationException("Video-Eingangsquelle kann nicht verbunden werden!")
            End If
        Else
            ' 2. Kamera
            If (devices.Next(devicesofar.Length, devicesofar, IntPtr.Zero) = 0) Then
                ' nochmals auslesen
                If (devices.Next(devicesofar.Length, devicesofar, IntPtr.Zero) = 0) Then
                    ' Any CameraEnum other than 0 skips the first device and binds the second.
                    ' With only one device nothing is bound and Nothing is returned.
                    Dim filterID As Type = GetType(IBaseFilter)
                    devicesofar(0).BindToObject(Nothing, Nothing, filterID.GUID, bindCtx)
                End If
            Else
                Throw New ApplicationException("Video-Eingangsquelle kann nicht verbunden werden!")
            End If
        End If

        ' devicesofar(0) holds the last moniker read, whether it was bound or skipped.
        Marshal.ReleaseComObject(devicesofar(0))
        Marshal.ReleaseComObject(devices)

        Return CType(bindCtx, IBaseFilter)
    End Function

    Sub SetupVideoWindow()
        Dim hr As Integer = 0

        ' Set der Video Window to be a child of the main Window
        hr = VideoWindow.put_Owner(pb_Aufnahme.Handle)
        DsError.ThrowExceptionForHR(hr)

        ' Set Video Window fenster-Style
        hr = VideoWindow.put_WindowStyle(WindowStyle.Child Or WindowStyle.ClipChildren)
        DsError.ThrowExceptionForHR(hr)

        ' Verwenden Sie der Helfer-Funktion unten rechts Video-Fenster
        ResizeVideoWindow()

        ' Make die Video-Fenster sichtbar, aber nach dem Bestehen führt dazu, dass 
        ' um sie zu canvase und mit videos arbeiten lässt sich so dar...
        hr = VideoWindow.put_Visible(DirectShowLib.OABool.True)
        DsError.ThrowExceptionForHR(hr)
    End Sub

    ''' <summary>
    ''' Ereignisse für die Filtergraphen behandeln.
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg

            ' Geändert Ereignisbehandlung:
            ' Nutzt die Ereignis-Benachrichtigung, indem Richtig der Graph events ohne
            ' Das Busy-Warten hat, das im letzten Beispiel.
            Case WM_GRAPHNOTIFY
                Me.HandleGraphEvent()
                Exit Select

            Case Else
                Exit Select

        End Select

        ' Wenn einen Filtergraphen " Visible Window ausgewählt ist, um " False Set, erhalten wir 
        ' Eine Bestätigungs-Meldung von IndicateOwnerDestroyed.  Um dies zulassen zur Kenntnissnahme von den
        ' Alte " Filtergraph, wird das Fenster ' Message On " False Festgelegt ', um diesen Vorgang abzuschließen.
        If VideoWindow IsNot Nothing Then
            VideoWindow.NotifyOwnerMessage(m.HWnd, m.Msg, m.WParam.ToInt32(), m.LParam.ToInt32())
        End If

        ' Call Basis-Klasse-WndProc als Standard
        MyBase.WndProc(m)
    End Sub

    Public Sub HandleGraphEvent()
        ' Make sure that we don't access the media event interface
        ' after it has already been release.
        If MediaEventEx Is Nothing Then
            Return
        End If

        ' Prozess alle in der Warteschlange stehenden Ereignisse
        Dim hr As Integer = 0
        Dim evCode As EventCode
        Dim evParam1 As Integer
        Dim evParam2 As Integer

        ' GetEvent with a timeout of 0 returns nonzero as soon as the queue is empty, so the loop
        ' drains only what is already queued.
        While (MediaEventEx.GetEvent(evCode, evParam1, evParam2, 0) = 0)

            ' Wenn wie mit gemacht werden multi threading , also nur setzen eine Form 
            ' Veranstaltung über das Forum in Consumer-Thread zu Processingpractice
            ' Oder Sie komplett ignorieren, aber wir haben nicht alle Arbeit zu tun.

            ' Bitte Sich freibewegen kostenlose alle Memberparameter des Speichers 
            hr = MediaEventEx.FreeEventParams(evCode, evParam1, evParam2)
            ' Every event fetched must have its parameters freed, even though none is handled.
            DsError.ThrowExceptionForHR(hr)
        End While
    End Sub

    Sub closeinterfaces()

        If Not (MediaControl Is Nothing) Then
            ' Stop den Graph
            MediaControl.StopWhenReady()
        End If

        CurrentState = PlayState.Stopped

        ' Ich habe ein paar Ereignis-Handler-Einstellungen im Beispiel 4 hinzugefügt, 
        ' Also hier in der Visual Studio IDE unserem Programm mitteilen, nicht dass mit 
        ' Den Handler für die Ereignisse erwarten mehr als wir auf- und abbauen..
        If Not (MediaEventEx Is Nothing) Then
            ' Notification is switched off before the interfaces are released, so no message
            ' refers to a released graph.
            MediaEventEx.SetNotifyWindow(IntPtr.Zero, WM_GRAPHNOTIFY, IntPtr.Zero)
        End If

        ' Versteckt, dass die VideoWindow 
        If Not (VideoWindow Is Nothing) Then
            VideoWindow.put_Visible(DirectShowLib.OABool.False)
            ' The video window is hidden and detached from pb_Aufnahme before release, so it does
            ' not stay drawn over the control.
            VideoWindow.put_Owner(IntPtr.Zero)
        End If

        ' rot freigeben 
        If rot IsNot Nothing Then
            rot.Dispose()
            rot = Nothing
        End If

        ' Frei den COM Verweis alle unseres Graph , so dass die Graph kann window ordentlich schließen 
        Marshal.ReleaseComObject(MediaControl)
        MediaControl = Nothing

        Marshal.ReleaseComObject(MediaEventEx)
        MediaEventEx = Nothing

        Marshal.ReleaseComObject(VideoWindow)
        VideoWindow = Nothing

        Marshal.ReleaseComObject(GraphBuilder)
        GraphBuilder = Nothing

        Marshal.ReleaseComObject(CaptureGraphBuilder)
        CaptureGraphBuilder = Nothing
    End Sub

    Sub ChangePreviewState(ByVal showVideo As Boolean)
        Dim hr As Integer = 0

        'If we dont have a viode preview yet, then just bug out
        If MediaControl Is Nothing Then
            Debug.WriteLine("MediaControl is nothing")
            Return
        End If

        If (showVideo) Then
            If CurrentState <> PlayState.Running Then
                Debug.WriteLine("Start previewing video data")

                hr = MediaControl.Run()
                CurrentState = PlayState.Running
            End If
        Else
            ' Stop previewing video data to the screen.
            Debug.WriteLine("Stop previewing video data")
            ' Gesperrte MediaControl
            hr = MediaControl.StopWhenReady()
            CurrentState = PlayState.Stopped
        End If
    End Sub

    Sub ResizeVideoWindow()
        ' Resize the draw position of our video playback
        ' Ich gebe nur ein pb_Aufnahme.width und pb_Aufnahme.Height Launch die video playback erscheint in the pb_Aufnahme control and substitute our control we created as displayctrl
        If Not (VideoWindow Is Nothing) Then
            ' Call this again whenever pb_Aufnahme changes size, because the video window does not
            ' follow on its own.
            VideoWindow.SetWindowPosition(0, 0, pb_Aufnahme.Width, pb_Aufnahme.Height)
        End If
    End Sub
#End Region

End Class
