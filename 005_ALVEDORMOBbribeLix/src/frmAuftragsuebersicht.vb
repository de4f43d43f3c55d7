' Declares the controls and state of a form derived from bnMOBForm. Toolbar commands, buttons,
' boxes, labels and a tab page sit in WithEvents fields, and private fields hold settings and
' connector objects, three string constants, five object lists and a grid sort setting.
Option Explicit On
Imports ALVEDOR.MOB.bnMOBAttachments
Imports ALVEDOR.MOB.melriTix
Imports Microsoft.Win32
Imports System.ComponentModel
Imports ALVEDOR.MOB.bnMOBTextbausteine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAuftragsuebersicht
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause attach to these controls; assigning a new
    ''' instance moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents but_AktionInd2Start As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Öffnen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_AdresseArt As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tb_ExtAuftragsnr As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Filter_Archiviert and Filter_Archiviert1 are two separate command objects, as are the other
    ''' numbered pairs, so each is bound to events on its own.
    ''' </summary>
    Friend WithEvents Filter_Archiviert As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator7 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator8 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Filter_Archiviert1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents tb_Anzeigefilter As System.Windows.Forms.TextBox
    Friend WithEvents Abgleich_Arbeitsvorrat As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator9 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abgleich_Arbeitsvorrat1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Datenabgleich_Kontext As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Aktion_Zusatzpersonal As System.Windows.Forms.Label
    Friend WithEvents lbl_AktionInd1_Zusatzpersonal As System.Windows.Forms.Label
    Friend WithEvents lbl_AktionInd2_Zusatzpersonal As System.Windows.Forms.Label
    Friend WithEvents lbl_TerminFixTermin As System.Windows.Forms.Label
    Friend WithEvents tab_Einsatzinfos As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tb_InfosZumEinsatz As System.Windows.Forms.TextBox
    Friend WithEvents pb_Ampelkennzeichen As System.Windows.Forms.PictureBox
    Friend WithEvents but_AmpelkennzeichenBestätigen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_AmpelkennzeichenErklärung As System.Windows.Forms.Label
    Friend WithEvents llbl_AdrNrGesAP As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_HistoryDBs As System.Windows.Forms.Label
    Friend WithEvents cb_HistoryDBs As System.Windows.Forms.ComboBox

#Region "Members"
    ''' <summary>
    ''' Both start as Nothing until assigned, so any member access before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector

    ''' <summary>
    ''' Const strings are fixed at compile time, copied into each use and cannot change at run time.
    ''' </summary>
    Private Const RegValueApp As String = "bribeLix"
    Private Const RegValueKeyAUEFilterEinstellung As String = "AUEFilterEinstellung"
    Private Const RegValueKeyAUEFilterEinstellungEinmalig As String = "AUEFilterEinstEINMAL"


    ''' <summary>
    ''' Each list is Nothing until a List instance is assigned, so Add or Count before that throws.
    ''' </summary>
    Private objListAufträge As List(Of cls_Auftrag)
    Private objListTermine As List(Of cls_Termin)
    Private objListAdressen As List(Of cls_Adresse)
    Private objListWAnlagen As List(Of cls_Wartungsanlage)
    Private objListW2Anlagen As List(Of cls_W2Anlage)

    ''' <summary>
    ''' SortFlags is a value type, so this field never holds Nothing; before assignment it has the
    ''' enum's default value.
    ''' </summary>
    Private eSortOrder As C1.Win.C1FlexGrid.SortFlags

#End Region

End Class
