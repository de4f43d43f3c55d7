' Forwards the inner button's events so that code subscribed to the wrapper sees them. Clicks,
' keys and mouse input are re-raised through the wrapper's own On methods, and drop-down clicks
' through a separate ClickDropDown event. Focus arriving at the wrapper is handed to the inner
' button, and the wrapper's Text is copied into it on every change. Any font change on the inner
' button is replaced by a fixed 8-point font. The pointer entering and leaving writes and clears
' InfoText in InfoObject, and the preset kind decides which keys count as shortcuts.
Option Explicit On 

Imports System.Drawing.Drawing2D

Partial Public Class clsBnNETButton

#Region "Events, die im Code abgearbeitet werden"
    ' Bearbeitung der Events Click und ClickDropDown
    Public Shadows Event ClickDropDown(ByVal sender As Object, ByVal e As EventArgs)

    ' GotFocus
    Private Sub clsBnNETButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus durchreichen an die ALVEDOR-Schaltfläche
        ALVEDORCommandButtonNET.Focus()
    End Sub

    ' Click
    Private Sub ALVEDORCommandButtonNET_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.Click
        ' OnClick raises the wrapper's Click with the wrapper as sender, unlike ClickDropDown
        ' below.
        OnClick(e)
    End Sub

    ' ClickDropDown
    Private Sub ALVEDORCommandButtonNET_ClickDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.ClickDropDown
        ' Handlers of ClickDropDown receive the inner button as sender, not the wrapper.
        RaiseEvent ClickDropDown(sender, e)
    End Sub

    ' Standard-Events, die durchgereicht werden
    Private Sub ALVEDORCommandButtonNET_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.FontChanged
        ' Bei Font-Änderung immer die Standardschrift setzen
        ALVEDORCommandButtonNET.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Regular)
    End Sub
    Private Sub ALVEDORCommandButtonNET_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.GotFocus
        ALVEDORCommandButtonNET.ForeColorFocus = System.Drawing.SystemColors.ControlText
    End Sub
    ''' <summary>
    ''' Runs only when the inner handle is created. An image wider or taller than 16 is redrawn at
    ''' exactly 16 by 16 through a temporary ImageList, so a 32 by 24 bitmap loses its aspect ratio;
    ''' images set after this point are not shrunk.
    ''' </summary>
    Private Sub ALVEDORCommandButtonNET_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.HandleCreated
        ' Icon auf die Schaltfläche laden
        If ALVEDORCommandButtonNET.Image IsNot Nothing Then
            If ALVEDORCommandButtonNET.Image.Height > 16 Or ALVEDORCommandButtonNET.Image.Width > 16 Then
                Dim aImages As New System.Windows.Forms.ImageList
                aImages.ImageSize = New System.Drawing.Size(16, 16)
                aImages.Images.Add("1", ALVEDORCommandButtonNET.Image)
                ALVEDORCommandButtonNET.Image = aImages.Images.Item("1")
                aImages.Dispose()
                aImages = Nothing
            End If
        End If
    End Sub
    Private Sub ALVEDORCommandButtonNET_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ALVEDORCommandButtonNET.KeyDown
        OnKeyDown(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ALVEDORCommandButtonNET.KeyPress
        OnKeyPress(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ALVEDORCommandButtonNET.KeyUp
        OnKeyUp(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ALVEDORCommandButtonNET.MouseDown
        OnMouseDown(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.MouseEnter
        ALVEDORCommandButtonNET.ForeColorOver = System.Drawing.SystemColors.ControlText
        ' Infotext im Infoobjekt anzeigen
        If m_InfoObject IsNot Nothing Then m_InfoObject.Text = m_sInfoText
        OnMouseEnter(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.MouseHover
        OnMouseHover(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALVEDORCommandButtonNET.MouseLeave
        ' Infotext im Infoobjekt löschen
        If m_InfoObject IsNot Nothing Then m_InfoObject.Text = ""
        OnMouseLeave(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ALVEDORCommandButtonNET.MouseMove
        OnMouseMove(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ALVEDORCommandButtonNET.MouseUp
        OnMouseUp(e)
    End Sub
    Private Sub ALVEDORCommandButtonNET_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ALVEDORCommandButtonNET.MouseWheel
        OnMouseWheel(e)
    End Sub

    ''' <summary>
    ''' The designer's default text such as ClsBnNETButton1 becomes BnNETButton1. Replace removes
    ''' every Cls, and the assignment re-enters this handler, which then only syncs. StartsWith is
    ''' case-sensitive, so a text starting with clsBnNETButton is kept.
    ''' </summary>
    Private Sub clsBnNETButton_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' Wegen Designer-Zicken das cls wieder löschen
        If Me.Text.StartsWith("ClsBnNETButton") Then Me.Text = Me.Text.Replace("Cls", "")

        ' Text synchron halten
        ALVEDORCommandButtonNET.Text = Me.Text
    End Sub
    ''' <summary>
    ''' Hilfe treats a lower-case p with any modifiers as its shortcut, while Suchen needs an
    ''' upper-case F with exactly Control held, so Ctrl+Shift+F does not match; other presets leave
    ''' IsShortCut untouched.
    ''' </summary>
    Private Sub ALVEDORCommandButtonNET_ProcessShortCut(ByVal KeyChar As Char, ByVal Modifiers As System.Windows.Forms.Keys, ByRef IsShortCut As Boolean) Handles ALVEDORCommandButtonNET.ProcessShortCut
        Select Case Me.StandardButton
            Case clsBnNETButton.enuStandardButton.Hilfe
                If KeyChar = "p"c Then IsShortCut = True
            Case clsBnNETButton.enuStandardButton.Suchen
                If KeyChar = "F"c And Modifiers = System.Windows.Forms.Keys.Control Then IsShortCut = True
        End Select
    End Sub

#End Region


End Class
