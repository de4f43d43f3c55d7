Imports TXTextControl

''' <summary>
''' How frmTextcontrol works on its text: a stored attachment of a known kind, an attachment it
''' can't open, or a new document of the given kind.
''' </summary>
Public Enum eTxtVerarbeitungsart
    Attachment_Unknown
    Attachment_DOCX
    Attachment_DOC
    Attachment_RTF
    Attachment_TXT
    New_DOCX
    New_RTF
    New_TXT
End Enum

''' <summary>
''' Loads and saves the document of one TextControl: it keeps the file and format the document was
''' opened with, so saving writes it back the same way.
''' </summary>
Public Class FileHandler

    Private ReadOnly myTextControl As TextControl
    Public DocumentFileName As String = ""
    Public DocumentStreamType As StreamType = StreamType.RichTextFormat

    Private Const DateiFilter As String = "Word-Dokument (*.docx)|*.docx|Word 97-2003 (*.doc)|*.doc|Rich Text (*.rtf)|*.rtf|Text (*.txt)|*.txt|HTML (*.htm)|*.htm|PDF (*.pdf)|*.pdf"

    Public Sub New(ByVal oTextControl As TextControl)
        myTextControl = oTextControl
    End Sub

    ''' <summary>The format that a file name's extension stands for; RTF for unknown ones.</summary>
    Public Shared Function StreamTypeFromExtension(ByVal sFilename As String) As StreamType
        Select Case IO.Path.GetExtension(sFilename).ToUpper
            Case ".DOCX" : Return StreamType.WordprocessingML
            Case ".DOC" : Return StreamType.MSWord
            Case ".TXT" : Return StreamType.PlainText
            Case ".HTM", ".HTML" : Return StreamType.HTMLFormat
            Case ".PDF" : Return StreamType.AdobePDF
            Case Else : Return StreamType.RichTextFormat
        End Select
    End Function

    ''' <summary>Opens the file without asking; it becomes the document's file.</summary>
    Public Sub FileOpenSilent(ByVal sFilename As String)
        DocumentStreamType = StreamTypeFromExtension(sFilename)
        myTextControl.Load(sFilename, DocumentStreamType)
        DocumentFileName = sFilename
    End Sub

    ''' <summary>Writes the document to its file in its format.</summary>
    Public Sub FileSave(ByVal sFilename As String)
        DocumentStreamType = StreamTypeFromExtension(sFilename)
        myTextControl.Save(sFilename, DocumentStreamType)
        DocumentFileName = sFilename
    End Sub

    ''' <summary>Saves a copy of the document in a file and format the user picks.</summary>
    Public Sub FileExport()
        Using dlg As New SaveFileDialog
            dlg.Filter = DateiFilter
            dlg.FileName = IO.Path.GetFileNameWithoutExtension(DocumentFileName)
            If dlg.ShowDialog() = DialogResult.OK Then
                myTextControl.Save(dlg.FileName, StreamTypeFromExtension(dlg.FileName))
            End If
        End Using
    End Sub

    ''' <summary>Inserts the text of a file the user picks at the caret.</summary>
    Public Sub FileInsert()
        Using dlg As New OpenFileDialog
            dlg.Filter = DateiFilter.Replace("|PDF (*.pdf)|*.pdf", "")
            If dlg.ShowDialog() = DialogResult.OK Then
                Using tmp As New TextControl
                    tmp.Load(dlg.FileName, StreamTypeFromExtension(dlg.FileName))
                    myTextControl.SelectedRtf = tmp.Rtf
                End Using
            End If
        End Using
    End Sub

End Class
