Partial Class frmZeitmeldung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Friend WithEvents UiTabPage3 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents dt_DruckTag As System.Windows.Forms.DateTimePicker
    Friend WithEvents but_Drucken As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Druck_LetzterVersand As System.Windows.Forms.TextBox
    Friend WithEvents tb_Druck_LetztePrüfung As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents but_Erf_DatumZurück As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Erf_DatumWeiter As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Druck_DatumWeiter As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Druck_DatumZurück As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents UiTabPage4 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents but_Erf_DatumWeiterBelege As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Erf_DatumZurückBelege As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents dt_ErfassungTagBelege As System.Windows.Forms.DateTimePicker
    Friend WithEvents tb_Erf_LetzterVersandBelege As System.Windows.Forms.TextBox
    Friend WithEvents tb_Erf_LetztePrüfungBelege As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Grid_ArbeitszeitBelege As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Azt_NeuBelege As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Neu_AZt_ManuellBelege As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_Neu_AZtBelege As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Neu_AZt_ManuellBelege1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Azt_BearbeitenBelege As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AZt_AktionenBelege As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Bea_AZt_LöschenBelege As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_KopierenBelege As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_Bearb_AZtBelege As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Bea_AZt_LöschenBelege1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_KopierenBelege1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents lbl_Drucken As System.Windows.Forms.Label
    Friend WithEvents UiTabPage5 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents gb_Sonst_Urlaub As System.Windows.Forms.GroupBox
    Friend WithEvents tb_Sonst_LetztePruefung As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents but_Sonstiges_Aktualisieren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents gb_Sonst_Gleitzeit As System.Windows.Forms.GroupBox
    Friend WithEvents tb_Sonst_Urlaub As System.Windows.Forms.TextBox
    Friend WithEvents tb_Sonst_Gleitzeit As System.Windows.Forms.TextBox
    Friend WithEvents Grid_Sonst_Details As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Sonstiges_DetailsUrlaub As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Sonstiges_DetailsGleitzeit As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_DruckenWoche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_DruckWoche As System.Windows.Forms.Label
    Friend WithEvents but_DruckenMonat As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_DruckMonat As System.Windows.Forms.Label
    Friend WithEvents Grid_ArbeitszeitDruck As C1.Win.C1FlexGrid.C1FlexGrid

End Class
