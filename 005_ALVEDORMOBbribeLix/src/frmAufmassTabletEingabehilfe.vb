' Turns the buttons of a touch keypad form into key codes. Each button click raises butClicked
' with one fixed Keys value, so a subscribing form can treat a tap like a key press in its own key
' handling. The form stores no input and has no other state of its own. The only other work is
' restoring the window layout from the registry on Load and saving it again on FormClosed, under
' one shared key name.
Imports ALVEDOR.MOB.melriTix

Public Class frmAufmassTabletEingabehilfe
    ''' <summary>
    ''' The handler gets only a Keys value and no sender, so a subscriber can tell buttons apart
    ''' only by the code. Two buttons must therefore never share a code.
    ''' </summary>
    Public Delegate Sub butClickedEventHandler(KeyCode As Keys)
    ''' <summary>
    ''' If nothing has subscribed, RaiseEvent does nothing and button clicks have no effect.
    ''' </summary>
    Public Event butClicked As butClickedEventHandler

    Private Sub frmAufmassTabletEingabehilfe_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This key string must stay identical to the one in FormClosed. Otherwise the layout saved
        ' on close is never read back on the next load.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmAufmassTabletEingabehilfe", True)
    End Sub

    Private Sub frmAufmassTabletEingabehilfe_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, so the layout saved last is the one the next Load restores.
        clsRegistry.FormToRegistry(Me, "bribeLix_frmAufmassTabletEingabehilfe", True)
    End Sub

    Private Sub but_0_Click(sender As Object, e As EventArgs) Handles but_0.Click
        RaiseEvent butClicked(Keys.D0)
    End Sub

    Private Sub but_1_Click(sender As Object, e As EventArgs) Handles but_1.Click
        RaiseEvent butClicked(Keys.D1)
    End Sub

    Private Sub but_2_Click(sender As Object, e As EventArgs) Handles but_2.Click
        RaiseEvent butClicked(Keys.D2)
    End Sub

    Private Sub but_3_Click(sender As Object, e As EventArgs) Handles but_3.Click
        RaiseEvent butClicked(Keys.D3)
    End Sub

    Private Sub but_4_Click(sender As Object, e As EventArgs) Handles but_4.Click
        RaiseEvent butClicked(Keys.D4)
    End Sub

    Private Sub but_5_Click(sender As Object, e As EventArgs) Handles but_5.Click
        RaiseEvent butClicked(Keys.D5)
    End Sub

    Private Sub but_6_Click(sender As Object, e As EventArgs) Handles but_6.Click
        RaiseEvent butClicked(Keys.D6)
    End Sub

    Private Sub but_7_Click(sender As Object, e As EventArgs) Handles but_7.Click
        RaiseEvent butClicked(Keys.D7)
    End Sub

    Private Sub but_8_Click(sender As Object, e As EventArgs) Handles but_8.Click
        RaiseEvent butClicked(Keys.D8)
    End Sub

    Private Sub but_9_Click(sender As Object, e As EventArgs) Handles but_9.Click
        RaiseEvent butClicked(Keys.D9)
    End Sub

    Private Sub but_Komma_Click(sender As Object, e As EventArgs) Handles but_Komma.Click
        ' Sends the numeric keypad's Decimal code, not OemComma, so a subscriber must accept
        ' Decimal as the decimal separator.
        RaiseEvent butClicked(Keys.Decimal)
    End Sub

    Private Sub but_Enter_Click(sender As Object, e As EventArgs) Handles but_Enter.Click
        RaiseEvent butClicked(Keys.Enter)
    End Sub

    Private Sub but_Plus_Click(sender As Object, e As EventArgs) Handles but_Plus.Click
        ' The four arithmetic buttons send the numeric keypad's operator codes (Add, Subtract,
        ' Multiply, Divide), not Oemplus or OemMinus.
        RaiseEvent butClicked(Keys.Add)
    End Sub

    Private Sub but_Minus_Click(sender As Object, e As EventArgs) Handles but_Minus.Click
        RaiseEvent butClicked(Keys.Subtract)
    End Sub

    Private Sub but_Mal_Click(sender As Object, e As EventArgs) Handles but_Mal.Click
        RaiseEvent butClicked(Keys.Multiply)
    End Sub

    Private Sub but_Geteilt_Click(sender As Object, e As EventArgs) Handles but_Geteilt.Click
        RaiseEvent butClicked(Keys.Divide)
    End Sub

    Private Sub but_PosAufA_Click(sender As Object, e As EventArgs) Handles but_PosAufA.Click
        ' The four Pos buttons send PageUp, Up, Down and PageDown in that order, so these codes
        ' come both from this form and from a real keyboard.
        RaiseEvent butClicked(Keys.PageUp)
    End Sub

    Private Sub but_PosAuf1_Click(sender As Object, e As EventArgs) Handles but_PosAuf1.Click
        RaiseEvent butClicked(Keys.Up)
    End Sub

    Private Sub but_PosAb1_Click(sender As Object, e As EventArgs) Handles but_PosAb1.Click
        RaiseEvent butClicked(Keys.Down)
    End Sub

    Private Sub but_PosAbA_Click(sender As Object, e As EventArgs) Handles but_PosAbA.Click
        RaiseEvent butClicked(Keys.PageDown)
    End Sub

    Private Sub but_ZuAufA_Click(sender As Object, e As EventArgs) Handles but_ZuAufA.Click
        ' The Zu buttons reuse media key codes (MediaStop, MediaPreviousTrack, MediaNextTrack). If
        ' one of these mappings changes, the matching case in the subscriber has to change with
        ' it.
        RaiseEvent butClicked(Keys.MediaStop)
    End Sub

    Private Sub but_ZuAuf1_Click(sender As Object, e As EventArgs) Handles but_ZuAuf1.Click
        RaiseEvent butClicked(Keys.MediaPreviousTrack)
    End Sub

    Private Sub but_ZuAb1_Click(sender As Object, e As EventArgs) Handles but_ZuAb1.Click
        RaiseEvent butClicked(Keys.MediaNextTrack)
    End Sub

    Private Sub but_ErlLinksA_Click(sender As Object, e As EventArgs) Handles but_ErlLinksA.Click
        ' ErlLinksA sends Home, while ErlLinks1 and ErlRechts1 below send VolumeDown and VolumeUp.
        RaiseEvent butClicked(Keys.Home)
    End Sub

    Private Sub but_ErlLinks1_Click(sender As Object, e As EventArgs) Handles but_ErlLinks1.Click
        RaiseEvent butClicked(Keys.VolumeDown)
    End Sub

    Private Sub but_ErlRechts1_Click(sender As Object, e As EventArgs) Handles but_ErlRechts1.Click
        RaiseEvent butClicked(Keys.VolumeUp)
    End Sub

    Private Sub but_Del_Click(sender As Object, e As EventArgs) Handles but_Del.Click
        RaiseEvent butClicked(Keys.Delete)
    End Sub

    Private Sub but_KlAuf_Click(sender As Object, e As EventArgs) Handles but_KlAuf.Click
        ' The bracket buttons send the OEM bracket codes, which stand for different characters
        ' depending on the keyboard layout.
        RaiseEvent butClicked(Keys.OemOpenBrackets)
    End Sub

    Private Sub but_KlZu_Click(sender As Object, e As EventArgs) Handles but_KlZu.Click
        RaiseEvent butClicked(Keys.OemCloseBrackets)
    End Sub
End Class
