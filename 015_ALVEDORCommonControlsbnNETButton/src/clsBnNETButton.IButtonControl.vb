' Declares a fixed-size button control that hosts an inner ALVEDORCommandButtonNET docked over its
' whole surface and hands button behaviour to it. The constructor sizes the wrapper from the style
' constants and locks that size. The IButtonControl members forward DialogResult, NotifyDefault
' and PerformClick to the inner button, so a form can use the wrapper as its accept or cancel
' button. The width field set here is changed later by SetStandardButton, and the message filter
' only pumps pending messages.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<DefaultEvent("Click"), _
 Description("ALVEDOR Standard-Schaltfläche"), _
 DefaultProperty("Text")> _
Partial Public Class clsBnNETButton
    Inherits System.Windows.Forms.Control
    Implements System.Windows.Forms.IButtonControl
    Implements System.Windows.Forms.IMessageFilter

#Region "Konstanten"

    ' Buttongröße
    Private nButtonWidth As Integer = BUTTONWIDTH_ALVEDOR
    Private nButtonHeight As Integer = BUTTONHEIGHT_ALVEDOR
    Private Const BUTTONWIDTH_ALVEDOR As Integer = 113
    Private Const BUTTONHEIGHT_ALVEDOR As Integer = 29
    Private Const BUTTONWIDTHSMALL_ALVEDOR As Integer = 29   ' Für die '...'-Buttons in den Eingabefelder
    Private Const BORDERWIDTH_ALVEDOR As Integer = 1
    Private Const FOCUSBORDERDIST_ALVEDOR As Integer = 4
    Private Const ICONTOPDIST_ALVEDOR As Integer = 6
    Private Const ICONLEFTDIST_ALVEDOR As Integer = 5
    Private Const ICONHEIGHT_ALVEDOR As Integer = 16
    Private Const ICONWIDTH_ALVEDOR As Integer = 16
    Private Const TEXTTOPDIST_ALVEDOR As Integer = 9
    Private Const TEXTLEFTDIST_ALVEDOR As Integer = 25
    Private Const TEXTHEIGHT_ALVEDOR As Integer = 10

    Private Const BUTTONWIDTH_SOLTERIA As Integer = 94
    Private Const BUTTONHEIGHT_SOLTERIA As Integer = 25
    Private Const BORDERWIDTH_SOLTERIA As Integer = 1
    Private Const FOCUSBORDERDIST_SOLTERIA As Integer = 4
    Private Const ICONTOPDIST_SOLTERIA As Integer = 6
    Private Const ICONLEFTDIST_SOLTERIA As Integer = 5
    Private Const ICONHEIGHT_SOLTERIA As Integer = 16
    Private Const ICONWIDTH_SOLTERIA As Integer = 16
    Private Const TEXTTOPDIST_SOLTERIA As Integer = 9
    Private Const TEXTLEFTDIST_SOLTERIA As Integer = 26
    Private Const TEXTHEIGHT_SOLTERIA As Integer = 9

#End Region

#Region "Interne Datentypen"

    Private m_ButtonState As enuStates
    Private nColorSchema As enuColorSchema = enuColorSchema.Blau

#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Size = New System.Drawing.Size(nButtonWidth, nButtonHeight)
        ' Equal minimum and maximum pin the control at 113 by 29, so neither the designer nor
        ' docking can resize it; SetStandardButton replaces all three together when it picks
        ' another width.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        ' Control zur Fläche hinzufügen
        Me.Controls.Add(Me.ALVEDORCommandButtonNET)
        Me.ALVEDORCommandButtonNET.Dock = DockStyle.Fill
    End Sub

#Region "IButtonControl Members"

    Private m_bDefault As Boolean
    ''' <summary>
    ''' The value is only stored in m_bDefault and never passed to the inner button; default-button
    ''' state reaches the inner button through NotifyDefault.
    ''' </summary>
    Public Property IsDefault() As Boolean
        Get
            IsDefault = m_bDefault
        End Get
        Set(ByVal Value As Boolean)
            m_bDefault = Value
        End Set
    End Property

    Public Property DialogResult() As System.Windows.Forms.DialogResult Implements System.Windows.Forms.IButtonControl.DialogResult
        Get
            Return ALVEDORCommandButtonNET.DialogResult
        End Get
        Set(ByVal Value As System.Windows.Forms.DialogResult)
            ' Values outside the DialogResult enum, such as a cast 99, are ignored, and the inner
            ' button keeps its previous result.
            If [Enum].IsDefined(GetType(System.Windows.Forms.DialogResult), Value) = True Then
                ALVEDORCommandButtonNET.DialogResult = Value
            End If
        End Set
    End Property

    Public Sub NotifyDefault(ByVal value As Boolean) Implements System.Windows.Forms.IButtonControl.NotifyDefault
        ALVEDORCommandButtonNET.NotifyDefault(value)
    End Sub

    Public Sub PerformClick() Implements System.Windows.Forms.IButtonControl.PerformClick
        ALVEDORCommandButtonNET.PerformClick()
    End Sub

#End Region

#Region "IMessageFilter Member"

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand)> _
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        ' No return value is assigned, so the function yields False and every message passes on
        ' after DoEvents pumps the queue.
        Application.DoEvents()
    End Function

#End Region

End Class
