' Shows a lock-screen message with a status text, an optional progress bar or a spinning
' indicator, and a cancel button. The spinning indicator is a separate borderless 48x48 form. It
' exists only while the control is visible and the mode is SpinningProgress, and it is closed when
' the mode changes, the control hides or its handle is destroyed. Once the control sits on a form,
' that form's moves reposition the spinner and its activation decides whether the spinner stays on
' top. Cancel clicks and double-clicks on the control are passed on as events.
Option Explicit On
Option Strict On

Imports System.ComponentModel

Partial Friend Class ucLockScreenMessage
    ''' <summary>
    ''' These delegates let the helpers below re-enter themselves on the owning thread through
    ''' Invoke or BeginInvoke.
    ''' </summary>
    Private Delegate Function PointToScreenDelegate(p As Point) As Point
    Private Delegate Sub TopMostDelegate(b As Boolean)
    Private Delegate Function CloseDelegate() As IAsyncResult

    Public Event bnClose()
    <Category("ALVEDOR"),
     Description("Wird ausgelöst, bei Klick auf den Abbrechen-Button.")>
    Public Event bnCancelled()

    ''' <summary>
    ''' Starts at None, so neither the bar nor the spinner shows until a mode is set.
    ''' </summary>
    Private m_nStatusProgress As enuStatusProgress = enuStatusProgress.None

    ''' <summary>
    ''' Randloses Fenster mit ctrl_SpinningProgress über der Meldung, im UI-Thread des Formulars; es
    ''' dreht sich, sooft das Formular Nachrichten verarbeitet (DoEvents). Ein eigener UI-Thread geht
    ''' unter Mono nicht: dessen X11-Treiber teilt Timer zwischen den Threads, und ein DoEvents des
    ''' Formulars warf dann mitten im Abgleich (ArgumentNullException in KillTimer).
    ''' </summary>
    Private m_oSpinningFenster As Form
    ''' <summary>
    ''' Width and height of the spinner window in pixels, also used to centre it.
    ''' </summary>
    Private Const nSpinningGröße As Integer = 48

    ''' <summary>
    ''' Does nothing when no spinner window exists. Clearing the field lets SpinnigFensterZeigen
    ''' create a fresh window later.
    ''' </summary>
    Private Sub SpinningFensterSchließen()
        If m_oSpinningFenster Is Nothing Then Exit Sub
        Schließen()
        m_oSpinningFenster = Nothing
    End Sub

    ''' <summary>
    ''' From another thread it queues itself with BeginInvoke and returns that async result. On the
    ''' window's own thread it closes directly and returns Nothing.
    ''' </summary>
    Private Function Schließen() As IAsyncResult
        If m_oSpinningFenster.InvokeRequired Then
            Return m_oSpinningFenster.BeginInvoke(New CloseDelegate(AddressOf Schließen))
        End If
        m_oSpinningFenster.Close()
        Return Nothing
    End Function

    Private Sub SpinnigFensterZeigen()
        ' Keeps at most one spinner window at a time.
        If m_oSpinningFenster IsNot Nothing Then Exit Sub
        Dim f As New Form With {.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None, .ShowInTaskbar = False,
            .StartPosition = FormStartPosition.Manual, .Location = SpinningPosition(), .BackColor = Me.BackColor,
            .Size = New Size(nSpinningGröße, nSpinningGröße)}
        f.Controls.Add(New ctrl_SpinningProgress With {.Dock = DockStyle.Fill})
        m_oSpinningFenster = f
        f.Show()
        GanzOben(True)
    End Sub

    ''' <summary>
    ''' Bildschirmpunkt für das Spinning-Fenster: waagerecht mittig, im freien Bereich über dem Text.
    ''' </summary>
    Private Function SpinningPosition() As Point
        ' The spinner is centred horizontally and vertically in the gap above the label. With a
        ' width of 300 and a label top of 100, it sits at (126, 26). With a label top of 30,
        ' (30-48)\2 = -9, which is clamped to 0. The point is then converted to screen
        ' coordinates.
        Return PunktZuBildschirm(New Point((Me.ClientSize.Width - nSpinningGröße) \ 2, Math.Max(0, (lblProgressStatus.Top - nSpinningGröße) \ 2)))
    End Function

    Private Sub PositioniereSpinnigProgress()
        Dim f As Form = m_oSpinningFenster
        If f Is Nothing Then Exit Sub
        Dim pOrt As Point = SpinningPosition()
        ' The point is computed on the current thread, and only the assignment is queued to the
        ' spinner window's thread.
        f.BeginInvoke(New MethodInvoker(Sub() f.Location = pOrt))
    End Sub

    Private Function PunktZuBildschirm(p As Point) As Point
        If Me.InvokeRequired Then
            ' Uses synchronous Invoke because the caller needs the converted point back.
            Return CType(Me.Invoke(New PointToScreenDelegate(AddressOf PunktZuBildschirm), New Object() {p}), Point)
        Else
            Return Me.PointToScreen(p)
        End If
    End Function

    Private Sub GanzOben(yn As Boolean)
        Dim f As Form = m_oSpinningFenster
        If f Is Nothing Then Exit Sub
        If f.InvokeRequired Then
            f.BeginInvoke(New TopMostDelegate(AddressOf GanzOben), yn)
        Else
            f.TopMost = yn
        End If
    End Sub

    Public Property bnStatusProgress() As enuStatusProgress
        Get
            Return m_nStatusProgress
        End Get
        Set(ByVal value As enuStatusProgress)
            ' Returning early on an unchanged value stops a repeated SpinningProgress from opening
            ' a second window.
            If m_nStatusProgress = value Then Exit Property

            ' Leaving spinning mode closes the window before the new mode takes effect.
            If m_nStatusProgress = enuStatusProgress.SpinningProgress Then SpinningFensterSchließen()

            m_nStatusProgress = value

            ' The bar is hidden first, so only ProgressBar mode makes it visible.
            bnStatusProgressBar.Visible = False

            Select Case m_nStatusProgress
                Case enuStatusProgress.None
                Case enuStatusProgress.ProgressBar
                    bnStatusProgressBar.Visible = True
                Case enuStatusProgress.SpinningProgress
                    ' While the control is hidden, only the mode is stored, and VisibleChanged
                    ' opens the spinner once it becomes visible.
                    If Me.Visible Then SpinnigFensterZeigen()
            End Select
        End Set
    End Property

    Public Property bnStatusProgressBarMax() As Integer
        Get
            Return bnStatusProgressBar.Maximum
        End Get
        Set(ByVal value As Integer)
            bnStatusProgressBar.Maximum = value
        End Set
    End Property

    Public Property bnStatusProgressBarMin() As Integer
        Get
            Return bnStatusProgressBar.Minimum
        End Get
        Set(ByVal value As Integer)
            bnStatusProgressBar.Minimum = value
        End Set
    End Property

    Public Property bnStatusProgressBarStep() As Integer
        Get
            Return bnStatusProgressBar.Step
        End Get
        Set(ByVal value As Integer)
            bnStatusProgressBar.Step = value
        End Set
    End Property

    Public Property bnStatusProgressBarValue() As Integer
        Get
            Return bnStatusProgressBar.Value
        End Get
        Set(ByVal value As Integer)
            bnStatusProgressBar.Value = value
        End Set
    End Property

    Public Property bnStatusProgressBarStyle() As Integer
        Get
            Return CInt(bnStatusProgressBar.bnStyle)
        End Get
        Set(ByVal value As Integer)
            ' The integer is cast to bnNETProgressBar.enuStyle as given, so callers pass that
            ' enum's numeric values.
            bnStatusProgressBar.bnStyle = CType(value, bnNETProgressBar.enuStyle)
        End Set
    End Property

    <Category("ALVEDOR"),
     Description("Gibt den Text an, der in der Statusleiste neben dem Progressbar angezeigt wird"),
     DefaultValue("")>
    Public Property bnStatusProgressText() As String
        Get
            Return lblProgressStatus.Text
        End Get
        Set(ByVal value As String)
            lblProgressStatus.Text = value
        End Set
    End Property

    Public Property bnStatusProgressButtonCancelVisible() As Boolean
        Get
            Return btnAbbrechen.Visible
        End Get
        Set(ByVal value As Boolean)
            btnAbbrechen.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Set once handlers are attached to the parent form, so later BindingContextChanged events
    ''' don't attach them a second time.
    ''' </summary>
    Private _parentFormGeladen As Boolean

    Private Sub clsBnNETButton_BindingContextChanged(sender As Object, e As EventArgs) Handles Me.BindingContextChanged
        ' Enable key events when the user control is put on a form
        If _parentFormGeladen Then Exit Sub
        ' FindForm returns Nothing until the control sits on a form. The flag then stays False,
        ' and the next event tries again.
        Dim f As Form = Me.FindForm
        If f IsNot Nothing Then
            f.KeyPreview = True
            AddHandler f.LocationChanged, AddressOf ucLockScreenMessage_LocationChanged
            ' Das Spinning-Fenster bleibt nur über den anderen Fenstern, solange das Formular aktiv ist.
            AddHandler f.Activated, Sub() GanzOben(True)
            AddHandler f.Deactivate, Sub() GanzOben(False)
            _parentFormGeladen = True
        End If
    End Sub

    Private Sub ucLockScreenMessage_LocationChanged(sender As Object, e As EventArgs)
        PositioniereSpinnigProgress()
    End Sub

    ''' <summary>
    ''' Centres the bar and the button horizontally. For example, a width of 300 and a bar width of
    ''' 200 give Left = 50. The spinner is moved too, because its position depends on ClientSize.
    ''' </summary>
    Private Sub ucLockScreenMessage_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        With bnStatusProgressBar
            .Left = CInt(((Me.ClientSize.Width - .Width) / 2))
        End With
        With btnAbbrechen
            .Left = CInt(((Me.ClientSize.Width - .Width) / 2))
        End With
        PositioniereSpinnigProgress()
    End Sub

    Private Sub btnAbbrechen_Click(sender As Object, e As EventArgs) Handles btnAbbrechen.Click
        RaiseEvent bnCancelled()
    End Sub

    Private Sub ucLockScreenMessage_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Any other combination, hidden or a different mode, closes the spinner.
        If Me.Visible And bnStatusProgress = enuStatusProgress.SpinningProgress Then
            SpinnigFensterZeigen()
        Else
            SpinningFensterSchließen()
        End If
    End Sub

    Private Sub ucLockScreenMessage_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' Schließt das Spinning-Fenster auch, wenn das Formular mitten im Fortschritt geschlossen wird.
        SpinningFensterSchließen()
    End Sub

    Private Sub ucLockScreenMessage_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        ' Closing is left to whoever handles bnClose, since the control itself closes nothing
        ' here.
        RaiseEvent bnClose()
    End Sub

End Class
