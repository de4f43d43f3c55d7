' A base form that frames its client area as a wide main area and a 125-pixel right panel, drawn
' as sunken outlines. It also runs a bottom status strip made of lblStatus, an optional progress
' indicator and the label lblProgressStatus beside it. The bnStatusProgress setter chooses between
' the designer's progress bar and a spinning indicator that is created on first use and kept in
' bnStatusSpinningProgress. The resize handlers then keep these controls lined up with the middle
' of the status label. On load the form sets its icon, and every caption change gets a bracketed
' clsBnNETInit.FirmenID prefix.
Imports ALVEDOR.Common.bnNETBasis

Partial Public Class clsBnNETForm

    '****************************************************************************************************
    ' Konstanten 
    '****************************************************************************************************
    Private Const RIGHTPANEL_WIDTH As Integer = 125
    ''' <summary>
    ''' Height kept free below the frames when the status label is shown; OnPaint stops the frames
    ''' this many pixels above the bottom.
    ''' </summary>
    Private Const STATUSPANEL_HEIGHT As Integer = 23

    '****************************************************************************************************
    ' Privates Klassenlevel 
    '****************************************************************************************************
    Private oRessources As New clsBnNETRessources
    ''' <summary>
    ''' Stays Nothing until SpinningProgress is first selected, so every access elsewhere checks for
    ''' Nothing first.
    ''' </summary>
    Private WithEvents bnStatusSpinningProgress As bnNETSpinningProgress = Nothing

#Region "Windows Form Designer generated code "

    Public Sub New()
        ' InitializeComponent must run before the block below, because it creates
        ' bnStatusProgressBar and lblStatus.
        MyBase.New()
        InitializeComponent()

        With bnStatusProgressBar
            ' Puts the bar 9 pixels in from the right edge and 33 above the bottom of the outer
            ' form size; the bottom-right anchor then keeps it there when the form resizes.
            .Left = Me.Width - .Width - 9
            .Top = Me.Height - .Height - 33
            .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        End With

        ' For Solteria the status bar uses the neutral control colours; otherwise it keeps the
        ' tooltip colours set in the designer.
        If clsBnNETRessources.IS_SOLTERIA Then
            With lblStatus
                .BackColor = SystemColors.Control
                .ForeColor = SystemColors.ControlText
            End With
        Else
            With lblStatus
                .BackColor = SystemColors.Info
                .ForeColor = SystemColors.InfoText
            End With
        End If
    End Sub

