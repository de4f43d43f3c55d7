Imports Lucene.Net.Index
Imports Lucene.Net.QueryParsers.Classic
Imports Lucene.Net.Search
Imports Lucene.Net.Util

Namespace search.core

    ''' <summary>A query in query syntax, the stored fields to give back, and the page of hits wanted.</summary>
    Public Class SearchAttributes
        ''' <summary>
        ''' The query text goes through Parse, so the left-truncation rewrite and the default field
        ''' "nummern" apply to it.
        ''' </summary>
        Public Property SearchQuery As String = ""
        ''' <summary>
        ''' Names of the stored fields copied into each Result; a name the document lacks comes back
        ''' as "".
        ''' </summary>
        Public ReadOnly Property LoadedMetaFields As New List(Of String)
        ''' <summary>
        ''' The page is 1-based, and Search raises any value below 1 to 1.
        ''' </summary>
        Public Property PageNummer As Integer = 1
        ''' <summary>
        ''' Search also raises a value below 1 to 1, so a page always holds at least one hit.
        ''' </summary>
        Public Property ItemsProPage As Integer = 100
    End Class

    ''' <summary>All hits of a search (Count) and the hits of the page asked for (Results).</summary>
    Public Class ResultSet
        ''' <summary>
        ''' The total number of matching documents, which may be far larger than the hits in
        ''' Results.
        ''' </summary>
        Public Property Count As Integer
        Public ReadOnly Property Results As New List(Of Result)
    End Class

    ''' <summary>
    ''' Holds only the fields named in LoadedMetaFields. Lookups ignore letter case, so two names
    ''' differing only in case share one entry and the later one wins.
    ''' </summary>
    Public Class Result
        Private ReadOnly _felder As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend Sub New(ByVal doc As Global.Lucene.Net.Documents.Document, ByVal felder As List(Of String))
            For Each f As String In felder
                ' Document.Get gives Nothing for a field the document lacks; getMetaFieldValue
                ' turns that into "".
                _felder(f) = doc.Get(f)
            Next
        End Sub
        ''' <summary>The stored value of the field; "" where the document has none.</summary>
        Public Function getMetaFieldValue(ByVal sName As String) As String
            Dim s As String = Nothing
            If _felder.TryGetValue(sName, s) AndAlso s IsNot Nothing Then Return s
            Return ""
        End Function
    End Class

    ''' <summary>A completion for the words typed so far and the number of documents it finds.</summary>
    Public Class SearchLiveResult
        Public Property Value As String
        Public Property Count As Integer
        Public Sub New(ByVal sValue As String, ByVal iCount As Integer)
            Value = sValue
            Count = iCount
        End Sub
    End Class

    Public Interface ISearcher
        Sub Init(ByVal oIndex As Global.com.shi.alvedor.lucene.core.Index)
        Function Search(ByVal oAttributes As SearchAttributes) As ResultSet
        Function SearchLive(ByVal sQuery As String, ByVal iMaxResults As Integer, ByVal metaFields As String(), ByVal searchWords As String(), ByVal fieldNames As String()) As SearchLiveResult()
    End Interface

End Namespace

