''' <summary>
''' Shows display settings from a clsSettings object in this panel's controls: font sizes and column
''' and row auto-size options for two grids, plus hide options for display and print. The
''' constructor builds the controls and then fills them, and AktualisiereAnzeige can be called again
''' to refresh them. IsInitialized is false while the controls are being filled and true afterwards.
''' </summary>
Public Class Einst_Anzeige
    Dim IsInitialized As Boolean = False
    Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AktualisiereAnzeige(myObjSettings)
        IsInitialized = True
    End Sub

    Sub AktualisiereAnzeige(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings)
        ' Cleared first, so change events the controls raise while being filled occur while the
        ' flag is false.
        IsInitialized = False
        num_GridFontSize.Value = myObjSettings.GridUebFontSize
        ' Only the stored value 1 checks the box; any other value, such as 0 or 2, unchecks it.
        If myObjSettings.GridUebAutoSizeCol = 1 Then
            cb_GridAutoSize.Checked = True
        Else
            cb_GridAutoSize.Checked = False
        End If
        If myObjSettings.GridUebAutoSizeRow = 1 Then
            cb_GridAutoSizeRows.Checked = True
        Else
            cb_GridAutoSizeRows.Checked = False
        End If
        num_GridFontSizeErf.Value = myObjSettings.GridErfFontSize
        If myObjSettings.GridErfAutoSizeCol = 1 Then
            cb_GridAutoSizeErf.Checked = True
        Else
            cb_GridAutoSizeErf.Checked = False
        End If
        If myObjSettings.GridErfAutoSizeRow = 1 Then
            cb_GridAutoSizeRowsErf.Checked = True
        Else
            cb_GridAutoSizeRowsErf.Checked = False
        End If
        If myObjSettings.AbschlussUposAusblendenAnzeige = 1 Then
            cb_AbschlussUposAusblenden.Checked = True
        Else
            cb_AbschlussUposAusblenden.Checked = False
        End If
        ' The print option is kept separately from the display option above.
        If myObjSettings.AbschlussUposAusblendenDruck = 1 Then
            cb_DruckUposAusblenden.Checked = True
        Else
            cb_DruckUposAusblenden.Checked = False
        End If
        ' Set back only after every control holds its stored value.
        IsInitialized = True
    End Sub

End Class
