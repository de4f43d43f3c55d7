''' <summary>
''' A base form that can cover its client area with a lock overlay: a captured image of the form,
''' plus a centered message control that shows text, progress and a cancel button. Setting
''' bnStatusProgress stores the mode on the message control and calls ShowLockScreen, which shows
''' the overlay for any mode except None and hides it for None. The message control's close event
''' sets None the same way. The overlay form is created on first display and gets a new capture on
''' each show and on each resize, and each replaced capture is disposed. Public events with On_
''' raisers, plus overridable ext methods, pass actions and named values between this form and its
''' host.
''' </summary>
Public Class bnMOBForm

    ''' <summary>
    ''' Passed straight through to the message control's bnStatusProgressBarStyle, with no checks
    ''' here.
    ''' </summary>
    Public Enum enuStyle
        ''' <summary>No textstyle.</summary>
        ccNone
        ''' <summary>Text only.</summary>
        ccText
        ''' <summary>Percentage Complete only.</summary> 
        ccPercentage
        ''' <summary>Both.</summary>
        ccBoth
    End Enum


    ''' <summary>
    ''' Only the numeric value matters: ShowLockScreen compares against None (-1), so every alias
    ''' equal to ProgressBar or SpinningProgress shows the overlay. The getter returns the
    ''' underlying number, not the alias name the caller used.
    ''' </summary>
    Public Enum enuStatusProgress
        None = -1
        ProgressBar = 0
        SpinningProgress = 1
        ' Weitere Namen, unter denen die Aufrufer dieselben Modi setzen (kein Aufrufer setzt Werte
        ' des Balkens, darum zeigen alle "läuft"-Namen den drehenden Fortschritt).
        Nichts = None : Off = None : Hidden = None : Ausgeblendet = None : Unsichtbar = None : Inaktiv = None
        HideProgress = None : NoProgress = None : eNoStatus = None : klKeinStatus = None : LadeBalken_Aus = None
        StatusStopped = None : progressfinished = None : enuProgressDone = None : Finished = None : Ende = None
        [Stop] = None : hide = None : Void = None : Unbekannt = None : OK = None : Cancel = None
        Fehler = None : Fehle = None : Err = None : failed = None : done_bad = None : ErrorStep = None : ClearFehler = None
        Start = SpinningProgress : init = SpinningProgress : Running = SpinningProgress : Active = SpinningProgress
        Aktiv = SpinningProgress : Life = SpinningProgress : Current = SpinningProgress : Visible = SpinningProgress
        InProgress = SpinningProgress : enuProgressInUse = SpinningProgress : Bearbeiten = SpinningProgress
        Abgleich = SpinningProgress : isChecking = SpinningProgress : Undefined = SpinningProgress : Schall = SpinningProgress
        Animate = SpinningProgress : GearsAnimated = SpinningProgress : Fortschritt = SpinningProgress
        Marquee = SpinningProgress : eProgressBarMarquee = SpinningProgress : LadeBalken_Marquee = SpinningProgress
        infinite = SpinningProgress : UnendlicherBalken = SpinningProgress : IndeterminateProgress = SpinningProgress
        progressindeterminate = SpinningProgress : StatusStartIndeterminated = SpinningProgress : klVollbalken = SpinningProgress
    End Enum

    Public Event doBribeLixAction(sActionName As String, sActionParameter As String)
    ''' <summary>
    ''' Each handler gets the same caller variable ByRef, so a later handler sees, and may
    ''' overwrite, a value written by an earlier one. With no handler attached, the caller's value
    ''' stays unchanged.
    ''' </summary>
    Public Event getBribeLixInformationInteger(sParamName As String, ByRef iValue As Integer)
    Public Event getBribeLixInformationString(sParamName As String, ByRef sValue As String)
    Public Event getBribeLixInformationBoolean(sParamName As String, ByRef bValue As Boolean)
    ''' <summary>
    ''' Raised only when the embedded message control raises its own bnCancelled, forwarded by
    ''' _LockScreenMessage_bnCancelled.
    ''' </summary>
    <System.ComponentModel.Description("Wird ausgelöst, bei Klick auf den Abbrechen-Button."), System.ComponentModel.Category("ALVEDOR")>
    Public Event bnCancelled()


    ''' <summary>
    ''' The On_ methods let code outside the class raise these events, because RaiseEvent works only
    ''' inside the declaring class.
    ''' </summary>
    Public Sub On_doBribeLixAction(sActionName As String, sActionParameter As String)
        RaiseEvent doBribeLixAction(sActionName, sActionParameter)
    End Sub

    Public Sub On_getBribeLixInformationInteger(sParamName As String, ByRef iValue As Integer)
        RaiseEvent getBribeLixInformationInteger(sParamName, iValue)
    End Sub

    Public Sub On_getBribeLixInformationString(sParamName As String, ByRef sValue As String)
        RaiseEvent getBribeLixInformationString(sParamName, sValue)
    End Sub

    Public Sub On_getBribeLixInformationBoolean(sParamName As String, ByRef bValue As Boolean)
        RaiseEvent getBribeLixInformationBoolean(sParamName, bValue)
    End Sub

    ''' <summary>
    ''' The base version does nothing, so a derived form that does not override it ignores every
    ''' update.
    ''' </summary>
    Public Overridable Sub extAktualisiereAnzeige(sParamName As String, sParamValue As String)
        'Wird vom Parentform aus aufgerufen.
    End Sub

    ''' <summary> 
    ''' Bei Verwendung als reines Child-Entry in einer Multi-Doc-Architektur wenn die Typisierung der Form unter Child -> General eingestellt ist werden Eigenschaften aus dem Child-Context in die Form "tunnel" 
    ''' </summary>
    Public Overridable Sub extGetChildformInformationString(sParamName As String, ByRef sValue As String)
    End Sub

    ''' <summary> 
    ''' Bei Klick auf der Parentform kann eine Aktion auf der Childform aufgerufen werden
    ''' </summary>
    Public Overridable Sub extDoChildformAction(sActionName As String, sActionParameter As String)
    End Sub


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        With _LockScreenMessage
            .Left = 0
            .Width = Me.ClientSize.Width
            ' Centers the message vertically. For example, a client height of 401 and a message
            ' height of 100 give 150.5, which CInt rounds to even, so Top is 150.
            .Top = CInt((Me.ClientSize.Height - .Height) / 2)
            ' The message is positioned here but added to Controls only later, in ShowLockScreen.
            .Visible = False
        End With
    End Sub

    ''' <summary>
    ''' A field initializer, so the control already exists when the constructor body and any
    ''' property setter use it.
    ''' </summary>
    Private WithEvents _LockScreenMessage As New ucLockScreenMessage
    ''' <summary>
    ''' Created on the first show and then reused for all later shows; it is never removed from
    ''' Controls.
    ''' </summary>
    Private _LockScreen As frmLockScreen
    Private _LockScreenVisible As Boolean = False

    Public Property bnStatusProgress As enuStatusProgress
        Set(value As enuStatusProgress)
            ' Switching into ProgressBar from another mode resets Min and Value to 0. Going from
            ' SpinningProgress (1) to ProgressBar (0) resets them, but setting ProgressBar while
            ' already in it keeps the current Value.
            If _LockScreenMessage.bnStatusProgress <> 0 And value = enuStatusProgress.ProgressBar Then
                _LockScreenMessage.bnStatusProgressBarMin = 0
                _LockScreenMessage.bnStatusProgressBarValue = 0
            End If
            _LockScreenMessage.bnStatusProgress = value
            ' Every assignment refreshes the overlay, even when the mode does not change, so each
            ' call to show takes a new capture.
            ShowLockScreen()
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgress
        End Get
    End Property

    Private Sub ShowLockScreen()
        ' Any mode other than -1 counts as visible.
        _LockScreenVisible = Not (_LockScreenMessage.bnStatusProgress = enuStatusProgress.None)

        If _LockScreenVisible Then
            If _LockScreen Is Nothing Then
                _LockScreen = New frmLockScreen
                ' A Form must have TopLevel False before it can be added to another control's
                ' Controls collection; otherwise WinForms throws.
                _LockScreen.TopLevel = False
                Me.Controls.Add(_LockScreen)
                _LockScreen.Dock = DockStyle.Fill
            End If

            With _LockScreen
                Dim oldImage As Image = .BackgroundImage
                .BackgroundImage = TakeScreenshot()
                ' The old image is disposed only after the new one is assigned, so the form never
                ' keeps a disposed image as its background.
                If oldImage IsNot Nothing Then oldImage.Dispose()
                .Visible = True
                .BringToFront()
            End With

            With _LockScreenMessage
                If Not Me.Controls.Contains(_LockScreenMessage) Then Me.Controls.Add(_LockScreenMessage)
                .Visible = True
                .BringToFront()
            End With

        Else
            _LockScreenMessage.Visible = False
            If _LockScreen IsNot Nothing Then
                _LockScreen.Visible = False
                ' Pending messages are processed so the hidden overlay is repainted away before
                ' the form is activated and brought forward.
                Application.DoEvents()
                Me.Activate()
                Me.BringToFront()
            End If
        End If
    End Sub

    Private Function TakeScreenshot() As Bitmap
        ' A Bitmap with a zero width or height would throw, so a minimized or empty client area
        ' yields Nothing, and the overlay then has no background image.
        If Me.ClientSize.Width = 0 Or Me.ClientSize.Height = 0 Then Return Nothing
        ' The returned bitmap becomes the lock screen's BackgroundImage and is disposed when the
        ' next capture replaces it.
        Dim b As New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height)

        Try
            ' Draws the form's own client area (Mono's screen copy under X11 can crash the
            ' process); on failure the exception is swallowed and the blank bitmap is returned.
            Me.DrawToBitmap(b, New Rectangle(Point.Empty, Me.ClientSize))
        Catch

        End Try

        Return b
    End Function

#Region "Work-Through-Construction Notwendig damit man statische Eigenschafte über den Designer ändern k#nnen"
    ''' <summary>
    ''' These pass-throughs only store values on the message control; unlike bnStatusProgress, they
    ''' do not show or hide the overlay.
    ''' </summary>
    Public Property bnStatusProgressBarMax As Integer
        Set(value As Integer)
            _LockScreenMessage.bnStatusProgressBarMax = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressBarMax
        End Get
    End Property


    Public Property bnStatusProgressBarMin As Integer
        Set(value As Integer)
            _LockScreenMessage.bnStatusProgressBarMin = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressBarMin
        End Get
    End Property

    Public Property bnStatusProgressBarStep As Integer
        Set(value As Integer)
            _LockScreenMessage.bnStatusProgressBarStep = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressBarStep
        End Get
    End Property

    Public Property bnStatusProgressBarValue As Integer
        Set(value As Integer)
            _LockScreenMessage.bnStatusProgressBarValue = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressBarValue
        End Get
    End Property

    Public Property bnStatusProgressBarStyle As enuStyle
        Set(value As enuStyle)
            _LockScreenMessage.bnStatusProgressBarStyle = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressBarStyle
        End Get
    End Property

    <System.ComponentModel.Description("Gibt den Text an, der in der Statusleiste neben dem Progressbar angezeigt wird")>
    <System.ComponentModel.Category("ALVEDOR"), System.ComponentModel.DefaultValue("")>
    Public Property bnStatusProgressText As String
        Set(value As String)
            _LockScreenMessage.bnStatusProgressText = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressText
        End Get
    End Property
    ''' <summary>
    ''' With error set to True, any code reference to this property fails to compile. The other
    ''' attributes hide it from the designer and keep it out of serialized designer code.
    ''' </summary>
    <System.Obsolete("Wird nicht mehr berücksichtigt!", True)>
    <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property bnProgressStatusText As String
        Set(value As String)
            _LockScreenMessage.bnStatusProgressText = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressText
        End Get
    End Property

    Public Property bnStatusProgressButtonCancelVisible As Boolean
        Set(value As Boolean)
            _LockScreenMessage.bnStatusProgressButtonCancelVisible = value
        End Set
        Get
            Return _LockScreenMessage.bnStatusProgressButtonCancelVisible
        End Get
    End Property


#End Region

    Private Sub bnMOBForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        With _LockScreenMessage
            ' Keeps the message centered and full width after each size change, whether or not it
            ' is visible.
            .Top = CInt((Me.ClientSize.Height - .Height) / 2)
            .Width = Me.ClientSize.Width
        End With

        If _LockScreen IsNot Nothing Then
            If _LockScreen.Visible Then
                With _LockScreen
                    ' The overlay is hidden and the form updated first, so the capture draws the
                    ' form beneath instead of the stale overlay image.
                    .Visible = False
                    Me.Update()
                    Dim oldImage As Image = .BackgroundImage
                    Dim b As Image = TakeScreenshot()
                    .BackgroundImage = b
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    .Visible = True
                End With
            End If
        End If


    End Sub

    Private Sub _LockScreenMessage_bnCancelled() Handles _LockScreenMessage.bnCancelled
        RaiseEvent bnCancelled()
    End Sub

    Private Sub _LockScreenMessage_bnClose() Handles _LockScreenMessage.bnClose
        ' Goes through the property setter, so the close event hides the overlay the same way a
        ' caller setting None would.
        bnStatusProgress = enuStatusProgress.None
    End Sub
End Class
