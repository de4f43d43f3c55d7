' Declares fields of frmAuftragsbearbeitung, a form derived from bnMOBForm: controls and
' command-bar commands, then private references to dialogs, embedded controls, signature capture
' objects and a time-entry helper. Every field is declared WithEvents, so methods of the class can
' handle its events through Handles clauses, and assigning a new object to the field moves those
' bindings to it. The Imports let types from three ALVEDOR.MOB namespaces be used without
' qualification.
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.bnMOBImageGallery
Imports ALVEDOR.MOB.bnMOBWartungOnline

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Friend makes these controls and commands reachable from other code in the same assembly, not
    ''' only from this form.
    ''' </summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents time_BIS As ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.TimePicker
    Friend WithEvents Abschluss_Druck_AufmassTabellarisch As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Druck_AufmassTabellarisch1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents llbl_LTAnzeige As System.Windows.Forms.LinkLabel
    Friend WithEvents Abschluss_Mail As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Mail1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_Duplizieren As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_Duplizieren1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_TextSizePlus As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_TextSizeMinus As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_TextSizePlus1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_TextSizeMinus1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents lbl_AZt_Überschneidung As System.Windows.Forms.Label
    Friend WithEvents UiTabPage9 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents but_wartung2_prev As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_wartung2_next As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Panel_WartungV2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_TermintextHeader As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_Termintext As System.Windows.Forms.TextBox
    Friend WithEvents but_Aufmass_CSVImport As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Neu_Mat_Kopie As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_Kopie1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Aufmass_Raumuebersicht As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

#Region "Felder"

    'ArtikelAuswahl-Klasse
    Private WithEvents objArtAuswahl As clsArtAuswahl

    'Materialübernahme aus Bestandslager
    Private WithEvents myFrmBstLagerInPosition As frmBstLagerInPosition

    ''' <summary>
    ''' The selection dialogs are kept as WithEvents fields rather than locals, so their events stay
    ''' bound for as long as the form holds the reference.
    ''' </summary>
    Private WithEvents myFrmProjektLVPositionsauswahl As frmProjektLVPositionsauswahl

    Private WithEvents myFrmPauschalartikel As frmPauschalartikelInPosition

    Private WithEvents myFrmKopieAusAuftrag As frmAuftragsPositionsauswahl

    Private WithEvents myFrmArbZtInPosition As frmArbZtInPosition

    'Wartungsanlage
    Private WithEvents myCtrlWartung As ctrlWartungOffline

    ''' <summary>
    ''' Two maintenance control types are declared side by side, so each can have its own handlers.
    ''' </summary>
    Private WithEvents myCtrlWartungV2 As ctrlWartungV2Offline

    'Bildergalerie
    Private WithEvents myAuftragImageGallery As ctrlImageGallery

    'Unterschrift
    Private WithEvents icUnterschriftMonteur As Microsoft.Ink.InkCollector
    ''' <summary>
    ''' One collector per signer keeps the technician's and the customer's ink strokes in separate
    ''' objects.
    ''' </summary>
    Private WithEvents icUnterschriftKunde As Microsoft.Ink.InkCollector


    ''' <summary>
    ''' As with the ink collectors, each signer gets a separate SigPlusNET instance, so their
    ''' signature data stays apart.
    ''' </summary>
    Private WithEvents SigPlusNETMonteur As Topaz.SigPlusNET
    Private WithEvents SigPlusNETKunde As Topaz.SigPlusNET


    'arbeitszeiten
    Private WithEvents _erfassungshilfe As ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.Erfassungshilfe

#End Region

End Class
