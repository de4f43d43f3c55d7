' Declares the controls of a form built on bnMOBForm: four C1FlexGrid grids, bnMOBButton buttons,
' three radio buttons, labels, layout panels, a group box and a picture box. It also holds private
' fields for settings, a connector, a wizard form and a string-keyed dictionary. Dispose frees the
' component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKatalogspflege
    Inherits bnMOBForm.bnMOBForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to each control's events through Handles clauses.
    ''' </summary>
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_LokalVerfügbar As System.Windows.Forms.Label
    Friend WithEvents lbl_HauptVerfügbar As System.Windows.Forms.Label
    Friend WithEvents but_KatAktualisieren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents rb_UebertragungWAN As System.Windows.Forms.RadioButton
    Friend WithEvents rb_UebertragungLAN As System.Windows.Forms.RadioButton
    Friend WithEvents but_LokaleKatLoeschen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_UebertrageKataloge As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Grid_OnlineKataloge As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents gb_Uebertragen As GroupBox
    Friend WithEvents pb_Katalogspflege As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents but_UebertrageStruktur As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Kataloge As Label
    Friend WithEvents but_KatLokalAktualisieren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents rb_UebertragungLANSQL As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_Status As System.Windows.Forms.Label
    Friend WithEvents but_Artikelsuche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btnKatalogswizar As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Label1 As Label
    Friend WithEvents but_UebertrageLager As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_LokalKataloge As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Grid_OnlineSonst As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_LokalSonst As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_LokaleLagerLoeschen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

    ''' <summary>
    ''' Class-level Dim fields are private to the form and stay Nothing until assigned.
    ''' </summary>
    Dim objSettings As bnMOBBasis.clsSettings
    Dim objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' Because of WithEvents, assigning a new wizard instance moves any Handles-bound handlers to
    ''' it automatically.
    ''' </summary>
    Dim WithEvents katalogswizard As frmKatalogswizard
    ''' <summary>
    ''' Must be created before use, since it starts as Nothing.
    ''' </summary>
    Dim dArtikelNotwendig As Dictionary(Of String, List(Of String))

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the container throws.
        Try
            ' disposing is False when called from finalization, where managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
