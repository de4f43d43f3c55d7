Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.ALVEDOR.Common.Controls.ALVEDORCommandButtonNET

    ''' <summary>
    ''' Inner button of clsBnNETButton. It paints itself: a gradient face in the colours of the
    ''' theme and state (normal, mouse over, pressed, disabled, focused), the border, the image at
    ''' ImageOffset and the text at TextOffset. As a StateButton a click toggles ToggleValue; as a
    ''' DropDownButton a click on the right DropDownWidth pixels raises ClickDropDown instead of Click.
    ''' </summary>
    Public Class ALVEDORCommandButtonNET
        Inherits System.Windows.Forms.Button

        ''' <summary>
        ''' Normal raises Click. StateButton also flips ToggleValue in OnClick and stays drawn
        ''' pressed while it is True. DropDownButton keeps a strip of DropDownWidth pixels on the
        ''' right that OnPaint draws and OnMouseDown hit-tests. clsBnNETButton.Appearance maps onto
        ''' these three values.
        ''' </summary>
        Public Enum ecAppearanceMode
            Normal
            StateButton
            DropDownButton
        End Enum

        ''' <summary>
        ''' ThemeFarbe turns each theme into the end colour of the face gradient. ThemeSystem and
        ''' any undefined value give SystemColors.Control.
        ''' </summary>
        Public Enum ecAppearanceThemes
            ThemeSystem
            ThemeBlue
            ThemeOliveGreen
            ThemeSilver
        End Enum

        Public Enum ecAppearanceThemesDefault
            Normal
        End Enum

        ''' <summary>
        ''' When an effect (border, depth) is drawn: always, while the mouse is over the button, or
        ''' while it is pressed.
        ''' </summary>
        Public Enum ecEvents
            Always
            ''' <summary>
            ''' For DepthEvent, OnNormalMove is the only value that stops the pressed content shift
            ''' in OnPaint. Always and OnDownUp both shift by Depth while the button is pressed.
            ''' </summary>
            OnNormalMove
            OnDownUp
        End Enum

        Public Enum ecDepthMode
            Normal
        End Enum

        Public Enum ecGradientType
            Normal
        End Enum

        Public Enum ecImageFilter
            Normal
        End Enum

        Public Enum ecImageEffect
            Normal
        End Enum

        Public Enum ecSoundSystem
            Primary
        End Enum

        Public Enum ecTextEffect
            Normal
        End Enum

        Public Enum emTooltipStyle
            Balloon
        End Enum

        ''' <summary>
        ''' OnClick raises this in place of Click when the left press landed in the drop-down strip.
        ''' It skips the base OnClick, so Click handlers do not run and a StateButton does not
        ''' toggle.
        ''' </summary>
        Public Event ClickDropDown(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' Asks the host whether a key is this button's shortcut; a True answer clicks the button.
        ''' </summary>
        Public Event ProcessShortCut(ByVal KeyChar As Char, ByVal Modifiers As Keys, ByRef IsShortCut As Boolean)

        ''' <summary>
        ''' Set on mouse enter and cleared on leave. OnPaint uses it for the Over colours and for a
        ''' border drawn OnNormalMove.
        ''' </summary>
        Private m_bOver As Boolean
        ''' <summary>
        ''' Set only by a left press. It is cleared on release, and also on leave, so dragging out
        ''' of the button draws it unpressed.
        ''' </summary>
        Private m_bDown As Boolean
        ''' <summary>
        ''' Decided when the button is pressed and read and reset by OnClick after the release.
        ''' </summary>
        Private m_bDropDownHit As Boolean

        Public Sub New()
            MyBase.New()
            ' With UserPaint and AllPaintingInWmPaint, OnPaint draws the whole face without a
            ' separate background erase. Double buffering avoids flicker, and ResizeRedraw
            ' repaints after every size change.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

#Region "Eigenschaften"
        Public Property Appearance As Integer
        Public Property AppearanceMode As ecAppearanceMode = ecAppearanceMode.Normal
        Public Property AppearanceTheme As ecAppearanceThemes = ecAppearanceThemes.ThemeSystem
        Public Property DefaultThemes As ecAppearanceThemesDefault
        ''' <summary>
        ''' OnPaint picks one back/fore pair per state, in the order disabled, pressed, mouse over,
        ''' focused, then BackColor/ForeColor. The back colour starts the gradient, which ends in
        ''' the theme colour.
        ''' </summary>
        Public Property BackColorDisabled As Color = SystemColors.Control
        Public Property BackColorDown As Color = SystemColors.ControlDark
        Public Property BackColorFocus As Color = SystemColors.Window
        Public Property BackColorOver As Color = SystemColors.ControlLight
        Public Property BorderColor As Color = SystemColors.ControlDarkDark
        Public Property BorderDrawEvent As ecEvents = ecEvents.Always
        ''' <summary>
        ''' Pixels the image and text move right and down while pressed. For example, Depth 1 draws
        ''' an icon at x 0 at x 1.
        ''' </summary>
        Public Property Depth As Short = 1
        Public Property DepthEvent As ecEvents = ecEvents.OnDownUp
        Public Property DepthMode As ecDepthMode
        Public Property DropDownPicture As Image
        ''' <summary>
        ''' Width of the right-hand strip. With Width 113 the content area ends at 99, the separator
        ''' is drawn at x 99, and presses at X 99 or more count as drop-down hits.
        ''' </summary>
        Public Property DropDownWidth As Short = 14
        Public Property ForeColorDisabled As Color = SystemColors.GrayText
        Public Property ForeColorDown As Color = SystemColors.ControlText
        Public Property ForeColorFocus As Color = SystemColors.ControlText
        Public Property ForeColorOver As Color = SystemColors.ControlText
        Public Property GradientMode As LinearGradientMode = LinearGradientMode.Vertical
        Public Property GradientType As ecGradientType
        Public Property ImageDisabled As Image
        Public Property ImageDisabledFilter As ecImageFilter
        Public Property ImageDown As Image
        Public Property ImageDownFilter As ecImageFilter
        Public Property ImageEffect As ecImageEffect
        Public Property ImageEffectEvent As ecEvents
        Public Property ImageFocus As Image
        Public Property ImageFocusFilter As ecImageFilter
        ''' <summary>
        ''' X is used only when ImageAlign is not MiddleCenter. Y is always added to the vertically
        ''' centred position.
        ''' </summary>
        Public Property ImageOffset As Point
        Public Property ImageOver As Image
        Public Property ImageOverFilter As ecImageFilter
        Public Property ShowFocus As Boolean = True
        Public Property SoundEvent As ecEvents
        Public Property SoundSystem As ecSoundSystem
        Public Property TextEffect As ecTextEffect
        Public Property TextEffectEvent As ecEvents
        Public Property TextEffectSize As Single = 1
        Public Property TextFadeCycle As Short
        Public Property TextFadeEvent As ecEvents
        Public Property TextFadeSpeed As Short
        ''' <summary>
        ''' With MiddleCenter text only Y is used. Otherwise X moves the left edge of the text
        ''' rectangle and shrinks its width by the same amount.
        ''' </summary>
        Public Property TextOffset As Point
        Public Property ToolTipIcon As ToolTipIcon
        Public Property ToolTipStyle As emTooltipStyle

        Private m_bToggleValue As Boolean
        ''' <summary>
        ''' Pressed state of a StateButton; it is drawn pressed while True.
        ''' </summary>
        Public Property ToggleValue As Boolean
            Get
                Return m_bToggleValue
            End Get
            Set(ByVal value As Boolean)
                m_bToggleValue = value
                ' Repaints at once, so a change made in code (for example through the wrapper's
                ' Value) shows without waiting for mouse input.
                Invalidate()
            End Set
        End Property
#End Region

#Region "Maus und Tastatur"
        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            m_bOver = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            m_bOver = False
            m_bDown = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ' Other mouse buttons neither mark the button pressed nor change the drop-down
            ' decision.
            If e.Button = MouseButtons.Left Then
                m_bDown = True
                ' Example with Width 113 and DropDownWidth 14: a press at X 100 gives 100 >= 99, a
                ' hit, and a press at X 98 is not a hit. In the other two modes this is False.
                m_bDropDownHit = AppearanceMode = ecAppearanceMode.DropDownButton AndAlso e.X >= Width - DropDownWidth
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            m_bDown = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>
        ''' The flag is reset before the event is raised, so the next click is handled normally.
        ''' Returning early also skips Button.OnClick's assignment of DialogResult to the form.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If m_bDropDownHit Then
                m_bDropDownHit = False
                RaiseEvent ClickDropDown(Me, e)
                Return
            End If
            ' The toggle happens before the base call, so Click handlers already see the new
            ' ToggleValue.
            If AppearanceMode = ecAppearanceMode.StateButton Then ToggleValue = Not ToggleValue
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Function ProcessMnemonic(ByVal charCode As Char) As Boolean
            Dim bShortCut As Boolean = False
            ' The handler answers through the ByRef flag. The click runs only if it sets the flag
            ' and the button can be selected, that is, it is visible and enabled. Otherwise the
            ' normal ampersand mnemonic handling applies.
            RaiseEvent ProcessShortCut(charCode, Control.ModifierKeys, bShortCut)
            If bShortCut AndAlso CanSelect Then
                PerformClick()
                Return True
            End If
            Return MyBase.ProcessMnemonic(charCode)
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            ' Only key combinations with Shift, Ctrl or Alt are offered to the handler. Plain keys
            ' go straight to the base processing.
            If (keyData And Keys.Modifiers) <> Keys.None Then
                Dim bShortCut As Boolean = False
                ' The key code becomes the character. Ctrl+S gives Keys.S, which is 83, so the
                ' handler receives 'S' and Keys.Control.
                RaiseEvent ProcessShortCut(ChrW(keyData And Keys.KeyCode), keyData And Keys.Modifiers, bShortCut)
                If bShortCut Then
                    PerformClick()
                    Return True
                End If
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
#End Region

#Region "Zeichnen"
        Private Function ThemeFarbe() As Color
            Select Case AppearanceTheme
                Case ecAppearanceThemes.ThemeBlue : Return Color.FromArgb(196, 218, 250)
                Case ecAppearanceThemes.ThemeOliveGreen : Return Color.FromArgb(218, 226, 190)
                Case ecAppearanceThemes.ThemeSilver : Return Color.FromArgb(215, 215, 229)
                Case Else : Return SystemColors.Control
            End Select
        End Function

        ''' <summary>
        ''' Drawing order matters, because each step paints over the previous one: background clear,
        ''' gradient face, image, text, drop-down part, border, then the focus rectangle.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            ' A StateButton with ToggleValue set looks pressed after release. This affects the
            ' colours, the image, the depth shift and an OnDownUp border.
            Dim bGedrueckt As Boolean = m_bDown OrElse (AppearanceMode = ecAppearanceMode.StateButton AndAlso m_bToggleValue)
            Dim oFlaeche As Color
            Dim oSchrift As Color
            Dim oBild As Image = Image

            ' A state image replaces Image only when it is set; otherwise Image is drawn in every
            ' state. Focus colours apply only when the button is neither pressed nor under the
            ' mouse.
            If Not Enabled Then
                oFlaeche = BackColorDisabled : oSchrift = ForeColorDisabled
                If ImageDisabled IsNot Nothing Then oBild = ImageDisabled
            ElseIf bGedrueckt Then
                oFlaeche = BackColorDown : oSchrift = ForeColorDown
                If ImageDown IsNot Nothing Then oBild = ImageDown
            ElseIf m_bOver Then
                oFlaeche = BackColorOver : oSchrift = ForeColorOver
                If ImageOver IsNot Nothing Then oBild = ImageOver
            ElseIf Focused Then
                oFlaeche = BackColorFocus : oSchrift = ForeColorFocus
                If ImageFocus IsNot Nothing Then oBild = ImageFocus
            Else
                oFlaeche = BackColor : oSchrift = ForeColor
            End If

            Dim rc As New Rectangle(0, 0, Width, Height)
            g.Clear(If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control))
            ' A LinearGradientBrush cannot be built from an empty rectangle, so a zero width or
            ' height leaves only the cleared background.
            If rc.Width > 0 AndAlso rc.Height > 0 Then
                Using oPinsel As New LinearGradientBrush(rc, oFlaeche, ThemeFarbe, GradientMode)
                    g.FillRectangle(oPinsel, rc)
                End Using
            End If

            ' pressed buttons move their content by Depth pixels
            Dim nVersatz As Integer = If(bGedrueckt AndAlso DepthEvent <> ecEvents.OnNormalMove, CInt(Depth), 0)
            ' The content area excludes the drop-down strip, for example 113 - 14 = 99.
            Dim nBreite As Integer = Width - If(AppearanceMode = ecAppearanceMode.DropDownButton, CInt(DropDownWidth), 0)

            If oBild IsNot Nothing Then
                ' Vertical centring: a 16-pixel icon in a 29-pixel button gives (29 - 16) \ 2 = 6.
                Dim y As Integer = (Height - oBild.Height) \ 2
                Dim x As Integer = ImageOffset.X
                ' Centring in the content area: a 16-pixel icon in 99 pixels gives (99 - 16) \ 2 =
                ' 41.
                If ImageAlign = ContentAlignment.MiddleCenter Then x = (nBreite - oBild.Width) \ 2
                g.DrawImage(oBild, x + nVersatz, y + ImageOffset.Y + nVersatz, oBild.Width, oBild.Height)
            End If

            If Text <> "" Then
                Dim oFormat As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine
                Dim rcText As New Rectangle(TextOffset.X + nVersatz, TextOffset.Y + nVersatz, nBreite - TextOffset.X, Height)
                If TextAlign = ContentAlignment.MiddleCenter Then
                    oFormat = oFormat Or TextFormatFlags.HorizontalCenter
                    ' Centred text ignores TextOffset.X and spans the whole content area.
                    rcText = New Rectangle(nVersatz, TextOffset.Y + nVersatz, nBreite, Height)
                ElseIf oBild IsNot Nothing Then
                    ' Left-aligned text starts after the image. Example with TextOffset (9,1),
                    ' ImageOffset.X 0, a 16-pixel icon and width 113: X = 9 + 16 = 25, and width =
                    ' 113 - 9 - 16 = 88.
                    rcText.X += ImageOffset.X + oBild.Width
                    rcText.Width -= ImageOffset.X + oBild.Width
                End If
                TextRenderer.DrawText(g, Text, Font, rcText, oSchrift, oFormat)
            End If

            If AppearanceMode = ecAppearanceMode.DropDownButton Then
                Dim x As Integer = nBreite
                Using oStift As New Pen(BorderColor)
                    ' The separator sits at the left edge of the strip, inset 3 pixels from the
                    ' top and 4 from the bottom.
                    g.DrawLine(oStift, x, 3, x, Height - 4)
                End Using
                If DropDownPicture IsNot Nothing Then
                    g.DrawImage(DropDownPicture, x + (DropDownWidth - DropDownPicture.Width) \ 2, (Height - DropDownPicture.Height) \ 2)
                Else
                    ' Default arrow in the text colour. With strip start 99 and Height 29: m =
                    ' 106, y = 13, giving the points (103,13), (110,13) and (106,17).
                    Dim m As Integer = x + DropDownWidth \ 2
                    Dim y As Integer = Height \ 2 - 1
                    Using oPinsel As New SolidBrush(oSchrift)
                        g.FillPolygon(oPinsel, New Point() {New Point(m - 3, y), New Point(m + 4, y), New Point(m, y + 4)})
                    End Using
                End If
            End If

            Dim bRahmen As Boolean = BorderDrawEvent = ecEvents.Always _
                OrElse (BorderDrawEvent = ecEvents.OnNormalMove AndAlso m_bOver) _
                OrElse (BorderDrawEvent = ecEvents.OnDownUp AndAlso bGedrueckt)
            If bRahmen Then
                Using oStift As New Pen(BorderColor)
                    ' Width - 1 and Height - 1, because a one-pixel pen draws one pixel past the
                    ' given width and height.
                    g.DrawRectangle(oStift, 0, 0, Width - 1, Height - 1)
                End Using
            End If
            ' Drawn last and inset 3 pixels, so it lies inside the border on top of the content.
            If ShowFocus AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, New Rectangle(3, 3, Width - 6, Height - 6))
        End Sub
#End Region

    End Class

End Namespace
