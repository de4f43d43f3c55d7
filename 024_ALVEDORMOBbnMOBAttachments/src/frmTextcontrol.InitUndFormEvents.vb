' Opens a Base64 attachment, or starts a new DOCX, RTF or TXT document, in a text editing form
' whose editor is wired to a ruler, button bar and status bar. The caller supplies context through
' Init and picks a mode with SetClsAttachment or one of the SetNew methods, all before the form is
' shown. The Shown handler then passes the attachment to saveAttachmentAndGetPath and opens the
' returned path. The form's layout is restored from the registry on load and saved under the same
' key on closing.
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmTextcontrol
    Inherits System.Windows.Forms.Form

    Private WithEvents mnuTable_Split_Above As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_Split_Below As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_Select As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_Select_Table As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_Select_Row As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_Select_Cell As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_GridLines As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTable_Properties As System.Windows.Forms.ToolStripMenuItem

    Private iHistoryDaten As Integer = 0
    Public m_CustomColors As New List(Of Integer)

    ''' <summary>
    ''' InitializeComponent must run first, because tb_Body and the bar controls only exist
    ''' afterwards and FileHandler1 and the bar properties refer to them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Create a new File Handler
        FileHandler1 = New FileHandler(tb_Body)
        ' Set the bars for the TextControl
        Me.tb_Body.RulerBar = RulerBar1
        Me.tb_Body.ButtonBar = ButtonBar1
        Me.tb_Body.StatusBar = StatusBar1
    End Sub

    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oAuftrag As cls_Auftrag, ByVal iHistoryDaten As Integer)
        myAuftrag = oAuftrag
        ' Me is required because the parameter has the same name as the field; without it the
        ' parameter would be assigned to itself and the field would stay 0.
        Me.iHistoryDaten = iHistoryDaten
        objConnector = myObjConnector
        objSettings = myObjSettings
    End Sub

    Public Sub SetClsAttachment(ByVal objAttachment As cls_Base64Item)
        myAttachment = objAttachment

        ' Passing Nothing means there is no attachment, which selects a new DOCX. The extension is
        ' compared in upper case, so "docx" and "Docx" both give Attachment_DOCX, while for
        ' example "pdf" falls through to Attachment_Unknown.
        If Not objAttachment Is Nothing Then
            Select Case objAttachment.ItemEndung.ToUpper
                Case "DOCX"
                    myTxtVerarbeitungsart = eTxtVerarbeitungsart.Attachment_DOCX
                Case "DOC"
                    myTxtVerarbeitungsart = eTxtVerarbeitungsart.Attachment_DOC
                Case "TXT"
                    myTxtVerarbeitungsart = eTxtVerarbeitungsart.Attachment_TXT
                Case "RTF"
                    myTxtVerarbeitungsart = eTxtVerarbeitungsart.Attachment_RTF
                Case Else
                    myTxtVerarbeitungsart = eTxtVerarbeitungsart.Attachment_Unknown
            End Select
        Else
            myTxtVerarbeitungsart = eTxtVerarbeitungsart.New_DOCX
        End If
    End Sub

    ''' <summary>
    ''' The SetNew methods change only the mode and leave myAttachment as it was.
    ''' </summary>
    Public Sub SetNewDOCX()
        myTxtVerarbeitungsart = eTxtVerarbeitungsart.New_DOCX
    End Sub

    Public Sub SetNewRTF()
        myTxtVerarbeitungsart = eTxtVerarbeitungsart.New_RTF
    End Sub

    Public Sub SetNewTXT()
        myTxtVerarbeitungsart = eTxtVerarbeitungsart.New_TXT
    End Sub

#Region "Form Events"
    Private Sub frmTextcontrol_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This key must match the one in FormClosing, or the saved layout will not be restored.
        clsRegistry.FormFromRegistry(Me, "bnMOBAttachments_frmTextcontrol", True)
        ' Settings werden jetzt über die Registry verwaltet
    End Sub

    Private Sub frmTextcontrol_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not myAttachment Is Nothing Then
            Dim myFilename As String = ""

            ' Attachment_Unknown and every New_ mode leave myFilename empty, so the check below
            ' skips opening and the editor stays blank.
            Select Case myTxtVerarbeitungsart
                Case eTxtVerarbeitungsart.Attachment_DOCX
                    myFilename = saveAttachmentAndGetPath(myAttachment)
                Case eTxtVerarbeitungsart.Attachment_DOC
                    myFilename = saveAttachmentAndGetPath(myAttachment)
                Case eTxtVerarbeitungsart.Attachment_RTF
                    myFilename = saveAttachmentAndGetPath(myAttachment)
                Case eTxtVerarbeitungsart.Attachment_TXT
                    myFilename = saveAttachmentAndGetPath(myAttachment)
            End Select
            If myFilename <> "" Then
                FileHandler1.FileOpenSilent(myFilename)
            End If
        End If
    End Sub

    Private Sub frmTextcontrol_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bnMOBAttachments_frmTextcontrol", True)
    End Sub
#End Region

End Class
