' Declares the controls and state fields of a form class derived from bnMOBForm; the form holds no
' logic of its own, so every field starts at its language default until something assigns it.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmZeitmeldung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a Handles clause in any part of this partial class bind to these buttons'
    ''' events without calling AddHandler.
    ''' </summary>
    Friend WithEvents but_DruckVorschauMonat As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_DruckVorschauWoche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_DruckVorschauTag As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_DruckVorschauSummeAzt As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents but_Erfassungshilfe As bnMOBButtons.bnMOBButton
    Friend WithEvents gb_ArbeitszeitErfassungshilfe As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Both TimePicker fields are WithEvents, so their events can also be handled through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents time_BIS As _40_Zeitmeldungen.Erfassungshilfe.TimePicker
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents time_VON As _40_Zeitmeldungen.Erfassungshilfe.TimePicker

#Region "Variables"

    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector

    ''' <summary>
    ''' These Boolean flags start as False.
    ''' </summary>
    Private GridComplete As Boolean

    Private IsDirty As Boolean
    Private bTabZeitenTimepickerExtAkt As Boolean
    Private Param1 As String

    Private _Aufruf As eAufrufart
    Private _AufrufParamArt As String
    Private _AufrufParamNr As String

#End Region

#Region "Properties"

    ''' <summary>
    ''' Dim at class level declares a Private field; this Integer starts at 0 and the Strings below
    ''' start as Nothing.
    ''' </summary>
    Dim _iPersonalNr As Integer


    Dim _iVorgangsArt As Integer
    Dim _sVorgangsNr As String
    Dim _sWAnlagenNr As String

    Dim bWv2Aktiv As Boolean


    Friend WithEvents objProjektAuswahl As bnMOBProjektOnline.clsProjektOnline
#End Region

    ''' <summary>
    ''' These lists are Nothing until they are assigned, so they must be created before any Add or
    ''' enumeration.
    ''' </summary>
    Private _Lohnarten As List(Of cls_Lohnart)
    Private _LohnartenBetrag As List(Of String)
    Private _LohnartVerarbMerkerNichtInSumme As List(Of String)

#Region "Methods"

    ''' <summary>
    ''' Starts at 0, which is the first index of a zero-based list.
    ''' </summary>
    Private DruckAktIndex As Integer
    Private DruckAZtenErfassung As List(Of cls_ZeitErfassung)
    Private DruckAZtenCache As List(Of cls_ZeitCache)
    Private DruckAZtenAufträge As List(Of cls_Arbeitszeit)
    Private DruckAZtenListe As List(Of DruckZeitZeile)

    Private LAAuswahlTemp As List(Of Integer)

    Private LAAuswahlTempBelege As List(Of Integer)

    Private _formularManager As FormularManager

#End Region

End Class