#End Region

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim oGrap As Graphics = e.Graphics

        Dim iHeight As Integer
        Dim iTop As Integer
        Dim iLeft As Integer
        Dim iWidth As Integer
        Dim oRect As Rectangle
        Dim ptLefts() As Point
        Dim ptRights() As Point

        ' Dark two-pixel pen for the top and left edges and light pen for the bottom and right
        ' edges, which gives each frame a sunken look; both are disposed at the end.
        Dim oPenOut As New Pen(SystemColors.ControlDark, 2)
        Dim oPenIn As New Pen(SystemColors.ControlLightLight, 2)


        oRect = Me.ClientRectangle
        iTop = oRect.Top
        iLeft = oRect.Left
        ' With an 800x600 client area and the status label visible, the main frame spans x 0 to
        ' 674 and y 0 to 577 (600 - 23); hiding the label moves the bottom to 599.
        iWidth = oRect.Width - RIGHTPANEL_WIDTH - 1

        If lblStatus.Visible = True Then
            iHeight = oRect.Height - STATUSPANEL_HEIGHT
        Else
            iHeight = oRect.Height - 1
        End If

        oPenOut.Alignment = Drawing2D.PenAlignment.Inset
        ' Each frame is two three-point polylines: dark from bottom-left up to top-right, then
        ' light from top-right down to bottom-left.
        ptLefts = New Point() {New Point(iLeft, iHeight), New Point(iLeft, iTop), New Point(iLeft + iWidth, iTop)}
        oGrap.DrawLines(oPenOut, ptLefts)

        oPenIn.Alignment = Drawing2D.PenAlignment.Inset
        ptLefts = New Point() {New Point(iLeft + iWidth, iTop), New Point(iLeft + iWidth, iHeight), New Point(iLeft, iHeight)}
        oGrap.DrawLines(oPenIn, ptLefts)

        ' For the 800-wide example, the right frame starts at 676 and is 124 wide, ending at the
        ' right edge and leaving a 2-pixel gap after the main frame.
        iLeft = oRect.Width - RIGHTPANEL_WIDTH + 1
        iWidth = RIGHTPANEL_WIDTH - 1

        ptRights = New Point() {New Point(iLeft, iHeight), New Point(iLeft, iTop), New Point(iLeft + iWidth, iTop)}
        oGrap.DrawLines(oPenOut, ptRights)

        oPenIn.Alignment = Drawing2D.PenAlignment.Inset
        ptRights = New Point() {New Point(iLeft + iWidth, iTop), New Point(iLeft + iWidth, iHeight), New Point(iLeft, iHeight)}
        oGrap.DrawLines(oPenIn, ptRights)

        oPenOut.Dispose()
        oPenIn.Dispose()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' Invalidate plus Update repaints the whole form at once, so frame lines drawn for the old
        ' size are replaced and do not linger in areas not newly exposed; the Resize event that
        ' repositions the status controls is raised afterwards by MyBase.OnResize.
        Invalidate()
        Update()
        MyBase.OnResize(e)
    End Sub

    Public Enum enuStatusProgress
        None = -1
        ProgressBar = 0
        SpinningProgress = 1
    End Enum
    ''' <summary>
    ''' Starts at None, but nothing here changes control visibility until the property is first set.
    ''' </summary>
    Private m_nStatusProgress As enuStatusProgress = enuStatusProgress.None
    Public Property bnStatusProgress() As enuStatusProgress
        Get
            Return m_nStatusProgress
        End Get
        Set(ByVal Value As enuStatusProgress)
            m_nStatusProgress = Value

            ' The label is kept 2 pixels left of whichever indicator becomes visible and is
            ' brought to the front so the indicator does not cover it.
            Select Case m_nStatusProgress
                Case enuStatusProgress.None
                    bnStatusProgressBar.Visible = False
                    If bnStatusSpinningProgress Is Nothing = False Then bnStatusSpinningProgress.Visible = False
                    lblProgressStatus.Visible = False

                Case enuStatusProgress.ProgressBar
                    bnStatusProgressBar.Visible = True
                    If bnStatusSpinningProgress Is Nothing = False Then bnStatusSpinningProgress.Visible = False
                    bnStatusProgressBar.BringToFront()
                    lblProgressStatus.Left = bnStatusProgressBar.Left - lblProgressStatus.Width - 2
                    lblProgressStatus.Visible = True
                    lblProgressStatus.BringToFront()

                Case enuStatusProgress.SpinningProgress
                    bnStatusProgressBar.Visible = False

                    If bnStatusSpinningProgress Is Nothing = True Then
                        ' Created only once and added hidden, then sized from lblStatus: a
                        ' 23-pixel-high label gives a 27x21 control placed 2 pixels in from the
                        ' label's right end. Later selections reuse this instance and only show
                        ' it.
                        bnStatusSpinningProgress = New bnNETSpinningProgress
                        bnStatusSpinningProgress.Visible = False

                        Me.Controls.Add(bnStatusSpinningProgress)

                        With bnStatusSpinningProgress
                            .Enabled = True
                            .Size = New Size(lblStatus.Height + 4, lblStatus.Height - 2)
                            .Location = New Point(lblStatus.Width - .Width - 2, lblStatus.Top + 1)
                            .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
                            ' Copies the status label's colour as it is at creation time, so it
                            ' matches the colour the constructor chose from
                            ' clsBnNETRessources.IS_SOLTERIA.
                            .BackColor = lblStatus.BackColor
                            .InactiveSegmentColour = SystemColors.ControlDark
                            .ActiveSegmentColour = SystemColors.ActiveCaption
                            .TransistionSegmentColour = Color.FromArgb(184, 0, 26)
                        End With
                    End If

                    With bnStatusSpinningProgress
                        .Visible = True
                        .BringToFront()
                    End With

                    With lblProgressStatus
                        .Left = bnStatusSpinningProgress.Left - lblProgressStatus.Width - 2
                        .Visible = True
                        .BringToFront()
                    End With
            End Select

        End Set

    End Property

#Region "bnNETProgressBar - Properties"

    Public Enum enuStyle
        ccNone
        ccText
        ccPercentage
        ccBoth
    End Enum

    ''' <summary>
    ''' These properties pass straight through to bnStatusProgressBar, so range checks and stepping
    ''' behave as that control defines them.
    ''' </summary>
    Public Property bnStatusProgressBarMax() As Integer
        Get
            Return bnStatusProgressBar.Maximum
        End Get
        Set(ByVal Value As Integer)
            bnStatusProgressBar.Maximum = Value
        End Set
    End Property

    Public Property bnStatusProgressBarMin() As Integer
        Get
            Return bnStatusProgressBar.Minimum
        End Get
        Set(ByVal Value As Integer)
            bnStatusProgressBar.Minimum = Value
        End Set
    End Property

    Public Property bnStatusProgressBarStep() As Integer
        Get
            Return bnStatusProgressBar.Step
        End Get
        Set(ByVal Value As Integer)
            bnStatusProgressBar.Step = Value
        End Set
    End Property

    Public Property bnStatusProgressBarValue() As Integer
        Get
            Return bnStatusProgressBar.Value
        End Get
        Set(ByVal Value As Integer)
            bnStatusProgressBar.Value = Value
        End Set
    End Property

    Public Property bnStatusProgressBarStyle() As enuStyle
        Get
            Return bnStatusProgressBar.bnStyle
        End Get
        Set(ByVal Value As enuStyle)
            bnStatusProgressBar.bnStyle = Value
        End Set
    End Property

#End Region

    <System.ComponentModel.Category("Fensterstil")> _
    <System.ComponentModel.Description("Gibt an ob die Statusleiste angezeigt wird")> _
    <System.ComponentModel.DefaultValue("True")> _
    Public Property ShowInfoPanel() As Boolean
        Get
            Return lblStatus.Visible
        End Get
        Set(ByVal Value As Boolean)
            ' OnPaint chooses the frame bottom from lblStatus.Visible, so the form must repaint
            ' for the frames to grow or shrink.
            lblStatus.Visible = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Fensterstil")> _
    <System.ComponentModel.Description("Gibt den Text an, der in der Statusleiste angezeigt wird")> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property StatusText() As String
        Get
            Return lblStatus.Text
        End Get
        Set(ByVal Value As String)
            lblStatus.Text = Value
        End Set
    End Property

    <System.ComponentModel.Category("Fensterstil")> _
    <System.ComponentModel.Description("Gibt den Text an, der in der Statusleiste neben dem Progressbar angezeigt wird")> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property bnProgressStatusText() As String
        Get
            Return lblProgressStatus.Text
        End Get
        Set(ByVal Value As String)
            lblProgressStatus.Text = Value
            ' The label is placed again after the text changes so its right edge stays 2 pixels
            ' left of the visible indicator; if neither indicator is visible, its position is left
            ' unchanged.
            If bnStatusProgressBar.Visible = True Then
                lblProgressStatus.Left = bnStatusProgressBar.Left - lblProgressStatus.Width - 2
            ElseIf bnStatusSpinningProgress Is Nothing = False AndAlso bnStatusSpinningProgress.Visible = True Then
                lblProgressStatus.Left = bnStatusSpinningProgress.Left - lblProgressStatus.Width - 2
            End If
            lblProgressStatus.BringToFront()
        End Set
    End Property

    Public Enum enuIxviLinStyle
        ALVEDOR
        Solteria
    End Enum

    <System.ComponentModel.Category("Fensterstil")> _
    <System.ComponentModel.Description("Gibt Stil der Form an")> _
    <System.ComponentModel.DefaultValue("ALVEDOR")> _
    Public Property ixviLinStyle() As enuIxviLinStyle
        Get
            ' The value always follows clsBnNETRessources.IS_SOLTERIA rather than any stored
            ' setting.
            If clsBnNETRessources.IS_SOLTERIA = True Then
                ixviLinStyle = enuIxviLinStyle.Solteria
            Else
                ixviLinStyle = enuIxviLinStyle.ALVEDOR
            End If
        End Get
        Set(ByVal Value As enuIxviLinStyle)
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree depth-first. A control whose type is exactly clsBnNETButton gets the
    ''' style, and its own children are not searched; any other control that has children is
    ''' searched recursively.
    ''' </summary>
    Private Sub ixviLinStyleSwitch(ByRef oContainerCtrl As System.Windows.Forms.Control, _
                                 ByVal ixviLinStyle As enuIxviLinStyle)
        Dim i As Integer
        ' This instance only supplies the type to compare against before the variable is reused
        ' for matches.
        Dim oBnCtrl As New bnNETButton.clsBnNETButton

        For i = 0 To oContainerCtrl.Controls.Count - 1
            If oContainerCtrl.Controls(i).GetType Is oBnCtrl.GetType Then
                oBnCtrl = oContainerCtrl.Controls(i)
                oBnCtrl.ixviLinStyle = ixviLinStyle
            Else
                If oContainerCtrl.Controls(i).Controls.Count > 0 Then
                    ixviLinStyleSwitch(oContainerCtrl.Controls(i), ixviLinStyle)
                End If
            End If
        Next

    End Sub

    Private Sub clsBnNETForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is set on Load instead of in the constructor, so it applies to every derived
        ' form once its handle is shown.
        Me.Icon = oRessources.APP_ICON16x16
    End Sub

    Private Sub clsBnNETForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        With bnStatusProgressBar
            .Left = Me.Width - .Width - 9
            ' Centres the bar on the status strip. For a display height of 600, a label height of
            ' 23 and a bar height of 15, CInt rounds 11.5 to 12 and 7.5 to 8, so Top is 580.
            .Top = Me.DisplayRectangle.Height - CInt(lblStatus.Height / 2) - CInt(.Height / 2)
            .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        End With

        If bnStatusSpinningProgress Is Nothing = False Then
            With bnStatusSpinningProgress
                ' The spinner sits one pixel further in than the bar (10 instead of 9) and is only
                ' moved if it has already been created.
                .Left = Me.Width - .Width - 10
                .Top = Me.DisplayRectangle.Height - CInt(lblStatus.Height / 2) - CInt(.Height / 2)
                .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
            End With
        End If

        With lblProgressStatus
            ' The extra 2 pixels lower the text slightly below the exact centre line shared by the
            ' indicators.
            .Top = Me.DisplayRectangle.Height - CInt(lblStatus.Height / 2) - CInt(.Height / 2) + 2
            .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        End With
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        If clsBnNETInit.FirmenID <> "" Then
            ' Setting Me.Text raises this handler again, and the StartsWith check ends that second
            ' pass. For FirmenID "12", "Orders" becomes "[12] Orders" and is then left alone. An
            ' empty FirmenID leaves captions unchanged.
            If Me.Text.StartsWith("[" & clsBnNETInit.FirmenID & "]") = False Then Me.Text = "[" & clsBnNETInit.FirmenID & "] " & Me.Text
        End If
    End Sub

End Class
