Imports System.ComponentModel
Imports Janus.Windows.EditControls

''' <summary>
''' Standard-Schaltfläche der MOB-Formulare: ein Janus UIButton mit Farben je Zustand
''' (StateStyles) und senkrechter Ausrichtung des Textes (TextVerticalAlignment).
''' </summary>
Public Class bnMOBButton
    Inherits UIButton

    Private m_nTextVerticalAlignment As TextAlignment = TextAlignment.Default

    Public Sub New()
        StateStyles = New bnMOBButtonStateStyles(Me)
    End Sub

    <Category("ALVEDOR"), Description("Farben der Schaltfläche im normalen und im ausgewählten (fokussierten) Zustand."),
     DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property StateStyles As bnMOBButtonStateStyles

    <Category("ALVEDOR"), Description("Senkrechte Ausrichtung des Textes: Near oben, Far unten, sonst mittig.")>
    Public Property TextVerticalAlignment As TextAlignment
        Get
            Return m_nTextVerticalAlignment
        End Get
        Set(value As TextAlignment)
            m_nTextVerticalAlignment = value
            ApplyTextVerticalAlignment()
        End Set
    End Property

    ''' <summary>
    ''' Behält die waagerechte Lage von TextAlign und setzt die Zeile: ContentAlignment ist
    ''' 2 ^ (Spalte + 4 * Zeile), z. B. MiddleRight = 2 ^ (2 + 4) = 64, BottomRight = 2 ^ (2 + 8) = 1024.
    ''' </summary>
    Private Sub ApplyTextVerticalAlignment()
        Dim nSpalte As Integer = CInt(Math.Log(CInt(Me.TextAlign), 2)) Mod 4
        Dim nZeile As Integer = 1
        If m_nTextVerticalAlignment = TextAlignment.Near Then nZeile = 0
        If m_nTextVerticalAlignment = TextAlignment.Far Then nZeile = 2
        Me.TextAlign = CType(CInt(2 ^ (nSpalte + 4 * nZeile)), ContentAlignment)
    End Sub

    ''' <summary>
    ''' Setzt die Farbe des aktuellen Zustands: die von SelectedFormatStyle, solange die Schaltfläche
    ''' den Fokus hat und dort eine Farbe gesetzt ist, sonst die von FormatStyle (leer = Standard).
    ''' Ohne bAuchNormal bleibt eine direkt gesetzte Farbe stehen, wenn kein Auswahl-Stil gilt.
    ''' </summary>
    Friend Sub ApplyBackColor(bAuchNormal As Boolean)
        If Me.Focused AndAlso Not StateStyles.SelectedFormatStyle.BackColor.IsEmpty Then
            Me.BackColor = StateStyles.SelectedFormatStyle.BackColor
        ElseIf bAuchNormal OrElse Not StateStyles.SelectedFormatStyle.BackColor.IsEmpty Then
            Me.BackColor = StateStyles.FormatStyle.BackColor
        End If
    End Sub

    Friend Sub ApplyForeColor(bAuchNormal As Boolean)
        If Me.Focused AndAlso Not StateStyles.SelectedFormatStyle.ForeColor.IsEmpty Then
            Me.ForeColor = StateStyles.SelectedFormatStyle.ForeColor
        ElseIf bAuchNormal OrElse Not StateStyles.SelectedFormatStyle.ForeColor.IsEmpty Then
            Me.ForeColor = StateStyles.FormatStyle.ForeColor
        End If
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' UIButton setzt TextAlign bei jeder Bildausrichtung neu; hier gilt wieder die eigene Zeile.
        ApplyTextVerticalAlignment()
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ApplyBackColor(False)
        ApplyForeColor(False)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        ApplyBackColor(False)
        ApplyForeColor(False)
    End Sub
End Class

''' <summary>Farben je Zustand einer bnMOBButton.</summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class bnMOBButtonStateStyles
    Public ReadOnly Property FormatStyle As bnMOBButtonFormatStyle
    Public ReadOnly Property SelectedFormatStyle As bnMOBButtonFormatStyle

    Friend Sub New(oButton As bnMOBButton)
        FormatStyle = New bnMOBButtonFormatStyle(oButton, True)
        SelectedFormatStyle = New bnMOBButtonFormatStyle(oButton, False)
    End Sub
End Class

''' <summary>Hinter- und Vordergrundfarbe eines Zustands; Nothing (leer) heißt Standardfarbe.</summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class bnMOBButtonFormatStyle
    Private ReadOnly m_oButton As bnMOBButton
    Private ReadOnly m_bNormal As Boolean
    Private m_oBackColor As Color = Color.Empty
    Private m_oForeColor As Color = Color.Empty

    Friend Sub New(oButton As bnMOBButton, bNormal As Boolean)
        m_oButton = oButton
        m_bNormal = bNormal
    End Sub

    Public Property BackColor As Color
        Get
            Return m_oBackColor
        End Get
        Set(value As Color)
            m_oBackColor = value
            m_oButton.ApplyBackColor(m_bNormal OrElse m_oButton.Focused)
        End Set
    End Property

    Public Property ForeColor As Color
        Get
            Return m_oForeColor
        End Get
        Set(value As Color)
            m_oForeColor = value
            m_oButton.ApplyForeColor(m_bNormal OrElse m_oButton.Focused)
        End Set
    End Property
End Class
