Option Explicit On
Option Strict On
Imports ALVEDOR.MOB.melriTix.clsDienstausloeser
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.WebServ_Tfz
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.bnMOBArtAuswahl


''' <summary>
''' Hauptkonpmponente Wartung und Adresse (Addon)
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabPage_Zusatzinfos As Janus.Windows.UI.Tab.UITabPage
    ''' <summary>
    ''' The ten extra fields tb_BF1 to tb_BF10 are declared out of numeric order, so code that walks
    ''' them has to go by name and not by declaration order.
    ''' </summary>
    Friend WithEvents tb_BF5 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF4 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF1 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF10 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF9 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF8 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF7 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BF6 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The QR code shows the installation number. C1QRCode redraws whenever its text is set.
    ''' </summary>
    Friend WithEvents QRCode_Anlagennummer As C1.Win.C1BarCode.C1QRCode
    Friend WithEvents lbl_BFErklärung As System.Windows.Forms.Label
    ''' <summary>
    ''' Each link label lbl_BFn belongs by number to the text box tb_BFn.
    ''' </summary>
    Friend WithEvents lbl_BF1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF10 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF9 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF8 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF7 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_BF2 As System.Windows.Forms.LinkLabel
    Friend WithEvents llbl_AnlagenbemerkungLinks As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The grids for existing device and measurement data are separate C1FlexGrid instances, so row
    ''' commands on one grid leave the other unchanged.
    ''' </summary>
    Friend WithEvents Grid_Gerätedaten_Bestehende As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_Messdaten_Bestehende As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' Globale Settings
    ''' </summary>
    ''' <remarks></remarks>
    Friend objSettings As ALVEDOR.MOB.melriTix.clsSettings

    ''' <summary>
    ''' Verbindung zum dem Service Point
    ''' </summary>
    ''' <remarks></remarks>
    Friend objConnector As ALVEDOR.MOB.melriTix.clsConnector

    ''' <summary>
    ''' Aktuell gewählte Wartungsanlage mit allen Betaterdaten ect.
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungsanlage As bnMOBBasis.cls_Wartungsanlage

    ''' <summary>
    ''' Enth"lt alle WartungAufträge einer WartungsAnlage
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungAufträge As List(Of bnMOBBasis.cls_WartungAuftrag)


    ''' <summary>
    ''' Enthält alle Messdaten-Ebene einer Wartungsanlage
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungMessdatenEbenen As List(Of bnMOBBasis.cls_WartungMessdatenEbene)

    ''' <summary>
    ''' Enhtält alle Messdaten einer Wartungsanlage
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungMessdaten As List(Of bnMOBBasis.cls_WartungMessdaten)

    ''' <summary>
    ''' Enhtält alle Gerätdaten-Ebene einer Wartungsanlage
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungGeräteEbenen As List(Of bnMOBBasis.cls_WartungGeräteEbene)

    ''' <summary>
    ''' Enhtält alle Gerätedaten einer Wartungsanlage
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungGeräte As List(Of bnMOBBasis.cls_WartungGerät)

    ''' <summary>
    ''' Enhtält alle Verträge einer Wartungsanlage
    ''' </summary>
    ''' <remarks></remarks>
    Private myWartungVerträge As List(Of bnMOBBasis.cls_WartungVertrag)

    ''' <summary>
    ''' enthält den AdressenFrame
    ''' </summary>
    ''' <remarks></remarks>
    Private myCtrlAdressframe As ctrlAdressFrameOfflineMiddlesize

#Region "Events"

    ''' <summary>
    ''' Events, welche von anderen (aufrufenen) Komponenten gefeuert werden
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Anlagedaten_TauschAnlagenverknuepfung As Anlagedaten_TauschAnlagenverknuepfungEventHandler

#End Region

End Class
