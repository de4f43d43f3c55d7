Partial Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents split_Aussen As System.Windows.Forms.SplitContainer
    Friend WithEvents split_Innen As System.Windows.Forms.SplitContainer
    Friend WithEvents cb_Titel As System.Windows.Forms.ComboBox
    Friend WithEvents cb_FilterNachtrag As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterOhneEA As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterLangtext As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterTextpos As System.Windows.Forms.CheckBox
    Friend WithEvents Grid_Positionen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_Erlaeuterungen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gb_Erfassung As System.Windows.Forms.GroupBox
    Friend WithEvents cb_Zusatztext As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_HeaderErgebnis As System.Windows.Forms.Label
    Friend WithEvents lbl_HeaderRechenansatz As System.Windows.Forms.Label
    Friend WithEvents tb_Rechenansatz As System.Windows.Forms.TextBox
    Friend WithEvents lbl_HeaderMultiplikator As System.Windows.Forms.Label
    Friend WithEvents lbl_HeaderZusatztext As System.Windows.Forms.Label
    Friend WithEvents num_Multiplikator As System.Windows.Forms.NumericUpDown
    Friend WithEvents tb_Ergebnis As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Anzeige As System.Windows.Forms.Label
    Friend WithEvents but_ErlaeuterungKonfig As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Formel As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZusatztextKonfig As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Hinweis As System.Windows.Forms.Label
    Friend WithEvents Grid_Zeilen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Eingabehilfe As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZeileLöschen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZeileFoto As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_PositionMehrfachauswahl As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_PositionAuswahlLeeren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZeileBearbeiten As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZeileDuplizieren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_PositionsSuche As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Suche As System.Windows.Forms.Label
    Friend WithEvents lbl_Anzeigeoptionen As System.Windows.Forms.Label
    Friend WithEvents but_PositionAnzeigeOption As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_PositionsSuche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_PositionSuche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_FilterInclZInfo As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterAnzeigeOptionenMerken As System.Windows.Forms.CheckBox
    Friend WithEvents but_PositionsSucheAus As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents TabControl_ZeilenGrids As System.Windows.Forms.TabControl
    Friend WithEvents Tab_GridAlle As System.Windows.Forms.TabPage
    Friend WithEvents Tab_GridErl As System.Windows.Forms.TabPage
End Class
