' Declares the controls and private state of a project detail form, a partial class whose other
' pieces hold the layout code and the handlers. Command-bar commands, context menus, FlexGrid
' grids, buttons, filter combo boxes and summary panels are WithEvents fields, so handlers can
' attach to them with Handles clauses. The plain private fields below them hold the loaded
' project, its exchange info and the lists and sums the grids and panels display.
Imports System.ComponentModel
Imports Intel.Healthcare.PPS.Communication
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBBrowser
Imports ALVEDOR.MOB.bnMOBButtons

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProjektdetails
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Components added to this container are disposed when the container is disposed, so
    ''' non-visual items such as the tooltip can be released along with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Reassigning any WithEvents field unhooks handlers from the old object and hooks them to the
    ''' new one, so swapping an instance keeps its Handles clauses working.
    ''' </summary>
    Friend WithEvents Auftrag_Neu1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Auftrag_Bearbeiten1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Auftrag_Loeschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cb_BMAnzeigefilter As System.Windows.Forms.ComboBox
    Friend WithEvents Grid_LokalBM As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_BMBedarfsmeldung As bnMOBButtons.bnMOBButton
    Friend WithEvents but_BMDatenabgleich As bnMOBButtons.bnMOBButton
    Friend WithEvents BM_Neu As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BM_Kopieren As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BM_Bearbeiten As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BM_Loeschen As Janus.Windows.UI.CommandBars.UICommand
    ''' <summary>
    ''' Each area, whether demand reports, reports or measurements, has its own context menu; the
    ''' commands ending in 1 are separate fields from the unsuffixed ones of the same name.
    ''' </summary>
    Friend WithEvents ContMen_BM_Bedarfsmeldung As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents BM_Neu1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BM_Kopieren1 As Janus.Windows.UI.CommandBars.UICommand
    ''' <summary>
    ''' The separators are typed as commands, not as a distinct separator class.
    ''' </summary>
    Friend WithEvents Separator1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BM_Bearbeiten1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BM_Loeschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Grid_AdressenZusatz As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' This tab page is declared by itself; no other tab pages appear among the fields.
    ''' </summary>
    Friend WithEvents TabAktion_Lieferbuchung As System.Windows.Forms.TabPage
    Friend WithEvents but_Bericht As bnMOBButtons.bnMOBButton
    Friend WithEvents but_BerichtDatenabgleich As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_LokalBerichte As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Bericht_Abgleich_NurSenden As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Neu As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Kopieren As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Bearbeiten As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Loeschen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ContMen_Bericht_Abgleich As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Bericht_Abgleich_NurSenden1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ContMen_Bericht As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Bericht_Neu1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Kopieren1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Bearbeiten1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bericht_Loeschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator6 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cb_BerichteAnzeigefilter As System.Windows.Forms.ComboBox
    Friend WithEvents cb_AufmassAnzeigefilter As System.Windows.Forms.ComboBox
    Friend WithEvents but_Aufmass As bnMOBButtons.bnMOBButton
    Friend WithEvents but_AufmassDatenabgleich As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_LokalAufmasse As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Aufmass_Abgleich_NurSenden As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Neu As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Kopieren As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Bearbeiten As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Loeschen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ContMen_Aufmass_Abg As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Aufmass_Abgleich_NurSenden1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ContMen_Aufmass As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Aufmass_Neu1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Kopieren1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator7 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Bearbeiten1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator8 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Aufmass_Loeschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Measurements and deliveries each get the same panel group: a picture box, a title label, a
    ''' second header label and a value label.
    ''' </summary>
    Friend WithEvents Panel_Aufmasse As Panel
    Friend WithEvents pb_Aufmasse As PictureBox
    Friend WithEvents lbl_Aufmasse As Label
    Friend WithEvents lbl_Aufmasse_Header2 As Label
    Friend WithEvents lbl_AufmasseValue As Label
    Friend WithEvents Panel_Lieferungen As Panel
    Friend WithEvents pb_Lieferungen As PictureBox
    Friend WithEvents lbl_Lieferungen As Label
    Friend WithEvents lbl_Lieferungen_Header2 As Label
    Friend WithEvents lbl_LieferungenValue As Label
    Friend WithEvents lbl_UebersichtErklärung As Label
    Friend WithEvents but_LokalAufträgeÖffnen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_LokalBerichteÖffnen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_LokalBMÖffnen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_LokalAufmasseÖffnen As bnMOBButtons.bnMOBButton
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so control updates belong in ProgressChanged or
    ''' RunWorkerCompleted, which are raised on the creating thread's synchronization context.
    ''' </summary>
    Friend WithEvents bgw_frmUebersicht_AktAnzeige As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip_ProjektBezeichnung As ToolTip
    Friend WithEvents Panel_Datenstand As Panel
    ''' <summary>
    ''' LinkLabel raises LinkClicked, so the data-status text can act as a link.
    ''' </summary>
    Friend WithEvents lbl_Datenstand As LinkLabel

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private myProjekt As cls_Projekt
    Private myProjektAustauschinfo As cls_ProjektAustauschinfo
    Private Param1 As String 'Für Öffnen der Form
    Private oPositionenInNachträgen As cls_Positionen
    ''' <summary>
    ''' Keyed by Integer; the indexer throws KeyNotFoundException for a missing key, so lookups on
    ''' absent keys need TryGetValue or ContainsKey.
    ''' </summary>
    Private oPositionsNachtragsWerteAngebot As Dictionary(Of Integer, Decimal)
    ''' <summary>
    ''' These three lists are Nothing until assigned, so calling Add before a New raises
    ''' NullReferenceException.
    ''' </summary>
    Private lAufmasseBearbeitung As List(Of Integer)
    Private lAufmasseUebertragen As List(Of Integer)
    Private lAufmasseGebucht As List(Of Integer)
    ''' <summary>
    ''' A String key uses the default case-sensitive comparer, so keys differing only in case are
    ''' stored as separate sums.
    ''' </summary>
    Private lAufmassPosSummen As Dictionary(Of String, Decimal)
    Private oPositionsNachtragsWerteAufmass As Dictionary(Of Integer, Decimal)
    ''' <summary>
    ''' Without WithEvents, events of this address frame need AddHandler to be handled.
    ''' </summary>
    Private ctrlAdressframe As ctrlAdressFrameOfflineMiddlesize
    ''' <summary>
    ''' With WithEvents, handlers for this delivery overview can use Handles, unlike the address
    ''' frame above.
    ''' </summary>
    Private WithEvents ctrlLieferavis As ctrlProjektLieferuebersicht
    'Checkwerte Aktionen
    'Browser für Baustellenlager
    Private myBrowser As clsBrowser

    'Variable für das Speichern des aktiven Tabs

    'Variablen zur Übergabe des Lohnart-Textes
    Private _Lohnarten As List(Of cls_Lohnart)


    'Listen für die Anzeige
    Private objListAufträge As List(Of cls_Auftrag)
    Private objListTermine As List(Of cls_Termin)
    Private objListAdressen As List(Of cls_Adresse)
    ''' <summary>
    ''' Reports and measurements are held in the same element type as the orders, List of
    ''' cls_Auftrag.
    ''' </summary>
    Private objListBerichte As List(Of cls_Auftrag)

    Private objListAufmasse As List(Of cls_Auftrag)
    ''' <summary>
    ''' Unlike the list above, this holds a single cls_ProjektAufmasse object, not a list.
    ''' </summary>
    Private objListAufmasseProjekt As cls_ProjektAufmasse
End Class
