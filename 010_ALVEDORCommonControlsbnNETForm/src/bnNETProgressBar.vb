' Draws a custom progress bar. OnPaint hands its Graphics to Progress, which draws a border, then
' a gradient fill sized to Value's share of the Minimum..Maximum range, then optional text and/or
' a percentage. The Minimum, Maximum and Value setters check against one another, keep Value
' inside the range, then call Invalidate and Update so the control repaints at once. A resize
' triggers the same immediate repaint, because the fill width and the text position depend on
' Width and Height.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports ALVEDOR.Common.Controls.bnNETButton

Friend Class bnNETProgressBar

  Inherits System.Windows.Forms.UserControl

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    ' ForeColor is the fill colour for every gradient mode, and BackColor shows through the part
    ' of the bar that is not filled.
    MyBase.ForeColor = System.Drawing.SystemColors.ActiveCaption
    MyBase.BackColor = System.Drawing.SystemColors.Control

  End Sub

  Protected Overrides ReadOnly Property DefaultSize() As Drawing.Size
    Get
      ' Used as the control's size when no size has been set.
      Return New Size(100, 23)
    End Get
  End Property

#Region " Maximum "

  Private m_nMaximum As Integer = 100
  <Category("Verhalten")> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    <Description("Die obere Begrenzung des Statusleistenbereichs.")> _
  Public Property Maximum() As Integer
    Get
      Return m_nMaximum
    End Get
    Set(ByVal Value As Integer)
      ' Maximum must be non-negative and above Minimum; with the Minimum setter's matching check
      ' and the 0..100 defaults, Maximum - Minimum stays at least 1, so the divisions in Progress
      ' never divide by zero.
      If Value < 0 Then
        Throw New Exception("Der Wert für das Maximum darf nicht kleiner als 0 sein!")
      End If
      If Value <= m_nMinimum Then
        Throw New Exception("Der Wert für das Maximum muss größer als das Minimum sein!")
      End If
      m_nMaximum = Value
      ' Value is pulled down instead of rejected, e.g. with Value 80, setting Maximum to 50 leaves
      ' Value at 50.
      If m_nMaximum < m_nValue Then
        m_nValue = m_nMaximum
      End If
      Me.Invalidate()
      Me.Update()
    End Set
  End Property

#End Region

#Region " Minimum "

  Private m_nMinimum As Integer = 0
  <Category("Verhalten")> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    <Description("Die untere Begrenzung des Statusleistenbereichs.")> _
  Public Property Minimum() As Integer
    Get
      Return m_nMinimum
    End Get
    Set(ByVal Value As Integer)
      ' Each bound is checked against the other's current value, so moving the range from 0..100
      ' to 200..300 needs Maximum set first; setting Minimum to 200 first throws.
      If Value < 0 Then
        Throw New Exception("Der Wert für das Minimum darf nicht kleiner als 0 sein!")
      End If
      If Value >= m_nMaximum Then
        Throw New Exception("Der Wert für das Minimum muss kleiner als das Maximum sein!")
      End If
      m_nMinimum = Value
      ' Value is pushed up to the new Minimum, e.g. Value 10 becomes 30 when Minimum is set to 30.
      If m_nMinimum > m_nValue Then
        m_nValue = m_nMinimum
      End If
      Me.Invalidate()
      Me.Update()
    End Set
  End Property

#End Region

#Region " Step "

  Private m_nStep As Integer = 10
  <Category("Verhalten")> _
  Public Property [Step]() As Integer
    Get
      Return m_nStep
    End Get
    Set(ByVal Value As Integer)
      m_nStep = Value
    End Set
  End Property

#End Region

#Region " Value "

  Private m_nValue As Integer = 50
  <Category("Verhalten")> _
    <Description("Die Anzahl um die der aktuelle Wert des Steuerelements erhöht werden soll.")> _
  Public Property Value() As Integer
    Get
      Return m_nValue
    End Get
    Set(ByVal Value As Integer)
      ' Unlike the bound setters, out-of-range values throw here instead of being clamped; the
      ' non-negative check runs first.
      If Value < 0 Then
        Throw New Exception("Der Wert für Value darf nicht kleiner als 0 sein!")
      End If
      If Value < m_nMinimum Then
        Throw New Exception("Der Wert für Value darf nicht kleiner als das Minimum sein!")
      End If
      If Value > m_nMaximum Then
        Throw New Exception("Der Wert für Value darf nicht größer als das Maximum sein!")
      End If
      m_nValue = Value
      Me.Invalidate()
      Me.Update()
    End Set
  End Property

  ''' <summary>
  ''' Selects what Progress writes over the bar: nothing, Text only, the percentage only, or Text
  ''' followed by the percentage.
  ''' </summary>
  Public Enum enuStyle
    ccNone = 0
    ccText = 1
    ccPercentage = 2
    ccBoth = 3
  End Enum

  Private m_nStyle As enuStyle = enuStyle.ccBoth
  <Category("ALVEDOR"), Description("Legt die Anzeige von Text und Prozent fest.")> _
  Public Property bnStyle() As enuStyle
    Get
      Return m_nStyle
    End Get
    Set(ByVal Value As enuStyle)
      m_nStyle = Value
      Me.Invalidate()
      Me.Update()
    End Set
  End Property

  Private m_nBorderStyle As BorderStyle = BorderStyle.Fixed3D
  <Browsable(False)> _
  Public Property BorderStyle() As System.Windows.Forms.BorderStyle
    Get
      Return m_nBorderStyle
    End Get
    Set(ByVal Value As System.Windows.Forms.BorderStyle)
      ' The new style is only stored, so it appears at the next paint.
      m_nBorderStyle = Value
    End Set
  End Property

