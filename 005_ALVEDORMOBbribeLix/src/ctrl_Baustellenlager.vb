' Declares the controls and the working state of a user control built from five tab pages, five
' C1FlexGrid grids, filter check boxes, labels, calendar pickers and buttons. The private fields
' hold a project object, lists of bookings, documents and cumulated entries, a set of positions
' with the subset on display, and string-keyed lookup tables. Nothing here assigns them, so every
' field starts as Nothing until other code fills it.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class cleanup still runs even when disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call with disposing True,
            ' because on a finalizer pass the managed objects may already be gone. The container
            ' is Nothing when no non-visual components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls through Handles clauses, and assigning a
    ''' new instance to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents Tab_Bstlager As System.Windows.Forms.TabControl
    Friend WithEvents tabpage_material As System.Windows.Forms.TabPage
    Friend WithEvents tabpage_nachBeleg As System.Windows.Forms.TabPage
    Friend WithEvents tabpage_kumuliert As System.Windows.Forms.TabPage
    Friend WithEvents Grid_Materialverzeichnis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_Belegfilter As System.Windows.Forms.CheckBox
    Friend WithEvents Grid_Belege As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Beleginhalt As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_KumuliertesMaterial As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_InfozeileKumulierung As Label
    Friend WithEvents lbl_InfozeileMaterial As Label
    Friend WithEvents lbl_InfozeileBelege As Label
    Friend WithEvents lbl_InfozeileKumulierungReferenz As Label
    Friend WithEvents cb_Materialfilter As CheckBox
    Friend WithEvents but_Materialbuchungen As bnMOBButtons.bnMOBButton
    Friend WithEvents tabpage_unverbaut As System.Windows.Forms.TabPage
    Friend WithEvents Grid_Unverbaut As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cal_UnverbautInventurDatum As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lbl_Header1 As Label
    Friend WithEvents but_UnverbautDelete As bnMOBButtons.bnMOBButton
    Friend WithEvents but_UnverbautNeu As bnMOBButtons.bnMOBButton
    Friend WithEvents but_InUnverbautUebernehmen As bnMOBButtons.bnMOBButton
    Friend WithEvents tabpage_leistungsverzeichnis As TabPage
    Friend WithEvents cb_Titel As ComboBox
    Friend WithEvents lbl_Titelüberschrift As Label
    Friend WithEvents Grid_Positionen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_FilterUPosAusblenden As CheckBox
    Friend WithEvents cb_FilterOhneEA As CheckBox
    Friend WithEvents cb_FilterLangtext As CheckBox
    Friend WithEvents cb_FilterTextpos As CheckBox
    Friend WithEvents but_PositionInfo As bnMOBButtons.bnMOBButton
    Friend WithEvents but_PositionAufmessen As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Listeninfo As Label
    Friend WithEvents cb_FilterLetzteBuchungAm As CheckBox
    Friend WithEvents cal_FilterBuchungenNach As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lbl_RechtFehlt As Label
    Friend WithEvents cb_PosZuordnungFehltFilter As CheckBox
    Friend WithEvents llbl_BstLagerPosZuordnungsAssistent As LinkLabel
    Friend WithEvents but_BSLArtikelAnfordern As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Beleg As bnMOBButtons.bnMOBButton
    Friend WithEvents but_BSLArtikelAnfordern2 As bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Anzeigefilter As TextBox

#Region "Declarations"
    ''' <summary>
    ''' Class-level Dim fields are Private and start as Nothing, so the lists and dictionaries below
    ''' must be created before use or calls on them raise NullReferenceException.
    ''' </summary>
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    Dim meBase As bnMOBForm.bnMOBForm
    Dim oProjekt As cls_Projekt
    Dim oBstLagerBuchungenUndBelege As List(Of cls_ProjektBstLagerBuchungUndBeleg)
    Dim oBstLagerBelege As List(Of cls_ProjektBstLagerBeleg)
    Dim oBstLagerKumulierteBuchungen As List(Of cls_ProjektBstLagerKumulierung)

    Dim oUnverbautesMaterial As cls_ProjektBstLagerUnverbautesMaterial

    Dim oPositionen As cls_Positionen
    Dim oPositionenInAnzeige As List(Of cls_Position)

    ''' <summary>
    ''' Maps each string key to all booking-and-document entries for it. Calling Add with a key
    ''' already present throws, so repeated keys have to be appended to the existing list.
    ''' </summary>
    Dim oLVPosMitBstLagerBuchung As Dictionary(Of String, List(Of cls_ProjektBstLagerBuchungUndBeleg))
    ''' <summary>
    ''' SortedDictionary orders entries with the default string comparer, so enumeration returns
    ''' keys in ascending order, for example "A10" before "B2".
    ''' </summary>
    Dim oMaterialInUnverbaut As SortedDictionary(Of String, cls_ProjektBstLagerUnverbautesMaterialItem)

    Dim lAufmasseBearbeitung As List(Of Integer)
    Dim lAufmasseUebertragen As List(Of Integer)
    Dim lAufmasseGebucht As List(Of Integer)
    ''' <summary>
    ''' Decimal sums avoid binary rounding: adding 0.1 ten times gives exactly 1.0.
    ''' </summary>
    Dim lAufmassPosSummen As Dictionary(Of String, Decimal)

    Private sFilterMaterialReferenzen As List(Of String)

#End Region

#Region "Events"
#End Region

End Class
