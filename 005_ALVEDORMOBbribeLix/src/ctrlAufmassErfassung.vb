' Declares part of a Windows Forms user control that holds a C1FlexGrid, a checkbox, a text box
' and several buttons. It also keeps private state for settings, a connector, a project, position
' collections, a sorted key map, and lists of explanations and additional info. Its Dispose
' override releases the component container before the base control cleans up.
Option Explicit On
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix.clsAufmassTab

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Grid_ZeilenErl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_FilterUPos As System.Windows.Forms.CheckBox
    Friend WithEvents but_ErlaeuterungFilter As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_ErlaeuterungDrehen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_ErlaeuterungenAnzeigefilter As System.Windows.Forms.TextBox
    Friend WithEvents but_PositionSammlerEditor As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ÜbernahmeAngebotsmengen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oProjekt As cls_Projekt
    Private oPositionen As cls_Positionen
    Private oPositionenProjekt As cls_Positionen
    Private oPositionenInAnzeige As List(Of cls_Position)
    ''' <summary>
    ''' Keys are enumerated in sorted order, and adding a duplicate key throws.
    ''' </summary>
    Private dPosKeysSammler As SortedDictionary(Of String, String)
    Private oAufmass As cls_Auftrag

    Private lErläuterungen As List(Of cls_ProjektAufmassErläuterung)
    Private lZusatzinfos As List(Of cls_ProjektAufmassZusatzinfo)

    Private Const RegValueApp = "bribeLix"

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