#End Region

#Region " Text "
  Private m_sText As String = Me.Name
  <Category("Darstelltung"), Description("Der Text im Steuerelement.")> _
  Public Overrides Property Text() As String
    Get
      Return m_sText
    End Get
    Set(ByVal Value As String)
      m_sText = Value
      Me.Invalidate()
      Me.Update()
    End Set
  End Property

#End Region

#Region " TextAlign "

  Public Enum enuTextAlign
    Left = 0
    Right = 1
    Center = 2
  End Enum

  Private m_nTextAlign As enuTextAlign = enuTextAlign.Center
  <Category("Darstellung"), Description("Ausrichtung des Textes im Steuerelement")> _
  Public Property TextAlign() As enuTextAlign
    Get
      Return m_nTextAlign
    End Get
    Set(ByVal Value As enuTextAlign)
      m_nTextAlign = Value
      Me.Invalidate()
      Me.Update()
    End Set
  End Property

#End Region

#Region " TextColor "

  ''' <summary>
  ''' Colour of the brush Progress uses to draw the text and percentage.
  ''' </summary>
  Private m_oTextColor As Color = System.Drawing.SystemColors.Window

#End Region

#Region " GradientMode "

  Public Enum enuGradientMode
    None = 0
    Horizontal = 1
    Vertical = 2
    HorizontalBlend = 3
    VerticalBlend = 4
  End Enum

  ''' <summary>
  ''' Nothing in the class assigns this field after initialization, so Progress takes the
  ''' VerticalBlend branch.
  ''' </summary>
  Private m_nGradientMode As enuGradientMode = enuGradientMode.VerticalBlend
  <Category("Darstellung")> _
  Public ReadOnly Property GradientMode() As enuGradientMode
    Get
      Return m_nGradientMode
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Paints the whole control onto gr in three stages: border, fill, then text. nBorder records how
  ''' far the fill is inset.
  ''' </summary>
  Private Sub Progress(ByVal gr As System.Drawing.Graphics)
    Dim nBorder As Integer
    'setzen der Border-Size
    Select Case m_nBorderStyle
      Case BorderStyle.None
        nBorder = 0
      Case BorderStyle.FixedSingle
        nBorder = 1
        Dim oBorderPEN As New Pen(Color.Black)
        gr.DrawRectangle(oBorderPEN, 0, 0, Width - 1, Height - 1)
        oBorderPEN.Dispose()
      ' The sunken look comes from dark top and left edges and light bottom and right edges.
      Case BorderStyle.Fixed3D
        nBorder = 1
        Dim DDD As Pen = New Pen(Color.Black)
        DDD.Color = SystemColors.ControlDark
        gr.DrawLine(DDD, 0, 0, Width - 2, 0)
        gr.DrawLine(DDD, 0, 0, 0, Height - 2)
        DDD.Color = SystemColors.ControlLightLight
        gr.DrawLine(DDD, 0, Height - 1, Width - 1, Height - 1)
        gr.DrawLine(DDD, Width - 1, Height - 1, Width - 1, 0)
        DDD.Dispose()
    End Select

    ' The bar shows Value itself, e.g. Value 35 gives 35.
    nValue = m_nValue
    'wenn nach Erhöhung die max.Anzahl überschritten wird auf max. zurücksetzen
    If nValue > m_nMaximum Then
      nValue = m_nMaximum
    End If

    'Anzeigerechteck berechnen
    Dim oPenText As New Pen(MyBase.ForeColor)
    ' Scales by Maximum - Minimum. Example: Width 100, Minimum 0, Maximum 100, nValue 40,
    ' border 1 gives 100 / 100 * 40 - 2 = 38 pixels.
    Dim rectGradient As New System.Drawing.Rectangle( _
            nBorder, _
            nBorder, _
            CInt(Width / (m_nMaximum - m_nMinimum) * (nValue - m_nMinimum) - 2 * nBorder), _
            Height - 2 * nBorder)
    ' LinearGradientBrush throws for a rectangle with zero width or height, so a zero size is
    ' widened to 1 pixel.
    If rectGradient.Width = 0 Then
      rectGradient.Width = 1
    End If
    If rectGradient.Height = 0 Then
      rectGradient.Height = 1
    End If
    Dim bgrGradient As LinearGradientBrush
    Select Case m_nGradientMode
      ' Equal start and end colours give a solid ForeColor fill.
      Case enuGradientMode.None
        bgrGradient = New LinearGradientBrush( _
                    rectGradient, _
                    MyBase.ForeColor, _
                    MyBase.ForeColor, _
                    LinearGradientMode.Horizontal)
      Case enuGradientMode.Horizontal
        bgrGradient = New LinearGradientBrush( _
                    rectGradient, _
                    Color.White, _
                    MyBase.ForeColor, _
                    LinearGradientMode.Horizontal)
      Case enuGradientMode.Vertical
        bgrGradient = New LinearGradientBrush( _
                    rectGradient, _
                    Color.White, _
                    MyBase.ForeColor, _
                    LinearGradientMode.Vertical)
      Case enuGradientMode.HorizontalBlend
        bgrGradient = New LinearGradientBrush( _
                    rectGradient, _
                    MyBase.ForeColor, _
                    Color.White, _
                    LinearGradientMode.Horizontal)
        ' The sigma bell shape puts white at the middle of the gradient (focus 0.5) and ForeColor
        ' toward both edges, giving a highlight band across the centre of the bar.
        bgrGradient.SetSigmaBellShape(System.Convert.ToSingle(0.5), System.Convert.ToSingle(0.4))
      Case enuGradientMode.VerticalBlend
        bgrGradient = New LinearGradientBrush( _
                    rectGradient, _
          MyBase.ForeColor, _
                    Color.White, _
                    LinearGradientMode.Vertical)
        ' For the vertical blend, the highlight runs along the bar's horizontal centre line.
        bgrGradient.SetSigmaBellShape(System.Convert.ToSingle(0.5), System.Convert.ToSingle(0.4))
    End Select
    gr.FillRectangle(bgrGradient, rectGradient)
    bgrGradient.Dispose()
    oPenText.Dispose()

    'Text und Prozent
    Dim sPercent As String
    Select Case m_nStyle
      Case enuStyle.ccNone
        sPercent = ""
      Case enuStyle.ccText
        sPercent = m_sText
      Case enuStyle.ccPercentage
        ' The percentage is relative to the range, not to Maximum, e.g. Minimum 20, Maximum 120,
        ' nValue 70 gives 50 / 100 * 100 = "50 %"; CInt rounds fractional results.
        sPercent = (CInt((nValue - m_nMinimum) / (m_nMaximum - m_nMinimum) * 100)).ToString & " %"
      Case enuStyle.ccBoth
        ' When Text is empty, this falls back to the percentage alone.
        If m_sText = "" Then
          sPercent = (CInt((nValue - m_nMinimum) / (m_nMaximum - m_nMinimum) * 100)).ToString & " %"
        Else
          Dim sBuffer As String = ""
          ' A space is added only when Text does not already end with one, so "Load" gives "Load
          ' 50 %" and "Load " does not gain a second space.
          If Not m_sText.EndsWith(" ") Then
            sBuffer = " "
          End If
          sPercent = m_sText & sBuffer & (CInt((nValue - m_nMinimum) / (m_nMaximum - m_nMinimum) * 100)).ToString & " %"
        End If
    End Select
    If sPercent <> "" Then
      Dim oBrushString As New SolidBrush(m_oTextColor)
      Dim sizF As SizeF
      Dim nLeft As Integer
      Dim nTop As Integer
      ' The text is centred vertically on its measured height, independent of the border.
      nTop = CInt((Me.Height - gr.MeasureString(sPercent, Font).Height) / 2)
      Select Case m_nTextAlign
        ' Left alignment insets by the border width, while Right alignment puts the text flush
        ' with the control's outer edge.
        Case enuTextAlign.Left
          nLeft = nBorder
        Case enuTextAlign.Right
          nLeft = CInt(Me.Width - gr.MeasureString(sPercent, Font).Width)
        Case enuTextAlign.Center
          ' Example: Width 100 and a measured text width of 40 give nLeft 30.
          nLeft = CInt((Me.Width - gr.MeasureString(sPercent, Font).Width) / 2)
      End Select
      gr.DrawString(sPercent, Font, oBrushString, nLeft, nTop)
      oBrushString.Dispose()
    End If

  End Sub

  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    ' The base call raises the Paint event first, so the bar is drawn over anything the handlers
    ' draw.
    MyBase.OnPaint(e)
    Progress(e.Graphics)
  End Sub

  Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
    ' Update forces the pending paint to happen now, before the base method raises Resize.
    Me.Invalidate()
    Me.Update()
    MyBase.OnResize(e)
  End Sub

#Region " Private Declarations "
  ''' <summary>
  ''' Kept between paints; Progress reassigns it on each paint.
  ''' </summary>
  Private nValue As Integer
#End Region

End Class
