Imports TXTextControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTextcontrol
    Inherits System.Windows.Forms.Form

    'Component-Designer erfordert dies.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field is declared without WithEvents, so no Handles clause can bind to the dialog's
    ''' events; a handler would have to be attached with AddHandler.
    ''' </summary>
    Private ColorDialog1 As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' Each menu item declared from here on is WithEvents, so code elsewhere in this partial class
    ''' can bind to its events with a Handles clause, and assigning a new instance to the field
    ''' moves that binding to the new instance automatically.
    ''' </summary>
    Friend WithEvents mnuInsert_Image As ToolStripMenuItem
    Friend WithEvents mnuInsert_TextFrame As ToolStripMenuItem
    ''' <summary>
    ''' menuItem17 and the other menuItemNN fields are ToolStripSeparator instances, which only draw
    ''' a divider between groups of items and are not meant to be clicked.
    ''' </summary>
    Friend WithEvents menuItem17 As ToolStripSeparator
    Friend WithEvents mnuInsert_Section As ToolStripMenuItem
    ''' <summary>
    ''' These fields hold references only; an item shows up as a submenu entry once it is added to a
    ''' parent item's DropDownItems collection, not because its name shares the parent's prefix.
    ''' </summary>
    Friend WithEvents mnuFormat As ToolStripMenuItem
    Friend WithEvents mnuFormat_Character As ToolStripMenuItem
    Friend WithEvents mnuFormat_Paragraph As ToolStripMenuItem
    Friend WithEvents mnuFormat_Tabs As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_Attributes As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_IncreaseLevel As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_DecreaseLevel As ToolStripMenuItem
    Friend WithEvents menuItem28 As ToolStripSeparator
    Friend WithEvents mnuFormat_BulletsAndNumbering_ArabicNumbers As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_CapitalLetters As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_Letters As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_RomanNumbers As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_SmallRomanNumbers As ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_Bullets As ToolStripMenuItem
    Friend WithEvents ColumnsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuFormat_HeadersAndFooters As ToolStripMenuItem
    Friend WithEvents mnuFormat_Styles As ToolStripMenuItem
    Friend WithEvents mnuFormat_Image As ToolStripMenuItem
    Friend WithEvents mnuFormat_TextFrame As ToolStripMenuItem
    Friend WithEvents menuItem20 As ToolStripSeparator
    Friend WithEvents mnuFormat_TextColor As ToolStripMenuItem
    Friend WithEvents mnuFormat_TextbackgroundColor As ToolStripMenuItem
    Friend WithEvents mnuFormat_DocumentBackgroundColor As ToolStripMenuItem
    Friend WithEvents mnuTable As ToolStripMenuItem
    Friend WithEvents mnuTable_Insert As ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_Table As ToolStripMenuItem
    Friend WithEvents menuItem21 As ToolStripSeparator
    Friend WithEvents mnuTable_Insert_ColumnToTheLeft As ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_ColumnToTheRight As ToolStripMenuItem
    Friend WithEvents menuItem24 As ToolStripSeparator
    Friend WithEvents mnuTable_Insert_RowAbove As ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_RowBelow As ToolStripMenuItem
    Friend WithEvents mnuTable_Delete As ToolStripMenuItem
    Friend WithEvents mnuTable_Delete_Table As ToolStripMenuItem
    Friend WithEvents mnuTable_Delete_Column As ToolStripMenuItem
    Friend WithEvents mnuTable_Delete_Rows As ToolStripMenuItem
    Friend WithEvents mnuTable_Split As ToolStripMenuItem
    ''' <summary>
    ''' ContextMenu_TextFrames, ContextMenu_Images and ContextMenu_Text each hold their own Cut,
    ''' Copy and Paste items, so a change to clipboard behaviour may have to be made for all three
    ''' sets of fields.
    ''' </summary>
    Friend WithEvents ContextMenu_TextFrames As ContextMenuStrip
    Friend WithEvents ContextMenu_TextFrames_Cut As ToolStripMenuItem
    Friend WithEvents ContextMenu_TextFrames_Copy As ToolStripMenuItem
    Friend WithEvents ContextMenu_TextFrames_Paste As ToolStripMenuItem
    Friend WithEvents ContextMenu_TextFrames_FormatTextFrame As ToolStripMenuItem
    Friend WithEvents ContextMenu_Images As ContextMenuStrip
    Friend WithEvents ContextMenu_Images_Cut As ToolStripMenuItem
    Friend WithEvents ContextMenu_Images_Copy As ToolStripMenuItem
    Friend WithEvents ContextMenu_Images_Paste As ToolStripMenuItem
    Friend WithEvents menuItem2 As ToolStripSeparator
    Friend WithEvents ContextMenu_Images_FormatImage As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text As ContextMenuStrip
    Friend WithEvents ContextMenu_Text_Cut As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Copy As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Paste As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Character As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Paragraph As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_BulletsAndNumbering As ToolStripMenuItem
    Friend WithEvents menuItem1 As ToolStripSeparator
    Friend WithEvents ContextMenu_Text_InsertTable As ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_TableProperties As ToolStripMenuItem
    ''' <summary>
    ''' The header and footer items rely on m_ActiveHeaderFooter at the end of the class, which
    ''' starts as Nothing, so code behind them must handle the case where no header or footer is
    ''' active yet.
    ''' </summary>
    Friend WithEvents mnuView_HeadersAndFooters As ToolStripMenuItem
    Friend WithEvents mnuSwitch_HeadersAndFooters As ToolStripMenuItem
    Friend WithEvents mnuGeneral_HeadersAndFooters As ToolStripMenuItem
    Friend WithEvents mnuFirstPage_HeadersAndFooters As ToolStripMenuItem
    Friend WithEvents mnuDelete_HeadersAndFooters As ToolStripMenuItem

#Region "Klassenvariablen"
    ''' <summary>
    ''' None of these fields is set by its declaration. Object fields start as Nothing,
    ''' iHistoryDaten as 0 and myTxtVerarbeitungsart as the enum's zero value until code assigns
    ''' them.
    ''' </summary>
    Private objSettings As bnMOBBasis.clsSettings
    ''' <summary>
    ''' objConnector and the fields below are Private, so unlike the Friend menu items they can be
    ''' reached only from code inside this class and its other partial parts.
    ''' </summary>
    Private objConnector As bnMOBBasis.clsConnector
    Private FileHandler1 As FileHandler
    Private myAuftrag As bnMOBBasis.cls_Auftrag
    ''' <summary>
    ''' myTxtVerarbeitungsart is an enum and therefore a value type that can never be Nothing, so
    ''' code that needs to know whether it has been set must compare it with the enum's zero member.
    ''' </summary>
    Private myTxtVerarbeitungsart As eTxtVerarbeitungsart
    Private myAttachment As bnMOBBasis.cls_Base64Item

    'COLORDIALOG
#End Region

    ''' <summary>
    ''' This field starts as Nothing, so any read before a header or footer has been assigned must
    ''' check for Nothing first.
    ''' </summary>
    Private m_ActiveHeaderFooter As HeaderFooter
End Class
