' Stand-in for Janus.Windows.EditControls (vendor library not available): UIButton (a Button that
' can open a drop-down UIContextMenu), UIGroupBox (GroupBox) and UIComboBox (ComboBox whose items
' carry a text and a value), with the members that the code uses.
Imports System.ComponentModel
Imports Janus.Windows.UI
Imports Janus.Windows.UI.CommandBars

Namespace Janus.Windows.EditControls

    Public Enum ButtonStyle
        [Default]
        Normal
        Button
        PushButton
        Office2003
        Image
        ImageAndText
        Link
        Checkbox
        CheckButton
        ToggleButton
        DropDown
        DropDownButton
        MenuDropDown
        PushButtonDropDown
        SplitDropDown
    End Enum

    Public Enum ImageHorizontalAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum ImageVerticalAlignment
        [Default]
        Near
        Center
        Far
        Bottom
    End Enum

    Public Enum TextAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum ComboStyle
        Combo
        DropDownList
    End Enum

    Public Class UIButton
        Inherits Button

        Private Const ArrowWidth As Integer = 16
        Private myStyle As ButtonStyle = ButtonStyle.Default
        Private myIcon As Icon
        Private myImage As Image
        Private myImageSize As Size = Size.Empty
        Private myImageH As ImageHorizontalAlignment = ImageHorizontalAlignment.Default
        Private myImageV As ImageVerticalAlignment = ImageVerticalAlignment.Default
        Private myTextH As TextAlignment = TextAlignment.Default
        Private myAppearance As Appearance = Appearance.Normal
        Private myToolTip As ToolTip
        Private myToolTipText As String = ""

        ''' <summary>
        ''' VisualStyle is only stored here and nothing reads it, so setting it leaves the button's
        ''' look unchanged; in Janus it selects the painting style of the control.
        ''' </summary>
        Public Property VisualStyle As VisualStyle = VisualStyle.Standard
        Public Property DropDownContextMenu As UIContextMenu

        Public Property ButtonStyle As ButtonStyle
            Get
                Return myStyle
            End Get
            Set(ByVal value As ButtonStyle)
                myStyle = value
                Invalidate()
            End Set
        End Property

        Public Property Icon As Icon
            Get
                Return myIcon
            End Get
            Set(ByVal value As Icon)
                myIcon = value
                ApplyImage()
            End Set
        End Property

        Public Shadows Property Image As Image
            Get
                Return myImage
            End Get
            Set(ByVal value As Image)
                myImage = value
                ApplyImage()
            End Set
        End Property

        Public Property ImageSize As Size
            Get
                Return myImageSize
            End Get
            Set(ByVal value As Size)
                myImageSize = value
                ApplyImage()
            End Set
        End Property

        Public Property ImageHorizontalAlignment As ImageHorizontalAlignment
            Get
                Return myImageH
            End Get
            Set(ByVal value As ImageHorizontalAlignment)
                myImageH = value
                ApplyAlignment()
            End Set
        End Property

        Public Property ImageVerticalAlignment As ImageVerticalAlignment
            Get
                Return myImageV
            End Get
            Set(ByVal value As ImageVerticalAlignment)
                myImageV = value
                ApplyAlignment()
            End Set
        End Property

        Public Property TextHorizontalAlignment As TextAlignment
            Get
                Return myTextH
            End Get
            Set(ByVal value As TextAlignment)
                myTextH = value
                ApplyAlignment()
            End Set
        End Property

        Public Property Appearance As Appearance
            Get
                Return myAppearance
            End Get
            Set(ByVal value As Appearance)
                myAppearance = value
                FlatStyle = If(value = Appearance.Normal, FlatStyle.Standard, FlatStyle.Flat)
                FlatAppearance.BorderSize = If(value = Appearance.FlatBorderless, 0, 1)
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return myToolTipText
            End Get
            Set(ByVal value As String)
                myToolTipText = value
                If myToolTip Is Nothing Then myToolTip = New ToolTip()
                myToolTip.SetToolTip(Me, value)
            End Set
        End Property

        ' The icon or image, drawn at ImageSize.
        Private Sub ApplyImage()
            Dim src As Image = myImage
            If src Is Nothing AndAlso myIcon IsNot Nothing Then
                src = If(myImageSize.IsEmpty, myIcon.ToBitmap(), New Icon(myIcon, myImageSize).ToBitmap())
            End If
            If src IsNot Nothing AndAlso Not myImageSize.IsEmpty AndAlso src.Size <> myImageSize Then
                src = New Bitmap(src, myImageSize)
            End If
            MyBase.Image = src
        End Sub

        Private Sub ApplyAlignment()
            Dim v As Integer
            Select Case myImageV
                Case ImageVerticalAlignment.Near : v = 0
                Case ImageVerticalAlignment.Far, ImageVerticalAlignment.Bottom : v = 2
                Case Else : v = 1
            End Select
            Dim h As Integer
            Select Case myImageH
                Case ImageHorizontalAlignment.Near : h = 0 : TextImageRelation = TextImageRelation.ImageBeforeText
                Case ImageHorizontalAlignment.Far : h = 2 : TextImageRelation = TextImageRelation.TextBeforeImage
                Case ImageHorizontalAlignment.Center : h = 1 : TextImageRelation = TextImageRelation.ImageAboveText
                Case Else : h = 1 : TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
            ImageAlign = CType(CInt(Math.Pow(2, h + 4 * v)), ContentAlignment)
            Select Case myTextH
                Case TextAlignment.Near : TextAlign = ContentAlignment.MiddleLeft
                Case TextAlignment.Far : TextAlign = ContentAlignment.MiddleRight
                Case Else : TextAlign = ContentAlignment.MiddleCenter
            End Select
        End Sub

        Private ReadOnly Property OpensMenuOnWholeButton As Boolean
            Get
                Return myStyle = ButtonStyle.DropDown OrElse myStyle = ButtonStyle.DropDownButton OrElse myStyle = ButtonStyle.MenuDropDown
            End Get
        End Property

        Private ReadOnly Property HasArrow As Boolean
            Get
                Return myStyle = ButtonStyle.PushButtonDropDown OrElse myStyle = ButtonStyle.SplitDropDown
            End Get
        End Property

        ' The Click handlers attached, so that a button with a menu and no handler opens its menu.
        Private myClickHandlers As Integer

        Public Shadows Custom Event Click As EventHandler
            AddHandler(ByVal value As EventHandler)
                AddHandler MyBase.Click, value
                myClickHandlers += 1
            End AddHandler
            RemoveHandler(ByVal value As EventHandler)
                RemoveHandler MyBase.Click, value
                myClickHandlers -= 1
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
                MyBase.OnClick(e)
            End RaiseEvent
        End Event

        ' A drop-down button opens its menu below itself; a split button from its arrow part, and
        ' from its main part too when no Click handler waits for that part.
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If DropDownContextMenu IsNot Nothing Then
                Dim onArrow As Boolean = HasArrow AndAlso PointToClient(Control.MousePosition).X >= Width - ArrowWidth
                If OpensMenuOnWholeButton OrElse onArrow OrElse myClickHandlers = 0 Then
                    DropDownContextMenu.Show(Me, New Point(0, Height))
                    Return
                End If
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            If DropDownContextMenu Is Nothing OrElse Not (HasArrow OrElse OpensMenuOnWholeButton OrElse myClickHandlers = 0) Then Return
            Dim cx As Integer = Width - ArrowWidth \ 2 - 2
            Dim cy As Integer = Height \ 2
            Using b As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
                pevent.Graphics.FillPolygon(b, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
            End Using
            If HasArrow Then
                pevent.Graphics.DrawLine(SystemPens.ControlDark, Width - ArrowWidth - 2, 4, Width - ArrowWidth - 2, Height - 5)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso myToolTip IsNot Nothing Then myToolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class UIGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        ''' <summary>
        ''' VisualStyle is kept but never read in this stub, so the group box always paints as a
        ''' plain WinForms GroupBox; in Janus the value changes how the frame is drawn.
        ''' </summary>
        Public Property VisualStyle As Janus.Windows.UI.Dock.PanelVisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Standard

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>An entry of a UIComboBox: the text shown and the value behind it.</summary>
    Public Class UIComboBoxItem
        Public Sub New(ByVal text As String, ByVal value As Object)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Property Text As String
        Public Property Value As Object

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class UIComboBoxItemCollection
        Implements IEnumerable

        Private ReadOnly myCombo As UIComboBox

        Friend Sub New(ByVal combo As UIComboBox)
            myCombo = combo
        End Sub

        Private ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return CType(myCombo, ComboBox).Items
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UIComboBoxItem
            Get
                Return CType(Items(index), UIComboBoxItem)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function Add(ByVal text As String, ByVal value As Object) As UIComboBoxItem
            Dim it As New UIComboBoxItem(text, value)
            Items.Add(it)
            Return it
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class UIComboBox
        Inherits ComboBox

        Private myItems As UIComboBoxItemCollection
        Private myStyle As ComboStyle = ComboStyle.Combo

        Public Property ComboStyle As ComboStyle
            Get
                Return myStyle
            End Get
            Set(ByVal value As ComboStyle)
                myStyle = value
                DropDownStyle = If(value = ComboStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Shadows ReadOnly Property Items As UIComboBoxItemCollection
            Get
                If myItems Is Nothing Then myItems = New UIComboBoxItemCollection(Me)
                Return myItems
            End Get
        End Property

        ''' <summary>The value of the selected item, or Nothing.</summary>
        Public Shadows Property SelectedValue As Object
            Get
                Dim it As UIComboBoxItem = TryCast(SelectedItem, UIComboBoxItem)
                Return If(it Is Nothing, Nothing, it.Value)
            End Get
            Set(ByVal value As Object)
                For i As Integer = 0 To Items.Count - 1
                    If Object.Equals(Items(i).Value, value) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
            End Set
        End Property
    End Class

End Namespace
