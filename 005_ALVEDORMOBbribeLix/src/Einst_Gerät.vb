' Shows device settings from a clsSettings object in a form and keeps its controls consistent
' while the user edits them. The constructor builds the controls and calls AktualisiereAnzeige,
' which copies each stored value into a radio button, checkbox, combo box, numeric field or label.
' The shared IsInitialized flag is lowered whenever code changes controls itself, so the checkbox
' handlers act only on user clicks. Those handlers let at most one of the four signature
' checkboxes be checked, and the rb_Standard handler disables and clears all four once standard
' mode is left.
Imports ALVEDOR.MOB.melriTix

Public Class Einst_Gerät

    ''' <summary>
    ''' While False, the four signature checkbox handlers return at once, so checks set by code do
    ''' not clear other boxes.
    ''' </summary>
    Private IsInitialized As Boolean = False

    ''' <summary>
    ''' The flag is raised only after the settings are loaded, so only later user clicks run the
    ''' exclusivity logic.
    ''' </summary>
    Sub New(ByRef myObjSettings As clsSettings)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AktualisiereAnzeige(myObjSettings)

        IsInitialized = True
    End Sub

    ''' <summary>
    ''' Can be called again to reload the display. The flag stays lowered through the assignments,
    ''' so stored values are shown as they are. For example, with UseSignotecSignPad and
    ''' UseSignTouchpad both True in standard mode, both boxes end up checked.
    ''' </summary>
    Sub AktualisiereAnzeige(ByRef myObjSettings As clsSettings)
        IsInitialized = False

        ' Start -----------------------------------------------------
        ' Gerätetyp setzen
        If myObjSettings.GeraetIsMotionF5 = True Then
            ' In this mode all four signature options are disabled and unchecked, whatever the
            ' stored Use flags say.
            rb_MotionC5F5.Checked = True

            cb_SignotecSignPad.Enabled = False
            cb_SignotecSignPad.Checked = False
            cb_SignotecNeuSigma.Enabled = False
            cb_SignotecNeuSigma.Checked = False
            cb_SignPriraVo.Enabled = False
            cb_SignPriraVo.Checked = False
            cb_SignTouchpad.Enabled = False
            cb_SignTouchpad.Checked = False
        Else
            ' Only in standard mode are the boxes enabled and filled from the four stored Use
            ' flags.
            rb_Standard.Checked = True

            cb_SignotecSignPad.Enabled = True
            cb_SignotecNeuSigma.Enabled = True
            cb_SignPriraVo.Enabled = True
            cb_SignTouchpad.Enabled = True

            cb_SignotecSignPad.Checked = myObjSettings.UseSignotecSignPad
            cb_SignotecNeuSigma.Checked = myObjSettings.UseSignotecSignPadNeuSigma
            cb_SignPriraVo.Checked = myObjSettings.UseSignPriraVoPad
            cb_SignTouchpad.Checked = myObjSettings.UseSignTouchpad
        End If

        ' GeraeteBildaufnahmeArt setzen
        Try
            ' SelectedIndex throws for an index outside -1 to Count-1. The catch then selects the
            ' first entry, so a stored 7 in a three-entry list shows entry 0.
            cb_GeraetBildaufnahme.SelectedIndex = myObjSettings.GeraetBildAufnahmeArt
        Catch
            cb_GeraetBildaufnahme.SelectedIndex = 0
        End Try

        ' Parameter Kamera dem Object zuweisen
        num_CameraWidth.Value = myObjSettings.CameraWidth
        ' These assignments have no fallback. A stored value outside the control's Minimum to
        ' Maximum raises ArgumentOutOfRangeException out of this method.
        num_CameraZoom.Value = myObjSettings.CameraZoom

        ' Geräte-ID und Kamera anzeigen
        lbl_DeviceID.Text = myObjSettings.DeviceID
        ' Only 0 and 1 are shown as they are. Any other value, such as 2 or -1, selects entry 0.
        If myObjSettings.CameraEnum = 0 Then
            cb_KameraEnum.SelectedIndex = 0
        ElseIf myObjSettings.CameraEnum = 1 Then
            cb_KameraEnum.SelectedIndex = 1
        Else
            cb_KameraEnum.SelectedIndex = 0
        End If

        ' End -----------------------------------------------------

        IsInitialized = True
    End Sub


    ''' <summary>
    ''' Runs both when rb_Standard gains and when it loses its check. Gaining only re-enables the
    ''' boxes and keeps their checks. Losing it disables and clears all four, with the flag lowered
    ''' around the clears.
    ''' </summary>
    Private Sub rb_Standard_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Standard.CheckedChanged
        If rb_Standard.Checked = True Then
            cb_SignotecSignPad.Enabled = True
            cb_SignotecNeuSigma.Enabled = True
            cb_SignPriraVo.Enabled = True
            cb_SignTouchpad.Enabled = True
        Else
            IsInitialized = False

            cb_SignotecSignPad.Enabled = False
            cb_SignotecSignPad.Checked = False
            cb_SignotecNeuSigma.Enabled = False
            cb_SignotecNeuSigma.Checked = False
            cb_SignPriraVo.Enabled = False
            cb_SignPriraVo.Checked = False
            cb_SignTouchpad.Enabled = False
            cb_SignTouchpad.Checked = False

            IsInitialized = True
        End If
    End Sub

    ''' <summary>
    ''' The signature boxes are kept mutually exclusive. Checking this one clears every other
    ''' checked box, with the flag lowered around each clear so that box's handler does nothing.
    ''' Unchecking changes nothing else, so having no box checked is allowed.
    ''' </summary>
    Private Sub cb_SignotecSignPad_CheckedChanged(sender As Object, e As EventArgs) Handles cb_SignotecSignPad.CheckedChanged
        If IsInitialized = True Then
            If cb_SignotecSignPad.Checked = True Then
                If cb_SignotecNeuSigma.Checked = True Then
                    IsInitialized = False
                    cb_SignotecNeuSigma.Checked = False
                    IsInitialized = True
                End If
                If cb_SignPriraVo.Checked = True Then
                    IsInitialized = False
                    cb_SignPriraVo.Checked = False
                    IsInitialized = True
                End If
                If cb_SignTouchpad.Checked = True Then
                    IsInitialized = False
                    cb_SignTouchpad.Checked = False
                    IsInitialized = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity as the Signotec pad handler: checking this box clears the other three.
    ''' </summary>
    Private Sub cb_SignotecNeuSigma_CheckedChanged(sender As Object, e As EventArgs) Handles cb_SignotecNeuSigma.CheckedChanged
        If IsInitialized = True Then
            If cb_SignotecNeuSigma.Checked = True Then
                If cb_SignotecSignPad.Checked = True Then
                    IsInitialized = False
                    cb_SignotecSignPad.Checked = False
                    IsInitialized = True
                End If
                If cb_SignPriraVo.Checked = True Then
                    IsInitialized = False
                    cb_SignPriraVo.Checked = False
                    IsInitialized = True
                End If
                If cb_SignTouchpad.Checked = True Then
                    IsInitialized = False
                    cb_SignTouchpad.Checked = False
                    IsInitialized = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern: checking this box clears the two Signotec boxes and the touchpad box.
    ''' </summary>
    Private Sub cb_SignPriraVo_CheckedChanged(sender As Object, e As EventArgs) Handles cb_SignPriraVo.CheckedChanged
        If IsInitialized = True Then
            If cb_SignPriraVo.Checked = True Then
                If cb_SignotecSignPad.Checked = True Then
                    IsInitialized = False
                    cb_SignotecSignPad.Checked = False
                    IsInitialized = True
                End If
                If cb_SignotecNeuSigma.Checked = True Then
                    IsInitialized = False
                    cb_SignotecNeuSigma.Checked = False
                    IsInitialized = True
                End If
                If cb_SignTouchpad.Checked = True Then
                    IsInitialized = False
                    cb_SignTouchpad.Checked = False
                    IsInitialized = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern: checking the touchpad box clears the other three.
    ''' </summary>
    Private Sub cb_SignTouchpad_CheckedChanged(sender As Object, e As EventArgs) Handles cb_SignTouchpad.CheckedChanged
        If IsInitialized = True Then
            If cb_SignTouchpad.Checked = True Then
                If cb_SignotecSignPad.Checked = True Then
                    IsInitialized = False
                    cb_SignotecSignPad.Checked = False
                    IsInitialized = True
                End If
                If cb_SignotecNeuSigma.Checked = True Then
                    IsInitialized = False
                    cb_SignotecNeuSigma.Checked = False
                    IsInitialized = True
                End If
                If cb_SignPriraVo.Checked = True Then
                    IsInitialized = False
                    cb_SignPriraVo.Checked = False
                    IsInitialized = True
                End If
            End If
        End If
    End Sub

    Private Sub cb_GeraetBildaufnahme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_GeraetBildaufnahme.SelectedIndexChanged
        If IsInitialized = True Then

        End If
    End Sub

End Class
