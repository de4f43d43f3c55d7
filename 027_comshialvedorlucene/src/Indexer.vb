Imports Lucene.Net.Documents
Imports Lucene.Net.Index
Imports Lucene.Net.Util

Namespace index.core

    ''' <summary>How a field is kept: Store "YES"/"NO", Index "TOKENIZED" (words) or "UN_TOKENIZED" (whole value).</summary>
    Public Class IndexFieldInfo
        Public Property Name As String = ""
        Public Property Store As String = "YES"
        Public Property Index As String = "TOKENIZED"
        Public Property IsIndex As Boolean = True
    End Class

    ''' <summary>One field value of a document to index.</summary>
    Public Class IndexValue
        Public Property Name As String
        Public Property Value As String
        Public Sub New(ByVal sName As String, ByVal sValue As String)
            Name = sName
            Value = sValue
        End Sub
    End Class

End Namespace

Namespace index.impl

    ''' <summary>
    ''' Writes documents into the index. A document whose first whole-value field (its key) is
    ''' already in the index replaces the old one.
    ''' </summary>
    Public Class IndexerImpl
        Private _config As Global.com.shi.alvedor.lucene.core.Index
        Private _directory As Global.Lucene.Net.Store.FSDirectory
        Private _writer As IndexWriter

        Public Function init(ByVal oIndex As Global.com.shi.alvedor.lucene.core.Index) As Boolean
            _config = oIndex
            IO.Directory.CreateDirectory(oIndex.Path)
            _directory = oIndex.OpenDirectory()
            Return DirectoryReader.IndexExists(_directory)
        End Function

        Private ReadOnly Property Writer As IndexWriter
            Get
                If _writer Is Nothing Then
                    Dim cfg As New IndexWriterConfig(LuceneVersion.LUCENE_48, _config.CreateAnalyzer())
                    cfg.OpenMode = OpenMode.CREATE_OR_APPEND
                    _writer = New IndexWriter(_directory, cfg)
                End If
                Return _writer
            End Get
        End Property

        Public Sub index(ByVal infos As List(Of Global.com.shi.alvedor.lucene.index.core.IndexFieldInfo), ByVal values As List(Of Global.com.shi.alvedor.lucene.index.core.IndexValue))
            Dim doc As New Document
            Dim schluessel As Term = Nothing
            For Each v In values
                Dim info = infos.Find(Function(i) String.Equals(i.Name, v.Name, StringComparison.OrdinalIgnoreCase))
                If info Is Nothing OrElse v.Value Is Nothing Then Continue For
                Dim store As Field.Store = If(info.Store.ToUpper = "YES", Field.Store.YES, Field.Store.NO)
                If Not info.IsIndex Then
                    doc.Add(New StoredField(v.Name, v.Value))
                ElseIf info.Index.ToUpper = "UN_TOKENIZED" Then
                    doc.Add(New StringField(v.Name, v.Value, store))
                    If schluessel Is Nothing AndAlso infos.IndexOf(info) = 0 Then schluessel = New Term(v.Name, v.Value)
                Else
                    doc.Add(New TextField(v.Name, v.Value, store))
                End If
            Next
            If schluessel Is Nothing Then
                Writer.AddDocument(doc)
            Else
                Writer.UpdateDocument(schluessel, doc)
            End If
        End Sub

        ''' <summary>Removes every document whose whole-value field has exactly this value.</summary>
        Public Sub delete(ByVal sField As String, ByVal sValue As String, ByVal bCommit As Boolean)
            Writer.DeleteDocuments(New Term(sField, sValue))
            If bCommit Then Writer.Commit()
        End Sub

        Public Sub commit()
            Writer.Commit()
        End Sub

        Public Sub optimize()
            Writer.ForceMerge(1)
        End Sub

        Public Sub close()
            If _writer IsNot Nothing Then
                _writer.Dispose()
                _writer = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Closes the writer, frees a lock left by a crashed writer, checks the index and drops
        ''' the broken segments if the check finds any.
        ''' </summary>
        Public Sub repairIndex()
            close()
            If IndexWriter.IsLocked(_directory) Then IndexWriter.Unlock(_directory)
            If Not DirectoryReader.IndexExists(_directory) Then Return
            Dim pruefung As New CheckIndex(_directory)
            Dim status As CheckIndex.Status = pruefung.DoCheckIndex()
            If Not status.Clean Then pruefung.FixIndex(status)
        End Sub
    End Class

End Namespace