Namespace search.impl

    Public Class LuceneSearcherImpl
        Implements Global.com.shi.alvedor.lucene.search.core.ISearcher

        ''' <summary>
        ''' The settings given to Init; each later call reads RefreshIndexBeforeAction and
        ''' LeftTrunckFieldsNames from it.
        ''' </summary>
        Private _config As Global.com.shi.alvedor.lucene.core.Index
        ''' <summary>
        ''' The one reader owned by this instance; AktuellerSearcher may swap it for a newer one and
        ''' dispose the old one.
        ''' </summary>
        Private _reader As DirectoryReader
        ''' <summary>
        ''' Built once in Init, so query words are split and lower-cased the same way the indexer
        ''' split them.
        ''' </summary>
        Private _analyzer As Global.Lucene.Net.Analysis.Analyzer

        ''' <summary>Opens the index; throws where the folder holds no index yet.</summary>
        Public Sub Init(oIndex As Global.com.shi.alvedor.lucene.core.Index) Implements Global.com.shi.alvedor.lucene.search.core.ISearcher.Init
            _config = oIndex
            _analyzer = oIndex.CreateAnalyzer()
            _reader = DirectoryReader.Open(oIndex.OpenDirectory())
        End Sub

        Private Function AktuellerSearcher() As IndexSearcher
            ' Without this flag, searches keep the index state seen in Init, and documents written
            ' later stay invisible.
            If _config.RefreshIndexBeforeAction Then
                ' OpenIfChanged returns Nothing when the index has not changed, so the current
                ' reader is kept.
                Dim neu As DirectoryReader = DirectoryReader.OpenIfChanged(_reader)
                If neu IsNot Nothing Then
                    _reader.Dispose()
                    _reader = neu
                End If
            End If
            Return New IndexSearcher(_reader)
        End Function

        ''' <summary>
        ''' Parses the query; in the left-truncated fields a prefix "wort*" also finds the word
        ''' inside longer words ("*wort*").
        ''' </summary>
        Private Function Parse(ByVal sQuery As String) As Query
            For Each f As String In _config.LeftTrunckFieldsNames
                ' A prefix in a listed field gets a leading "*", e.g. "titel: abc*" becomes
                ' "titel: *abc*". A word without a trailing "*" is left as it is.
                sQuery = Text.RegularExpressions.Regex.Replace(sQuery, "(\b" & Text.RegularExpressions.Regex.Escape(f) & ":\s*)([^\s()*]+)\*", "$1*$2*", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Next
            Dim parser As New QueryParser(LuceneVersion.LUCENE_48, "nummern", _analyzer)
            ' Needed because the rewritten queries start with "*"; without it the parser throws on
            ' them.
            parser.AllowLeadingWildcard = True
            Return parser.Parse(sQuery)
        End Function

        Public Function Search(oAttributes As Global.com.shi.alvedor.lucene.search.core.SearchAttributes) As Global.com.shi.alvedor.lucene.search.core.ResultSet Implements Global.com.shi.alvedor.lucene.search.core.ISearcher.Search
            Dim searcher As IndexSearcher = AktuellerSearcher()
            Dim iSeite As Integer = Math.Max(1, oAttributes.PageNummer)
            Dim iProSeite As Integer = Math.Max(1, oAttributes.ItemsProPage)
            ' Collects only enough top hits to reach the end of the wanted page, e.g. page 3 with
            ' 100 per page asks for 300.
            Dim treffer As TopDocs = searcher.Search(Parse(oAttributes.SearchQuery), iSeite * iProSeite)
            Dim rs As New Global.com.shi.alvedor.lucene.search.core.ResultSet
            rs.Count = treffer.TotalHits
            ' With 250 hits, page 3 returns indices 200 to 249. When the page lies past the last
            ' hit the loop never runs, but Count still gives the total.
            For i As Integer = (iSeite - 1) * iProSeite To treffer.ScoreDocs.Length - 1
                rs.Results.Add(New Global.com.shi.alvedor.lucene.search.core.Result(searcher.Doc(treffer.ScoreDocs(i).Doc), oAttributes.LoadedMetaFields))
            Next
            Return rs
        End Function

        ''' <summary>
        ''' Completes the last typed word from the words in the given fields. Each completion
        ''' counts the documents that hold it together with the words before it (as prefixes)
        ''' and match sQuery; the most frequent come first.
        ''' </summary>
        Public Function SearchLive(sQuery As String, iMaxResults As Integer, metaFields() As String, searchWords() As String, fieldNames() As String) As Global.com.shi.alvedor.lucene.search.core.SearchLiveResult() Implements Global.com.shi.alvedor.lucene.search.core.ISearcher.SearchLive
            ' Words are lower-cased to match the lower-cased index terms, and empty words are
            ' dropped.
            Dim worte As List(Of String) = searchWords.Where(Function(w) w <> "").Select(Function(w) w.ToLower).ToList
            If worte.Count = 0 Then Return New Global.com.shi.alvedor.lucene.search.core.SearchLiveResult() {}
            Dim praefix As String = worte.Last
            Dim searcher As IndexSearcher = AktuellerSearcher()

            ' Filter shared by all candidates: it must match sQuery, and each earlier word must be
            ' a prefix of a term in at least one of the fields.
            Dim basis As New BooleanQuery
            If sQuery <> "" Then basis.Add(Parse(sQuery), Occur.MUST)
            For i As Integer = 0 To worte.Count - 2
                Dim wort As New BooleanQuery
                For Each f As String In fieldNames
                    wort.Add(New PrefixQuery(New Term(f, worte(i))), Occur.SHOULD)
                Next
                basis.Add(wort, Occur.MUST)
            Next

            Dim kandidaten As New HashSet(Of String)
            For Each f As String In fieldNames
                Dim terms As Terms = MultiFields.GetTerms(_reader, f)
                If terms Is Nothing Then Continue For
                Dim te As TermsEnum = terms.GetEnumerator()
                ' SeekCeil places the enumerator on the first term at or after the prefix. Terms
                ' are sorted, so all terms with this prefix follow in a row.
                If te.SeekCeil(New BytesRef(praefix)) = TermsEnum.SeekStatus.END Then Continue For
                Do
                    Dim s As String = te.Term.Utf8ToString()
                    ' Stops at the first term without the prefix. Once 500 candidates are
                    ' gathered, every further field stops at its first term, so 500 is the limit
                    ' over all fields.
                    If Not s.StartsWith(praefix, StringComparison.Ordinal) OrElse kandidaten.Count >= 500 Then Exit Do
                    kandidaten.Add(s)
                Loop While te.MoveNext()
            Next

            ' E.g. words "wasch" and "tis" give "wasch" here; the candidate "tisch" then yields
            ' the completion "wasch tisch".
            Dim vorne As String = String.Join(" ", worte.Take(worte.Count - 1))
            Dim ergebnis As New List(Of Global.com.shi.alvedor.lucene.search.core.SearchLiveResult)
            For Each k As String In kandidaten
                ' Each candidate works on a copy; adding to basis itself would pile up the MUST
                ' clauses of all earlier candidates and leave no hits.
                Dim q As BooleanQuery = CType(basis.Clone(), BooleanQuery)
                Dim treffer As New BooleanQuery
                For Each f As String In fieldNames
                    treffer.Add(New TermQuery(New Term(f, k)), Occur.SHOULD)
                Next
                q.Add(treffer, Occur.MUST)
                ' Only the total is needed, so just one hit is collected.
                Dim anzahl As Integer = searcher.Search(q, 1).TotalHits
                If anzahl > 0 Then ergebnis.Add(New Global.com.shi.alvedor.lucene.search.core.SearchLiveResult((vorne & " " & k).Trim, anzahl))
            Next
            ' The most frequent come first; ties are sorted by text so the order is stable.
            Return ergebnis.OrderByDescending(Function(r) r.Count).ThenBy(Function(r) r.Value).Take(iMaxResults).ToArray
        End Function
    End Class

End Namespace
