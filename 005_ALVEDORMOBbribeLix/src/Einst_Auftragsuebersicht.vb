''' <summary>
''' Copies stored order-overview settings into this form's checkboxes, radio buttons, numeric field
''' and map-service list. The constructor builds the controls, then fills them, and
''' AktualisiereAnzeige can be called again to refresh them.
''' </summary>
Public Class Einst_Auftragsuebersicht
    Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Must run after InitializeComponent, because the controls do not exist before it.
        AktualisiereAnzeige(myObjSettings)
    End Sub


    Sub AktualisiereAnzeige(ByRef myObjSettings As bnMOBBasis.clsSettings)
        ' Einstellungen Auftragsübersicht
        If myObjSettings.AUEFilterMerken Then
            cb_AUEFilterMerken.Checked = True
        Else
            cb_AUEFilterMerken.Checked = False
        End If

        ' Only 0 and 1 are handled; any other value leaves both radio buttons unchanged.
        If myObjSettings.AUESortierung = 0 Then
            rb_AUESortierungAnlage.Checked = True
        ElseIf myObjSettings.AUESortierung = 1 Then
            rb_AUESortierungTermin.Checked = True
        End If

        ' A stored value outside the control's Minimum/Maximum makes NumericUpDown throw an
        ' ArgumentOutOfRangeException.
        num_AUEAnzeigefilter.Value = myObjSettings.AUEAnzeigeFilterAb

        If myObjSettings.AUEAnzeigeWAnlageKopfdaten Then
            cb_AUEWAnlageKopfdatenAnzeigen.Checked = True
        Else
            cb_AUEWAnlageKopfdatenAnzeigen.Checked = False
        End If


        'Einstellung Kartendienst für Online (und bald auch Offline)
        If myObjSettings.AllgAdressNavigation = 0 Then
            ' The stored value is used as the list position, so 0 or 1 selects that entry; other
            ' values keep the current selection.
            cb_AUEKartendienst.SelectedIndex = 0
        ElseIf myObjSettings.AllgAdressNavigation = 1 Then
            cb_AUEKartendienst.SelectedIndex = 1
        End If
    End Sub
End Class
