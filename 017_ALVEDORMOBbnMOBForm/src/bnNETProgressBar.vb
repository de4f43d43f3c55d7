' Draws a progress bar as a user control. It fills a gradient rectangle whose width is
' proportional to Value within Minimum..Maximum, and can write a caption, a percentage or both
' over it. The property setters check and store their values in private fields, then call
' Invalidate and Update to repaint at once. OnPaint sends every paint to Progress, which draws the
' border, then the bar, then the text from those fields. Because Minimum must stay below Maximum,
' a range above the default 100 needs Maximum set before Minimum.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Friend Class bnNETProgressBar
    Inherits UserControl

    ''' <summary>
    ''' None paints solid ForeColor, Horizontal and Vertical fade from White to ForeColor, and the
    ''' Blend modes put a White band in the middle that fades to ForeColor at both edges.
    ''' </summary>
    Public Enum enuGradientMode
        None
        Horizontal
        Vertical
        HorizontalBlend
        VerticalBlend
    End Enum

    Private m_nMaximum As Integer = 100 'Gibt den maximalen Wert für diesen Steuerelement an, Standardwert = 100
    Private m_nMinimum As Integer = 0 'Gibt den minimalen Wert für diesen Steuerelement an, Standardwert = 0
    Private m_nStep As Integer = 10 'Um den Wert erhöht werden soll, Standardwert = 10
    Private m_nValue As Integer = 50 'Wert mit dem dieser Steuerelement initialisiert werden soll, Standardwert = 50

    Private m_nStyle As enuStyle = enuStyle.ccBoth
    Private m_nBorderStyle As BorderStyle = BorderStyle.Fixed3D

    Private m_sText As String = Me.Name
    Private m_nTextAlign As enuTextAlign = enuTextAlign.Center
    ''' <summary>
    ''' No property sets this field, so the caption is always drawn in the system Window color.
    ''' </summary>
    Private m_oTextColor As Color = SystemColors.Window

    ''' <summary>
    ''' GradientMode is read-only, so painting uses VerticalBlend unless code inside the class
    ''' changes this field.
    ''' </summary>
    Private m_nGradientMode As enuGradientMode = enuGradientMode.VerticalBlend

    ''' <summary>
    ''' Bar position actually drawn. Progress recalculates it from Value on every paint.
    ''' </summary>
    Private nValue As Integer

#Region "Initialisierung bnNETProgressBar"

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Enum enuStyle
        ccNone
        ccText
        ccPercentage
        ccBoth
    End Enum

    Public Enum enuTextAlign
        Left
        Right
        Center
    End Enum

