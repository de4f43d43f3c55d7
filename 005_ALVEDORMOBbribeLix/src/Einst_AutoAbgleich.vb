''' <summary>
''' Form that displays the auto-Abgleich values of a bnMOBBasis.clsSettings object in checkboxes, a
''' numeric field and radio buttons. The constructor fills the controls at once through
''' AktualisiereAnzeige, which also stores the settings object in a field. Each on/off flag counts
''' as on only when it equals 1.
''' </summary>
Public Class Einst_AutoAbgleich


#Region "Klassen-Variablen"

    ''' <summary>
    ''' Set only by AktualisiereAnzeige; the shown code reads the controls' values from the
    ''' parameter, not from this field.
    ''' </summary>
    Private _myObjSettings As bnMOBBasis.clsSettings

#End Region

#Region "Konstruktor"

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings)

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'Einstellungen anzeigen
        AktualisiereAnzeige(myObjSettings)

    End Sub

#End Region

#Region "Sub's und Functions"

    Public Sub AktualisiereAnzeige(ByRef myObjSettings As bnMOBBasis.clsSettings)

        'Formularwerte rferasen und mit der Klassenvariable verbinden
        'Ab jetzt wirkt sich das Ändern von Werten in den Formularfeldern direkt auf 
        'den Inhalt der Klassenvariabel aus!

        _myObjSettings = myObjSettings

        If myObjSettings.AutoAbgl_Aktiv = 1 Then
            cb_AutoAbglAktiv.Checked = True
            ' When a current value exists, it is added to the checkbox caption; otherwise a fixed
            ' caption is shown.
            Dim strTMP As String = bnMOBBasis.clsFunctions.getGrdFeld("AutoAbgl_Aktiv").GrdInhalt
            If strTMP <> "" Then
                cb_AutoAbglAktiv.Text = "aktiv (derzeit " & bnMOBBasis.clsFunctions.getGrdFeld("AutoAbgl_Aktiv").GrdInhalt & ")"
            Else
                cb_AutoAbglAktiv.Text = "aktiv (beim nächsten Versuch)"
            End If
        Else
            cb_AutoAbglAktiv.Checked = False
        End If

        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the cycle lies outside the
        ' control's Minimum and Maximum.
        num_AutoAbglMinuten.Value = myObjSettings.AutoAbgl_Zyklus

        If myObjSettings.AutoAbgl_MA_Status = 1 Then
            cb_AutoAbgl_MA_Status.Checked = True
        Else
            cb_AutoAbgl_MA_Status.Checked = False
        End If

        If myObjSettings.AutoAbgl_MA_NeueAuftraege = 1 Then
            cb_AutoAbgl_MA_NeueHolen.Checked = True
        Else
            cb_AutoAbgl_MA_NeueHolen.Checked = False
        End If

        If myObjSettings.AutoAbgl_MA_AbgeschlosseneZurueck = 1 Then
            cb_AutoAbgl_MA_AbglZurueck.Checked = True
        Else
            cb_AutoAbgl_MA_AbglZurueck.Checked = False
        End If

        ' Only 2 selects the connection-building option; 1 and any other value, e.g. 0, fall back
        ' to the existing-connection option.
        If myObjSettings.AutoAbgl_Verbindung = 1 Then
            rb_AutoAbglVerbindungNurBestehend.Checked = True
        ElseIf myObjSettings.AutoAbgl_Verbindung = 2 Then
            rb_AutoAbglVerbindungAufbauen.Checked = True
        Else
            rb_AutoAbglVerbindungNurBestehend.Checked = True
        End If

    End Sub

#End Region

End Class
