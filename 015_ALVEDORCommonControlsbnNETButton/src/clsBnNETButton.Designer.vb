Partial Public Class clsBnNETButton

    Friend WithEvents ALVEDORCommandButtonNET As ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents imlStandardIcons As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer

    'Control overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(clsBnNETButton))
        Me.imlStandardIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ALVEDORCommandButtonNET = New ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'imlStandardIcons
        '
        Me.imlStandardIcons.ImageStream = CType(resources.GetObject("imlStandardIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlStandardIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'ALVEDORCommandButtonNET
        '
        Me.ALVEDORCommandButtonNET.Appearance = 3
        Me.ALVEDORCommandButtonNET.AppearanceMode = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.Normal
        Me.ALVEDORCommandButtonNET.AppearanceTheme = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeBlue
        Me.ALVEDORCommandButtonNET.BackColor = System.Drawing.Color.White
        Me.ALVEDORCommandButtonNET.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ALVEDORCommandButtonNET.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.ALVEDORCommandButtonNET.BackColorFocus = System.Drawing.Color.White
        Me.ALVEDORCommandButtonNET.BackColorOver = System.Drawing.Color.White
        resources.ApplyResources(Me.ALVEDORCommandButtonNET, "ALVEDORCommandButtonNET")
        Me.ALVEDORCommandButtonNET.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.ALVEDORCommandButtonNET.BorderDrawEvent = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecEvents.Always
        Me.ALVEDORCommandButtonNET.DefaultThemes = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemesDefault.Normal
        Me.ALVEDORCommandButtonNET.Depth = CType(1, Short)
        Me.ALVEDORCommandButtonNET.DepthEvent = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecEvents.OnDownUp
        Me.ALVEDORCommandButtonNET.DepthMode = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecDepthMode.Normal
        Me.ALVEDORCommandButtonNET.DropDownPicture = Nothing
        Me.ALVEDORCommandButtonNET.DropDownWidth = CType(14, Short)
        Me.ALVEDORCommandButtonNET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ALVEDORCommandButtonNET.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.ALVEDORCommandButtonNET.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.ALVEDORCommandButtonNET.ForeColorFocus = System.Drawing.SystemColors.ActiveCaptionText
        Me.ALVEDORCommandButtonNET.ForeColorOver = System.Drawing.SystemColors.ControlText
        Me.ALVEDORCommandButtonNET.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ALVEDORCommandButtonNET.GradientType = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecGradientType.Normal
        Me.ALVEDORCommandButtonNET.Image = Nothing
        Me.ALVEDORCommandButtonNET.ImageDisabled = Nothing
        Me.ALVEDORCommandButtonNET.ImageDisabledFilter = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecImageFilter.Normal
        Me.ALVEDORCommandButtonNET.ImageDown = Nothing
        Me.ALVEDORCommandButtonNET.ImageDownFilter = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecImageFilter.Normal
        Me.ALVEDORCommandButtonNET.ImageEffect = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecImageEffect.Normal
        Me.ALVEDORCommandButtonNET.ImageEffectEvent = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecEvents.OnNormalMove
        Me.ALVEDORCommandButtonNET.ImageFocus = Nothing
        Me.ALVEDORCommandButtonNET.ImageFocusFilter = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecImageFilter.Normal
        Me.ALVEDORCommandButtonNET.ImageOffset = New System.Drawing.Point(2, 0)
        Me.ALVEDORCommandButtonNET.ImageOver = Nothing
        Me.ALVEDORCommandButtonNET.ImageOverFilter = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecImageFilter.Normal
        Me.ALVEDORCommandButtonNET.Name = "ALVEDORCommandButtonNET"
        Me.ALVEDORCommandButtonNET.ShowFocus = False
        Me.ALVEDORCommandButtonNET.SoundEvent = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecEvents.OnNormalMove
        Me.ALVEDORCommandButtonNET.SoundSystem = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecSoundSystem.Primary
        Me.ALVEDORCommandButtonNET.TextEffect = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecTextEffect.Normal
        Me.ALVEDORCommandButtonNET.TextEffectEvent = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecEvents.OnNormalMove
        Me.ALVEDORCommandButtonNET.TextEffectSize = 1.0!
        Me.ALVEDORCommandButtonNET.TextFadeCycle = CType(-1, Short)
        Me.ALVEDORCommandButtonNET.TextFadeEvent = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecEvents.OnNormalMove
        Me.ALVEDORCommandButtonNET.TextFadeSpeed = CType(10, Short)
        Me.ALVEDORCommandButtonNET.TextOffset = New System.Drawing.Point(8, -1)
        Me.ALVEDORCommandButtonNET.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ALVEDORCommandButtonNET.ToolTipStyle = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.emTooltipStyle.Balloon
        Me.ALVEDORCommandButtonNET.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 3000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'clsBnNETButton
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CausesValidation = False
        Me.ResumeLayout(False)

    End Sub

End Class
