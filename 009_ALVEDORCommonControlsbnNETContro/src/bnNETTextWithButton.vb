' Windows Forms user control that pairs a text box (txtText) with a button (btnEdit) and exposes
' the text box's text, selection, alignment, length limit and read-only state as its own
' properties. Button clicks and F4 key presses reach the base OnClick, so the control's Click
' event serves as the "edit" signal. Key and mouse events from both children are passed to the
' base handlers, so they surface as events of this control. The resize handler fixes the height
' and enforces a minimum width.
Imports System.ComponentModel

Public Class bnNETTextWithButton
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Declared here so it can be raised from txtText_TextChanged; the sender passed on is the
    ''' inner text box, not this control.
    ''' </summary>
    Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
#Region "Konstanten"
    ''' <summary>
    ''' Lower width bound applied in the Resize handler; narrower widths are raised to this value.
    ''' </summary>
    Private Const CONTROL_MINWIDTH As Integer = 145
    ''' <summary>
    ''' Fixed height applied on every resize.
    ''' </summary>
    Private Const CONTROL_HEIGTH As Integer = 24
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Eigenschaften"
    <Category("Verhalten")> _
    <Description("Steuert, ob der Text im Bearbeitungssteuerelement geändert werden kann")> _
    <DefaultValue(False)> _
    Public Property [ReadOnly]() As Boolean
        Get
            Return txtText.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            txtText.ReadOnly = Value
        End Set
    End Property
    <Category("Darstelltung")> _
    <Description("Der Text im Steuerelement.")> _
    Public Overrides Property Text() As String
        Get
            Return Me.txtText.Text
        End Get
        Set(ByVal Value As String)
            Me.txtText.Text = Value
        End Set
    End Property

    <Category("Darstellung")> _
    <Description("Ausrichtung des Textes im Steuerelement")> _
    <DefaultValue(HorizontalAlignment.Left)> _
    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return Me.txtText.TextAlign
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            Me.txtText.TextAlign = Value
        End Set
    End Property

    <Description("Gibt an, ob die TextBox aktiviert ist"), Category("ALVEDOR"), Browsable(False)> _
    Public Property bnTextBoxEnabled() As Boolean
        Get
            Return Me.txtText.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.txtText.Enabled = Value
        End Set
    End Property

    <Description("Gibt an, ob die Schaltfläche aktiviert ist"), Category("ALVEDOR"), Browsable(False)> _
    Public Property bnButtonEnabled() As Boolean
        Get
            Return Me.btnEdit.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.btnEdit.Enabled = Value
        End Set
    End Property

    <Category("Verhalten")> _
    <DefaultValue(32767)> _
    <Description("Gibt die maximale Anzahl der Zeichen an, die im Bearbeitungsssteuerelement eingegeben " & _
                         "werden können.")> _
    Public Property MaxLength() As Integer
        Get
            Return Me.txtText.MaxLength
        End Get
        Set(ByVal Value As Integer)
            Me.txtText.MaxLength = Value
        End Set
    End Property
    <Browsable(False)> Public Property SelectionStart() As Integer
        Get
            Return Me.txtText.SelectionStart
        End Get
        Set(ByVal Value As Integer)
            Me.txtText.SelectionStart = Value
        End Set
    End Property
    <Browsable(False)> Public Property SelectionLength() As Integer
        Get
            Return Me.txtText.SelectionLength
        End Get
        Set(ByVal Value As Integer)
            Me.txtText.SelectionLength = Value
        End Set
    End Property
    <Browsable(False)> Public Property SelectedText() As String
        Get
            Return Me.txtText.SelectedText
        End Get
        Set(ByVal Value As String)
            ' Nothing and empty strings are ignored, so assigning "" does not delete the current
            ' selection.
            If Not IsNothing(Value) Then
                If Value.Length > 0 Then
                    Me.txtText.SelectedText = Value
                End If
            End If
        End Set
    End Property
#End Region

#Region "Methoden"
    Public Sub SelectText(ByVal index As Integer, ByVal length As Integer)
        ' Passed straight to TextBox.Select, which enforces its own range checks on index and
        ' length.
        Me.txtText.Select(index, length)
    End Sub
    Public Sub SelectAll()
        Me.txtText.SelectAll()
    End Sub
#End Region

#Region "Ereignisprozeduren"
    Private Sub TextWithButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any height is reset on each resize. For example, setting Height to 40 raises Resize and
        ' the height returns to 24. A width of 100 becomes 145, while 200 is kept. The nested
        ' Resize that these assignments may raise finds the values already in range and changes
        ' nothing.
        Me.Height = CONTROL_HEIGTH
        If Me.Width < CONTROL_MINWIDTH Then
            Me.Width = CONTROL_MINWIDTH
        End If
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Calls the UserControl implementation directly and skips the empty override below, so
        ' Click subscribers are notified of button clicks.
        MyBase.OnClick(e)
    End Sub
    ''' <summary>
    ''' Left empty, so clicks on the control's own surface raise no Click. Only the button and F4
    ''' reach the base OnClick.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)

    End Sub
    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub

    Private Sub TextWihtButton_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown, btnEdit.KeyDown
        ' F4 in either child acts like a button click and is not reported as KeyDown. All other
        ' keys are forwarded as this control's KeyDown.
        If e.KeyCode = Keys.F4 Then
            MyBase.OnClick(e)
        Else
            MyBase.OnKeyDown(e)
        End If
    End Sub
    ''' <summary>
    ''' This and the following handlers relay the child's event arguments unchanged to the base
    ''' method. Mouse coordinates therefore stay relative to the child that received the event, not
    ''' to this control.
    ''' </summary>
    Private Sub TextWihtButton_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress, btnEdit.KeyPress
        MyBase.OnKeyPress(e)
    End Sub
    Private Sub TextWihtButton_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyUp, btnEdit.KeyUp
        MyBase.OnKeyUp(e)
    End Sub
    Private Sub TextWihtButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseDown, btnEdit.MouseDown
        MyBase.OnMouseDown(e)
    End Sub
    Private Sub TextWihtButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseUp, btnEdit.MouseUp
        MyBase.OnMouseUp(e)
    End Sub
    Private Sub TextWihtButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.MouseEnter, btnEdit.MouseEnter
        MyBase.OnMouseEnter(e)
    End Sub
    Private Sub TextWihtButton_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.MouseHover, btnEdit.MouseHover
        MyBase.OnMouseHover(e)
    End Sub
    Private Sub TextWihtButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.MouseLeave, btnEdit.MouseLeave
        MyBase.OnMouseLeave(e)
    End Sub
    ''' <summary>
    ''' Receives moves over both children, so MouseMove fires for the whole visible area of the
    ''' control.
    ''' </summary>
    Private Sub TextWihtButton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseMove, btnEdit.MouseMove
        MyBase.OnMouseMove(e)
    End Sub
#End Region

End Class
