' Exposes the designer properties of the button and applies the preset chosen through
' StandardButton. Most appearance properties are thin mappings onto the inner
' ALVEDORCommandButtonNET, translating between this class's enums and the inner button's theme and
' mode enums, so the inner control holds that state. StandardButton and ixviLinStyle are kept in
' fields here; assigning StandardButton runs SetStandardButton, which reads both to set the icon,
' text and locked size. InfoObject and InfoText are only stored here and are read by the mouse
' enter and leave handlers. The inherited Font, BackgroundImage, ForeColor and RightToLeft are
' hidden and refuse use at run time.
Partial Public Class clsBnNETButton
#Region "Eigene Properties"

    ' Stil (ALVEDOR, Solteria)
    Protected m_IxviLinStyle As enuIxviLinStyle
    ''' <summary>
    ''' The setter only stores the style. The width it selects (113 or 94 full, 56 or 47 half) takes
    ''' effect the next time StandardButton is assigned, so set the style before StandardButton or
    ''' the size stays at the old style.
    ''' </summary>
    <System.ComponentModel.Description("Gibt den Stil des Steuerelements an."), _
      System.ComponentModel.Category("Darstellung"), _
      System.ComponentModel.DefaultValue(enuIxviLinStyle.ALVEDOR)> _
    Public Property ixviLinStyle() As enuIxviLinStyle
        Get
            Return m_IxviLinStyle
        End Get
        Set(ByVal Value As enuIxviLinStyle)
            m_IxviLinStyle = Value
        End Set
    End Property

    ' ColorSchema
    <System.ComponentModel.Description("Gibt das Farbschema des Steuerelements an."), _
      System.ComponentModel.Category("Darstellung"), _
      System.ComponentModel.DefaultValue("System")> _
      Public Property ColorSchema() As enuColorSchema
        Get
            ' An inner theme not among the four cases falls out of the Select, and the getter then
            ' returns the default 0, which is System.
            Select Case Me.ALVEDORCommandButtonNET.AppearanceTheme
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeSystem
                    Return enuColorSchema.System
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeBlue
                    Return enuColorSchema.Blau
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeOliveGreen
                    Return enuColorSchema.OlivGrün
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeSilver
                    Return enuColorSchema.Silber
            End Select
        End Get
        Set(ByVal Value As enuColorSchema)
            ' Any value without a case leaves the inner theme unchanged; this setter stores
            ' nothing in this class.
            Select Case Value
                Case enuColorSchema.System
                    Me.ALVEDORCommandButtonNET.AppearanceTheme = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeSystem
                Case enuColorSchema.Blau
                    Me.ALVEDORCommandButtonNET.AppearanceTheme = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeBlue
                Case enuColorSchema.OlivGrün
                    Me.ALVEDORCommandButtonNET.AppearanceTheme = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeOliveGreen
                Case enuColorSchema.Silber
                    Me.ALVEDORCommandButtonNET.AppearanceTheme = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceThemes.ThemeSilver
            End Select
        End Set
    End Property

    ' Standardbutton
    Protected m_StandardButton As enuStandardButton
    ''' <summary>
    ''' RefreshProperties.All makes the property grid re-read every property after a change, because
    ''' the setter can also rewrite Text, Image, ImageDown, ImageDisabled and Size.
    ''' </summary>
    <System.ComponentModel.Description("Gibt an, ob und welcher Standardbutton die Schaltfläche ist."), _
    System.ComponentModel.Category("Darstellung"), _
    System.ComponentModel.RefreshProperties(ComponentModel.RefreshProperties.All), _
    System.ComponentModel.DefaultValue(enuStandardButton.None)> _
    Public Property StandardButton() As enuStandardButton
        Get
            Return m_StandardButton
        End Get
        Set(ByVal Value As enuStandardButton)
            ' Assigning the same value again still runs SetStandardButton, which reloads the
            ' preset icon and text and overwrites any Text or images set by hand since the last
            ' assignment.
            m_StandardButton = Value
            SetStandardButton()
        End Set
    End Property

    ' Infoobjekt und -text
    Protected m_InfoObject As System.Windows.Forms.Control
    ''' <summary>
    ''' Whatever control is set here has its Text replaced by InfoText when the pointer enters the
    ''' inner button and set to an empty string when it leaves; Nothing turns this off.
    ''' </summary>
    <System.ComponentModel.Description("Steuerelement, in dem der Infotext angezeigt werden soll"), _
    System.ComponentModel.Category("Sonstiges")> _
    Public Property InfoObject() As System.Windows.Forms.Control
        Get
            Return m_InfoObject
        End Get
        Set(ByVal Value As System.Windows.Forms.Control)
            m_InfoObject = Value
        End Set
    End Property
    Protected m_sInfoText As String
    <System.ComponentModel.Description("Infotext der in 'InfoObject' angezeigt wird"), _
    System.ComponentModel.Category("Sonstiges")> _
    Public Property InfoText() As String
        Get
            Return m_sInfoText
        End Get
        Set(ByVal Value As String)
            m_sInfoText = Value
        End Set
    End Property

#End Region

#Region "Übergeordnete Klasse"

    ' Appearance
    <System.ComponentModel.Description("Steuert, ob die Schaltfläche normal oder als Statebutton angezeigt wird"), _
        System.ComponentModel.Category("Darstellung")> _
    Public Property Appearance() As enuAppearance
        Get
            ' Unmatched inner modes fall through and return the default 0, Normal.
            Select Case Me.ALVEDORCommandButtonNET.AppearanceMode
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.Normal
                    Return enuAppearance.Normal
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.StateButton
                    Return enuAppearance.StateButton
                Case ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.DropDownButton
                    Return enuAppearance.DropDownButton
            End Select
        End Get
        Set(ByVal Value As enuAppearance)
            Select Case Value
                Case enuAppearance.Normal
                    Me.ALVEDORCommandButtonNET.AppearanceMode = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.Normal
                Case enuAppearance.StateButton
                    Me.ALVEDORCommandButtonNET.AppearanceMode = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.StateButton
                Case enuAppearance.DropDownButton
                    Me.ALVEDORCommandButtonNET.AppearanceMode = ALVEDOR.Common.Controls.ALVEDORCommandButtonNET.ALVEDORCommandButtonNET.ecAppearanceMode.DropDownButton
            End Select
        End Set
    End Property
    ' ToggleButton
    <System.ComponentModel.Description("Gibt an ob die Schaltfläche als Statebutton gedrückt ist"), _
    System.ComponentModel.Category("Darstellung")> _
    Public Property Value() As Boolean
        Get
            ' Reads and writes the inner button's toggle state directly; nothing here checks that
            ' Appearance is StateButton.
            Return Me.ALVEDORCommandButtonNET.ToggleValue
        End Get
        Set(ByVal Value As Boolean)
            Me.ALVEDORCommandButtonNET.ToggleValue = Value
        End Set
    End Property
    ' Bild
    <System.ComponentModel.Description("Bild, das auf der Oberseite des Steuerelements angezeigt wird."), _
     System.ComponentModel.Category("Darstellung")> _
    Public Property Image() As System.Drawing.Bitmap
        Get
            Return Me.ALVEDORCommandButtonNET.Image
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            Me.ALVEDORCommandButtonNET.Image = Value
        End Set
    End Property
    ''' <summary>
    ''' The designer finds Reset methods by the Reset-plus-property-name pattern and calls this for
    ''' the property grid's Reset command; the Image setter passes Nothing on to the inner button.
    ''' </summary>
    Public Sub ResetImage()
        Me.Image = Nothing
    End Sub

    ' ImageDown
    <System.ComponentModel.Description("Bild, das auf der Oberseite des gedrückten Steuerelements angezeigt wird."), _
     System.ComponentModel.Category("Darstellung")> _
     Public Property ImageDown() As System.Drawing.Bitmap
        Get
            Return Me.ALVEDORCommandButtonNET.ImageDown
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            Me.ALVEDORCommandButtonNET.ImageDown = Value
        End Set
    End Property
    Public Sub ResetImageDown()
        Me.ImageDown = Nothing
    End Sub

    ' ImageDisabled
    <System.ComponentModel.Description("Bild, das auf der Oberseite des nicht aktivierten Steuerelements angezeigt wird."), _
     System.ComponentModel.Category("Darstellung")> _
    Public Property ImageDisabled() As System.Drawing.Bitmap
        Get
            Return Me.ALVEDORCommandButtonNET.ImageDisabled
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            Me.ALVEDORCommandButtonNET.ImageDisabled = Value
        End Set
    End Property
    Public Sub ResetImageDisabled()
        Me.ImageDisabled = Nothing
    End Sub

    ' Standard-Properties
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property Font() As Drawing.Font
        Get
            ' Outside design mode both accessors throw NotImplementedException. In design mode the
            ' getter returns the inner button's font and the setter discards the value. Shadows
            ' hides only access typed as clsBnNETButton, so code holding the button as a Control
            ' still reaches Control.Font.
            If Not Me.DesignMode Then Throw New System.NotImplementedException
            Return ALVEDORCommandButtonNET.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            If Not Me.DesignMode Then Throw New System.NotImplementedException
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the property grid; at run time any get or set throws, and in design mode the
    ''' getter returns Nothing and assignments are dropped.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property BackgroundImage() As System.Drawing.Image
        Get
            If Not Me.DesignMode Then Throw New System.NotImplementedException
            Return Nothing
        End Get
        Set(ByVal Value As System.Drawing.Image)
            If Not Me.DesignMode Then Throw New System.NotImplementedException
        End Set
    End Property
    ''' <summary>
    ''' Same pattern; in design mode the getter assigns no value and so returns the default Color,
    ''' and the setter ignores its argument.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property ForeColor() As System.Drawing.Color
        Get
            If Not Me.DesignMode Then Throw New System.NotImplementedException
        End Get
        Set(ByVal Value As System.Drawing.Color)
            If Not Me.DesignMode Then Throw New System.NotImplementedException
        End Set
    End Property
    ''' <summary>
    ''' Likewise; the design-mode getter returns the enum default 0, RightToLeft.No.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property RightToLeft() As System.Windows.Forms.RightToLeft
        Get
            If Not Me.DesignMode Then Throw New System.NotImplementedException
        End Get
        Set(ByVal Value As System.Windows.Forms.RightToLeft)
            If Not Me.DesignMode Then Throw New System.NotImplementedException
        End Set
    End Property

#End Region

#Region "Standardbuttons"
    ''' <summary>
    ''' Applies the preset in three independent Try blocks for icon, text and size, so a failure in
    ''' one shows an error box and the later steps still run; the final Invalidate(True) repaints
    ''' the wrapper and the inner button.
    ''' </summary>
    Private Sub SetStandardButton()

        Try
            ' Icon für Standardbutton übernehmen
            If m_StandardButton > 0 And m_StandardButton < 20 Then
                Me.Image = Me.imlStandardIcons.Images.Item(m_StandardButton - 1)
                Me.ImageDisabled = Me.imlStandardIcons.Images.Item(m_StandardButton - 1)
                Me.ImageDown = Me.imlStandardIcons.Images.Item(m_StandardButton - 1)
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim Setzen des Icons für die Standardschaltfläche '" & _
                            m_StandardButton.ToString & "'", "bnNETButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            ' Text für Standardbutton übernehmen
            Select Case m_StandardButton
                Case enuStandardButton.Abbrechen
                    Me.Text = My.Resources.txtLabels.Abbruch
                Case enuStandardButton.Schließen
                    Me.Text = My.Resources.txtLabels.Schließen
                Case enuStandardButton.Zurück
                    Me.Text = My.Resources.txtLabels.Zurück
                Case enuStandardButton.OK
                    Me.Text = My.Resources.txtLabels.OK
                Case enuStandardButton.Übernehmen
                    Me.Text = My.Resources.txtLabels.Übernehmen
                Case enuStandardButton.Hilfe
                    Me.Text = My.Resources.txtLabels.Hilfe
                Case enuStandardButton.Neu
                    Me.Text = My.Resources.txtLabels.Neu
                Case enuStandardButton.Öffnen
                    Me.Text = My.Resources.txtLabels.Öffnen
                Case enuStandardButton.Speichern
                    Me.Text = My.Resources.txtLabels.Speichern
                Case enuStandardButton.Löschen
                    Me.Text = My.Resources.txtLabels.Löschen
                Case enuStandardButton.Kopieren
                    Me.Text = My.Resources.txtLabels.Kopieren
                Case enuStandardButton.Suchen
                    Me.Text = My.Resources.txtLabels.Suchen
                Case enuStandardButton.Drucken
                    Me.Text = My.Resources.txtLabels.Drucken
                Case enuStandardButton.Import
                    Me.Text = My.Resources.txtLabels.Import
                Case enuStandardButton.Export
                    Me.Text = My.Resources.txtLabels.Export
                Case enuStandardButton.MoveFirst, enuStandardButton.MoveLast, enuStandardButton.MoveNext, enuStandardButton.MovePrevious
                    Me.Text = String.Empty
                Case enuStandardButton.Heute
                    Me.Text = My.Resources.txtLabels.Heute
                Case enuStandardButton.Tapi
                    Me.Text = 1.ToString
                Case enuStandardButton.TapiRund, enuStandardButton.TapiRundBig
                    Me.Text = String.Empty
            End Select
        Catch ex As Exception
            MessageBox.Show("Fehler beim Setzen des Textes für die Standardschaltfläche '" & _
               m_StandardButton.ToString & "'", "bnNETButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try

            ' Größe für Standardbutton übernehmen
            Select Case m_StandardButton
                ' 29 matches BUTTONWIDTHSMALL_ALVEDOR, giving a 29 by 29 button at the standard
                ' height. The icon moves left, while text alignment and offset stay as they were.
                Case enuStandardButton.MovePrevious, enuStandardButton.MoveNext, enuStandardButton.MoveFirst, enuStandardButton.MoveLast
                    ' Navigationsbuttons
                    nButtonWidth = 29
                    Me.MinimumSize = New System.Drawing.Size(nButtonWidth, nButtonHeight)
                    Me.Size = Me.MinimumSize
                    Me.MaximumSize = Me.MinimumSize
                    ' Text was already emptied above, but if it was empty before, no TextChanged
                    ' fires, so the inner text is also cleared directly.
                    Me.Text = ""
                    Me.ALVEDORCommandButtonNET.Text = ""
                    Me.ALVEDORCommandButtonNET.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft

                Case enuStandardButton.HalbeBreite
                    ' Halbe Breite
                    If m_IxviLinStyle = enuIxviLinStyle.ALVEDOR Then
                        ' 56 is 113 / 2 rounded down and 47 is 94 / 2, the full widths of the two
                        ' styles halved; the three size assignments below end equal, locking the
                        ' new width.
                        nButtonWidth = 56
                    Else
                        nButtonWidth = 47
                    End If
                    Me.MaximumSize = New System.Drawing.Size(nButtonWidth, nButtonHeight)
                    Me.Size = Me.MaximumSize
                    Me.MinimumSize = Me.MaximumSize
                    Me.ALVEDORCommandButtonNET.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                    Me.ALVEDORCommandButtonNET.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                    ' Same TextOffset of 9, 1 as the full-width branch; only the Heute branch
                    ' resets it to 0, 0.
                    Me.ALVEDORCommandButtonNET.TextOffset = New Point(9, 1)

                Case enuStandardButton.Heute
                    ' Heute-Button
                    nButtonWidth = 58
                    Me.MinimumSize = New System.Drawing.Size(nButtonWidth, nButtonHeight)
                    Me.Size = Me.MinimumSize
                    Me.MaximumSize = Me.MinimumSize
                    ' The Heute preset gets no icon: Heute = 20 is outside the icon range, and any
                    ' icon left from an earlier preset is cleared here, with the text centred and
                    ' no offset.
                    Me.ALVEDORCommandButtonNET.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                    Image = Nothing
                    Me.ALVEDORCommandButtonNET.Image = Nothing
                    Me.ALVEDORCommandButtonNET.TextOffset = New System.Drawing.Point(0, 0)

                ' Full width, 113 for ALVEDOR and 94 otherwise, including None. Height is
                ' nButtonHeight in every case, which the shown code keeps at 29.
                Case Else
                    If m_IxviLinStyle = enuIxviLinStyle.ALVEDOR Then
                        nButtonWidth = BUTTONWIDTH_ALVEDOR
                    Else
                        nButtonWidth = BUTTONWIDTH_SOLTERIA
                    End If
                    Me.MaximumSize = New System.Drawing.Size(nButtonWidth, nButtonHeight)
                    Me.Size = Me.MaximumSize
                    Me.MinimumSize = Me.MaximumSize
                    ' Restores left alignment and the 9, 1 offset, undoing the centring and 0, 0
                    ' offset that a previous Heute preset may have left.
                    Me.ALVEDORCommandButtonNET.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                    Me.ALVEDORCommandButtonNET.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                    Me.ALVEDORCommandButtonNET.TextOffset = New Point(9, 1)
            End Select
        Catch ex As Exception
            MessageBox.Show("Fehler beim Setzen der Größe für die Standardschaltfläche '" & _
               m_StandardButton.ToString & "'", "bnNETButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Me.Invalidate(True)
    End Sub


#End Region

End Class
