Partial Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Friend WithEvents but_Abschluss_AZtBeenden As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_PanelTab As System.Windows.Forms.PictureBox
    Friend WithEvents gb_Unterschrift_Kunde As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Unterschrift_Monteur As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Mat_Titel As System.Windows.Forms.Label
    Friend WithEvents cb_Mat_Titel As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents but_Abschluss_Drucken As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents ll_DruckAuftrag As evrilix.ListLabel25.ListLabel
    Friend WithEvents Abschluss_Druck_MitFormularauswahl As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Druck_Formulardesigner As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_Abschluss_Druck As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Panel_Sonstiges As System.Windows.Forms.Panel
    Friend WithEvents but_Sonstiges_Arbeiten As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Sonstiges_Notepad As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Sonstiges_ImageGallery As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Abschluss_Zusammenfassung As System.Windows.Forms.TextBox
    Friend WithEvents AZt_Aktion_ArbBeginnen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_AZt_Aktionen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents AZt_Aktion_ArbPausieren As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents AZt_Aktion_ArbBeenden As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_AZt_Aktionen As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents AZt_Aktion_ArbBeginnen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents AZt_Aktion_ArbPausieren1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents AZt_Aktion_ArbBeenden1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_Löschen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_Bearb_AZt As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Bea_AZt_Löschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_AZt_Manuell As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_Neu_AZt As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Neu_AZt_Manuell1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_Kopieren As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_Kopieren1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Sonstiges_Anhänge As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents UiTabPage6 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents but_wartung_prev As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_wartung_next As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Panel_Wartung As System.Windows.Forms.Panel
    Friend WithEvents Bea_AZt_InPosition As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_InPosition1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_UntMont_delete As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_UntKunde_Activate As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_UntMont_Activate As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_UntKunde_delete As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_UntKunde_Unterstrich As System.Windows.Forms.Label
    Friend WithEvents lbl_UntMonteur_Unterstrich As System.Windows.Forms.Label
    Friend WithEvents Bea_Mat_Bearbeiten As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Bearbeiten1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_NullSetzen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_NullSetzen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_Text As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_Text1 As Janus.Windows.UI.CommandBars.UICommand

End Class