#End Region

    ''' <summary>
    ''' The designer uses this 100 x 23 size when the control is created without an explicit size.
    ''' </summary>
    Protected Overrides ReadOnly Property DefaultSize As Size
        Get
            Dim kleinsteGroesse As Size

            kleinsteGroesse = New Size(100, 23)

            Return kleinsteGroesse
        End Get
    End Property

#Region "Eingenschaften"
    <Category("Verhalten"), System.ComponentModel.Description("Die obere Begrenzung des Statusleistenbereichs."), RefreshProperties(RefreshProperties.Repaint)>
    Public Property Maximum() As Integer
        Get
            Return m_nMaximum
        End Get
        Set(ByVal Value As Integer)

            ' Maximum must be non-negative and strictly greater than the current Minimum, and a
            ' failure throws a plain Exception.
            If Value < 0 Then
                Throw New Exception("Der Wert für das Maximum darf nicht kleiner als 0 sein!")
            End If

            If Not Value > m_nMinimum Then
                Throw New Exception("Der Wert für das Maximum muss größer als das Minimum sein!")
            End If

            'Wert zuweisen
            m_nMaximum = Value

            'Pruefen ob der Wert großer als der Maximum ist
            If m_nMaximum < m_nValue Then
                ' Value is clamped directly in the field without the Value setter's checks.
                ' Example: Value 80 with Maximum set to 60 leaves Value at 60.
                m_nValue = m_nMaximum
            End If

            ' Invalidate marks the control dirty and Update paints it synchronously, so the new
            ' state shows before the setter returns, even inside a busy loop.
            Me.Invalidate()
            Me.Update()

        End Set
    End Property ' Maximum

    <Category("Verhalten"), System.ComponentModel.Description("Die untere Begrenzung des Statusleistenbereichs."), RefreshProperties(RefreshProperties.Repaint)>
    Public Property Minimum() As Integer
        Get
            Return m_nMinimum
        End Get
        Set(ByVal Value As Integer)

            If Value < 0 Then
                Throw New Exception("Der Wert für das Minimum darf nicht kleiner als 0 sein!")
            End If

            ' This check makes the order of assignments matter. With the defaults 0..100, setting
            ' Minimum to 200 throws, so Maximum must be raised first.
            If Not Value < m_nMaximum Then
                Throw New Exception("Der Wert für das Minimum muss kleiner als das Maximum sein!")
            End If

            'Wert zuweisen
            m_nMinimum = Value

            'Pruefen ob der Wert kleiner als das Minimum ist
            If m_nMinimum > m_nValue Then
                m_nValue = m_nMinimum
            End If

            Me.Invalidate()
            Me.Update()

        End Set
    End Property ' Minimum

    <System.ComponentModel.Category("Verhalten")> _
    Public Property [Step]() As Integer
        Get
            Return m_nStep
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made and no repaint is started here.
            m_nStep = Value
        End Set
    End Property

    <Category("Verhalten"), System.ComponentModel.Description("Die Anzahl um die der aktuelle Wert des Steuerelements erhöht werden soll.")>
    Public Property Value() As Integer
        Get
            Return m_nValue
        End Get
        Set(ByVal Value As Integer)

            ' Value must lie within Minimum..Maximum inclusive. Out-of-range input throws and is
            ' not clamped.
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
    End Property ' Value

    <Category("ALVEDOR"), Description("Legt die Anzeige von Text und Prozent fest.")>
    Public Property bnStyle() As enuStyle
        Get
            Return m_nStyle
        End Get
        Set(ByVal Value As enuStyle)
            m_nStyle = Value
            Me.Invalidate()
            Me.Update()
        End Set
    End Property ' Style

    <Browsable(False)>
    Public Property BorderStyle() As BorderStyle
        Get
            Return m_nBorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            ' No repaint is started here, so a new border shows on the next paint, for example
            ' after a resize or a Value change.
            m_nBorderStyle = Value
        End Set
    End Property

    <Category("Darstelltung"), Description("Der Text im Steuerelement.")>
    Public Overrides Property Text() As String
        Get
            Return m_sText
        End Get
        Set(ByVal Value As String)
            ' The caption is kept in m_sText and is not passed to the base Text. Only the ccText
            ' and ccBoth styles show it.
            m_sText = Value
            Me.Invalidate()
            Me.Update()
        End Set
    End Property ' Text

    <Category("Darstellung"), Description("Ausrichtung des Textes im Steuerelement")>
    Public Property TextAlign() As enuTextAlign
        Get
            Return m_nTextAlign
        End Get
        Set(ByVal Value As enuTextAlign)
            m_nTextAlign = Value
            Me.Invalidate()
            Me.Update()
        End Set
    End Property ' TextAlign

    'Eigenschaften GradientMode
    <System.ComponentModel.Category("Darstellung")> _
    Public ReadOnly Property GradientMode() As enuGradientMode
        Get
            Return m_nGradientMode
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Paints the whole control into the given Graphics. nBSize is the border width that insets the
    ''' bar, 0 for None and 1 for the other styles.
    ''' </summary>
    Private Sub Progress(ByVal gr As System.Drawing.Graphics)
        Dim nBSize As Integer 'Rahmengröße
        Dim Black As Pen 'Schwarzer Stift
        Dim nRBar As Rectangle ' Rechteck-Objekt für Status-Bar
        Dim RGrad As LinearGradientBrush 'Rechteck-Objekt für Gradient bar
        Dim S As String
        Dim nString As String 'Text der ausgegeben werden soll
        Dim oPen As Pen
        Dim Dark As Pen 'Stift für Schatten und Licht


        'Selction on m_BorderStyle 
        Select Case m_nBorderStyle
            Case BorderStyle.None
                nBSize = 0

            Case BorderStyle.FixedSingle
                nBSize = 1
                Black = New Pen(Color.Black)
                gr.DrawRectangle(Black, 0, 0, Me.Width - 1, Me.Height - 1)
                Black.Dispose()

            ' A dark top and left edge with a light bottom and right edge gives the sunken 3D
            ' look.
            Case BorderStyle.Fixed3D
                nBSize = 1

                Dark = New Pen(Color.Black)
                Dark.Color = System.Drawing.SystemColors.ControlDark
                gr.DrawLine(Dark, 0, 0, Me.Width - 2, 0)
                gr.DrawLine(Dark, 0, 0, 0, Me.Height - 2)

                Dark.Color = System.Drawing.SystemColors.ControlLightLight
                gr.DrawLine(Dark, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
                gr.DrawLine(Dark, Me.Width - 1, Me.Height - 1, Me.Width - 1, 0)
                Dark.Dispose()

        End Select

        'Calculate Value 
        ' nValue follows m_nValue on every paint. Example: Value 55 gives 55.
        nValue = m_nValue

            'Falls nValue größer als m_nMaximum
            If nValue > m_nMaximum Then
                ' The bar is capped at Maximum.
                nValue = m_nMaximum
            End If

            oPen = New Pen(MyBase.ForeColor)
            ' The width scales against Maximum - Minimum, which is at least 1 because the setters
            ' keep Maximum above Minimum. Example: Width 100, Minimum 0, Maximum 100, nValue 60,
            ' border 1 gives 100 / 100 * 60 - 2 = 58.
            nRBar = New Rectangle(nBSize, nBSize, CInt(Me.Width / (m_nMaximum - m_nMinimum) * (nValue - m_nMinimum) - 2 * nBSize), (Me.Height - 2 * nBSize))

            'Prüfung ob Breite oder Höhe gleich 0 ist
            If nRBar.Width = 0 Then
                ' LinearGradientBrush rejects an empty rectangle, so a zero width is raised to 1.
                ' Example: Width 100, range 0..100, Value 2, border 1 gives 100 / 100 * 2 - 2 = 0.
                nRBar.Width = 1
            End If

            If nRBar.Height = 0 Then
                nRBar.Height = 1
            End If

            Select Case m_nGradientMode
                Case enuGradientMode.None
                    RGrad = New LinearGradientBrush(nRBar, MyBase.ForeColor, MyBase.ForeColor, LinearGradientMode.Horizontal)
                    Exit Select

                Case enuGradientMode.Horizontal
                    RGrad = New LinearGradientBrush(nRBar, Color.White, MyBase.ForeColor, LinearGradientMode.Horizontal)
                    Exit Select

                Case enuGradientMode.Vertical
                    RGrad = New LinearGradientBrush(nRBar, Color.White, MyBase.ForeColor, LinearGradientMode.Vertical)
                    Exit Select

                Case enuGradientMode.HorizontalBlend
                    RGrad = New LinearGradientBrush(nRBar, MyBase.ForeColor, Color.White, LinearGradientMode.Horizontal)
                    ' The bell blend peaks the end color (White) at the center (0.5) and falls
                    ' back to ForeColor toward both ends.
                    RGrad.SetSigmaBellShape(0.5F, 0.4F)
                    Exit Select

                Case enuGradientMode.VerticalBlend
                    RGrad = New LinearGradientBrush(nRBar, MyBase.ForeColor, Color.White, LinearGradientMode.Vertical)
                    RGrad.SetSigmaBellShape(0.5F, 0.4F)
                    Exit Select
            End Select

            gr.FillRectangle(RGrad, nRBar)
            RGrad.Dispose()
            oPen.Dispose()

            'Ausgabe des Textes in Status-Bar
            nString = ""

            Select Case m_nStyle
                Case enuStyle.ccNone
                    nString = ""
                    Exit Select

                Case enuStyle.ccText
                    nString = m_sText
                    Exit Select

                Case enuStyle.ccPercentage
                    'Text = Prozent
                    nString = CInt((nValue - m_nMinimum) / (m_nMaximum - m_nMinimum) * 100).ToString & " %"

                    Exit Select

                Case enuStyle.ccBoth
                    'Text + Prozent
                    If m_sText = "" Then
                        nString = CInt((nValue - m_nMinimum) / (m_nMaximum - m_nMinimum) * 100).ToString & " %"
                    Else
                        S = ""
                        ' A separating space is added only when the caption does not already end
                        ' in one. Example: "Load" and 50 give "Load 50 %".
                        If Not m_sText.EndsWith(" ") Then S = " "
                        nString = m_sText & S & CInt((nValue - m_nMinimum) / (m_nMaximum - m_nMinimum) * 100).ToString & " %"
                    End If
                    Exit Select
            End Select

            ' With no text to draw, the method returns before the text brush is created.
            If nString = "" Then Exit Sub

        Dim y As Integer
            Dim x As Integer

            Dim oSB As SolidBrush = New SolidBrush(m_oTextColor)

            ' The text is centered vertically. Example: Height 23 and a measured text height of 15
            ' give y = 4.
            y = CInt((Me.Height - gr.MeasureString(nString, Me.Font).Height) / 2)
        Select Case m_nTextAlign
            Case enuTextAlign.Left
                x = nBSize
                Exit Select
            Case enuTextAlign.Right
                ' Right alignment sets the text flush with the control's outer edge, over the
                ' border, while Left starts it just inside the border.
                x = CInt(Me.Width - gr.MeasureString(nString, Me.Font).Width)
                Exit Select
            Case enuTextAlign.Center
                x = CInt((Me.Width - gr.MeasureString(nString, Me.Font).Width) / 2)
                Exit Select
        End Select

        gr.DrawString(nString, Me.Font, oSB, x, y)
        oSB.Dispose()

    End Sub

#Region "Überladungen"
    'Überladung von Paint um die Eventargs zu übergeben
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Paint handlers run first inside MyBase.OnPaint, so the bar and text are drawn over
        ' anything they drew.
        Progress(e.Graphics)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' The bar width depends on Width, so every resize forces an immediate repaint.
        Me.Invalidate()
        Me.Update()
        MyBase.OnResize(e)
    End Sub
#End Region

End Class
