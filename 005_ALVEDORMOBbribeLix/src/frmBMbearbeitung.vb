' Declares the designer-held fields of frmBMbearbeitung, a form built on bnMOBForm, along with its
' Dispose override. The fields are Janus command-bar commands and a context menu, custom buttons,
' and standard WinForms inputs, together with the working state shared across the class. Fields
' marked WithEvents let Handles clauses in the class attach to their events.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBArtAuswahl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBMbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Bea_AZt_Kopieren1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Sonstiges_Anhänge As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Bea_AZt_InPosition As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Bea_AZt_InPosition1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Mat_Online As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Onl_Mat_ZurBestellung As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Cont_Online_Mat As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Onl_Mat_ZurBestellung1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_AusLV As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_AusProjektLV1 As Janus.Windows.UI.CommandBars.UICommand
    ''' <summary>
    ''' The date controls pair a checkbox with two radio buttons that choose between a text combo
    ''' and a calendar combo.
    ''' </summary>
    Friend WithEvents cb_BedarfszeitpunktHinweis As System.Windows.Forms.ComboBox
    Friend WithEvents rb_BedarfszeitpunktText As System.Windows.Forms.RadioButton
    Friend WithEvents rb_BedarfszeitpunktTermin As System.Windows.Forms.RadioButton
    Friend WithEvents cal_Bedarfszeitpunkt As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cb_Bedarfszeitpunkt As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Direktlieferung As System.Windows.Forms.CheckBox
    Friend WithEvents llbl_LVPositionZuordnen As System.Windows.Forms.LinkLabel
    Friend WithEvents llbl_LVPositionLeeren As System.Windows.Forms.LinkLabel
    Friend WithEvents Neu_Mat_AusAuftrag As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_AusAuftrag1 As Janus.Windows.UI.CommandBars.UICommand

    ''' <summary>
    ''' A class-level Dim is Private, so this state is visible to every member of the partial class
    ''' and to nothing outside it.
    ''' </summary>
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    Dim myBM As cls_BedarfsMeldung
    Dim Param1 As String
    Dim myBedarfsPositionen As List(Of cls_BedarfsPosition)
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance moves the handlers off the old
    ''' object and onto the new one.
    ''' </summary>
    Dim WithEvents objArtAuswahl As clsArtAuswahl

    Dim WithEvents myFrmProjektLVPositionsauswahl As frmProjektLVPositionsauswahl

    Dim WithEvents myFrmKopieAusAuftrag As frmAuftragsPositionsauswahl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base Dispose still runs if disposing the components throws.
        Try
            ' components is released only on an explicit Dispose call (disposing True), never on
            ' the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
