Imports Lucene.Net.Analysis
Imports Lucene.Net.Analysis.Core
Imports Lucene.Net.Analysis.Util
Imports Lucene.Net.Util

Namespace core

    ''' <summary>
    ''' Settings of one search index: its folder, the characters that stay inside a word (besides
    ''' letters and digits, e.g. "-" in "12-34"), the fields searched with left truncation, and
    ''' whether searches look at the latest state of the index first.
    ''' </summary>
    Public Class Index
        Public ReadOnly Property Path As String
        Public ReadOnly Property SpecialCharacterList As New List(Of String)
        Public ReadOnly Property LeftTrunckFieldsNames As New List(Of String)
        Public Property RefreshIndexBeforeAction As Boolean = False

        Public Sub New(ByVal sPath As String)
            Path = sPath
        End Sub

        Friend Function OpenDirectory() As Global.Lucene.Net.Store.FSDirectory
            Return Global.Lucene.Net.Store.FSDirectory.Open(New IO.DirectoryInfo(Path))
        End Function

        ''' <summary>Splits text into words of letters, digits and the special characters, lower-cased.</summary>
        Friend Function CreateAnalyzer() As Analyzer
            Dim zeichen As New HashSet(Of Integer)
            For Each s As String In SpecialCharacterList
                For Each c As Char In s
                    zeichen.Add(AscW(c))
                Next
            Next
            Return New WortAnalyzer(zeichen)
        End Function

        Private NotInheritable Class WortAnalyzer
            Inherits Analyzer
            Private ReadOnly _zeichen As HashSet(Of Integer)
            Public Sub New(ByVal zeichen As HashSet(Of Integer))
                _zeichen = zeichen
            End Sub
            Protected Overrides Function CreateComponents(fieldName As String, reader As IO.TextReader) As TokenStreamComponents
                Dim quelle As New WortTokenizer(reader, _zeichen)
                Return New TokenStreamComponents(quelle, New LowerCaseFilter(LuceneVersion.LUCENE_48, quelle))
            End Function
        End Class

        Private NotInheritable Class WortTokenizer
            Inherits CharTokenizer
            Private ReadOnly _zeichen As HashSet(Of Integer)
            Public Sub New(ByVal reader As IO.TextReader, ByVal zeichen As HashSet(Of Integer))
                MyBase.New(LuceneVersion.LUCENE_48, reader)
                _zeichen = zeichen
            End Sub
            Protected Overrides Function IsTokenChar(c As Integer) As Boolean
                Return Char.IsLetterOrDigit(ChrW(c)) OrElse _zeichen.Contains(c)
            End Function
        End Class
    End Class

End Namespace
