Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid
Imports Microsoft.Ink
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.IO.Path

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAuftragsbearbeitung

    Inherits bnMOBForm.bnMOBForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Bea_Mat_Up As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Down As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Up1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Down1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Lagerinfos As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Lagerinfos1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Lagerabgleich As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_Mat_Lagerabgleich1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiTabPage7 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents but_bericht_prev As bnMOBButtons.bnMOBButton
    Friend WithEvents but_bericht_next As bnMOBButtons.bnMOBButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As Label
    Friend WithEvents UiTabPage8 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents but_aufmass_prev As bnMOBButtons.bnMOBButton
    Friend WithEvents but_aufmass_next As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_AbschlussZustellung As Label
    Friend WithEvents Neu_Mat_AusLV1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Druck_Materialschein As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Druck_Zusatzdokument As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Druck_Materialschein1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Abschluss_Druck_Zusatzdokument1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_Pauschal1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Erfassungshilfe As bnMOBButtons.bnMOBButton
    Friend WithEvents Label6 As Label


    Private bTabMaterialInitialisiert As Boolean
    Private bTabZeitenInitialisiert As Boolean
    Private bTabSonstigeInitialisiert As Boolean
    Private bTabAufmassInitialisiert As Boolean
    Private bTabMaterialStartAktionenGelaufen As Boolean


    Private myPosition As cls_Position
    ''' <summary>
    ''' Starts at 0 for every new form instance.
    ''' </summary>
    Private PosNrAztMax As Integer

    ''' <summary>
    ''' A plain Private field cannot appear in a Handles clause, so events of this object only reach
    ''' the form through AddHandler. The same holds for the other non-WithEvents control fields
    ''' below.
    ''' </summary>
    Private myClsWartung As bnMOBWartungOnline.clsWartungOnline


    Friend myAdrAuftrag As cls_Adresse
    Friend myAdrVorgangLiefer As cls_Adresse
    Friend myAdrVorgangBauherr As cls_Adresse
    Friend myAdrVorgangArchitekt As cls_Adresse

    Friend myDruckTermin As cls_Termin
    ''' <summary>
    ''' Both strings are Nothing, not an empty string, until assigned. Concatenating them treats
    ''' Nothing as empty, but calling a method on them throws NullReferenceException.
    ''' </summary>
    Friend myDruckAZtTabelleMM As String
    Friend myDruckAZtTabelleMMOhneZeit As String

    Private LAAuswahlTemp As List(Of Integer)
    ''' <summary>
    ''' Dictionary.Add throws ArgumentException on a duplicate key. Reading a missing key through
    ''' the indexer throws KeyNotFoundException. TryGetValue or ContainsKey avoid both.
    ''' </summary>
    Private LAAuswahlDict As Dictionary(Of Integer, cls_Lohnart)
    Private _aufmassZeilen As List(Of cls_ProjektAufmass)
End Class
