' Declares the fields of a Windows Forms user control: its child controls (buttons, Janus command
' bar commands, a C1FlexGrid, tabs, text boxes, labels, check boxes) and the lists and lookup
' dictionaries of maintenance records it holds in memory. It also declares one event that outside
' code can subscribe to.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.bnMOBBrowser
Imports Janus.Windows.UI
Imports Janus.Windows.UI.CommandBars
Imports Janus.Windows.CalendarCombo
Imports Janus.Windows.EditControls
Imports ALVEDOR.MOB.bnMOBWartungOnline.ctrlWartungV2Offline
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The designer container for components that have no visual surface; keeping them in one
    ''' container lets them be disposed together with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle the button's events through Handles clauses;
    ''' reassigning the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents but_AnlagenZugangHaupteingang As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AnlagenParkmöglichkeiten As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AnlagenAnsprechpartnerOrganisation As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AnlagenAnsprechpartnerEmailadresse As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AnlagenAnsprechpartnerRufnummer As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AnlagenAnsprechpartnerPosition As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AnlagenAnsprechpartner As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Anlagedaten_Rueckgaengig As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Anlagedaten_Rueckgaengig1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents TabPage_Intervalle As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents Grid_Intervalle As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl_Intervalle As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents tb_IntervallInfoFuerMonteur As TextBox
    Friend WithEvents tb_IntervallDetailbeschreibung As TextBox
    Friend WithEvents lbl_AntrittsPriorität As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents but_EditEinsatzinfosArtikel As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_EinsatzinfosArtikel As TextBox
    Friend WithEvents lbl_EinsatzinfosArtikel As Label
    Friend WithEvents gb_Einsatzinfos As GroupBox
    Friend WithEvents lbl_IntervalleVerknüpft As Label
    Friend WithEvents cb_IntervallZuordnung As CheckBox
    Friend WithEvents cb_GerätedatenZuordnung As CheckBox
    Friend WithEvents lbl_GerätedatenEbeneAuftrag As Label

#Region "Deklarationen"
    ''' <summary>
    ''' Friend makes these two visible to any code in the same assembly, whereas the Dim fields
    ''' below are private to this class.
    ''' </summary>
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector

    ''' <summary>
    ''' At class level, Dim declares a private field, so none of this state can be reached from
    ''' outside the control.
    ''' </summary>
    Dim myWartungsanlage As cls_W2Anlage

    Dim myMontageauftrag As cls_Auftrag
    Dim myWartungsauftrag As cls_Regieauftrag
    Dim myWartungsintervallGeraete As List(Of cls_W2IntervalleGeraete)
    Dim myWartungsintervallGeraeteInts As List(Of Integer)
    Dim myWartungAufträge As List(Of cls_Regieauftrag)
    ''' <summary>
    ''' Each string key maps to its own list of orders, so one key can hold several orders.
    ''' </summary>
    Dim myMAList As Dictionary(Of String, List(Of cls_Auftrag))
    Dim oHistAufträge As List(Of cls_Auftrag)

    'Messdaten
    Dim myWartungMessdatenArten As List(Of cls_W2MessdatenArten)
    Dim myWartungMessdaten As List(Of cls_W2Messdaten)
    Dim oArtMessung As cls_W2MessdatenArten

    'Gerätedaten
    Dim myWartungGeräteEbenen As List(Of cls_W2GeraeteEbene)
    ''' <summary>
    ''' Integer keys map to display strings, a lookup held next to the list of the same kind of
    ''' record.
    ''' </summary>
    Dim myWartungGeräteEbenenDic As Dictionary(Of Integer, String)
    Dim myWartungGeräteGruppen As List(Of cls_W2GeraeteGruppe)
    Dim myWartungGeräteGruppenDic As Dictionary(Of Integer, String)
    Dim myWartungGeräte As List(Of cls_W2Geraet)

    Dim myWartungVerträge As List(Of cls_W2Vertrag)
    Dim myWartungAdresszuordnungen As List(Of cls_W2Adresszuordnungen)
    Dim myWartungLogbuch As List(Of cls_W2Logbuch)
    Dim myWartungLogbuchArten As List(Of cls_W2LogbuchArt)
    Dim myWartungLogbuchArtenDic As Dictionary(Of Integer, String)
    Dim myWartungIntervalle As List(Of cls_W2Intervall)

    Dim myCtrlAdressframe As ctrlAdressFrameOfflineMiddlesize

    ''' <summary>
    ''' Marked Private explicitly, which has the same access as the Dim fields.
    ''' </summary>
    Private oWW2Settings As DtoEinstellungen 'Einstellungen

    Private myBrowser As clsBrowser

#End Region

    ''' <summary>
    ''' The event uses the delegate type nested in this class; handlers are called only when this
    ''' class raises the event with RaiseEvent.
    ''' </summary>
    Public Event Anlagedaten_TauschAnlagenverknuepfung As ctrlWartungV2Offline.Anlagedaten_TauschAnlagenverknuepfungEventHandler

End Class
