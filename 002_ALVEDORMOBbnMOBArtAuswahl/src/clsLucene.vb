''' <summary>
''' Wraps a Lucene full-text index on disk for articles, covering indexing, deleting by area, quick
''' and live searching, and commit, optimize and repair. Separate lazily built objects handle
''' writing (IndexImpl with IndexConfig) and reading (Searcher with IndexConfigSearcher); both point
''' at the same index path. Before each single write, indexUpdateAktionBefore waits for or removes a
''' stale write.lock; afterwards a timing line may be logged. Search methods turn the user's text
''' into a query string, run it, and collect unique keys into clsLuceneSearchResults or value counts
''' into clsLuceneLiveSearchResultsEventArgs. Errors are logged to a daily file in the index folder
''' and reported as a False return.
''' </summary>
Public Class clsLucene
    ''' <summary>
    ''' Field that identifies an article: it is indexed, loaded as a meta field, and read back from
    ''' each hit to build the result key list.
    ''' </summary>
    Const LuceneKeyFieldName As String = "schluessel"

    Private _IndexPath As String = ""
    ''' <summary>
    ''' Writer configuration, built on first access; the searcher uses its own IndexConfigSearcher
    ''' object, which carries no special character list.
    ''' </summary>
    Private _IndexConfig As com.shi.alvedor.lucene.core.Index
    Private _IndexConfigSearcher As com.shi.alvedor.lucene.core.Index
    Private _IndexImpl As com.shi.alvedor.lucene.index.impl.IndexerImpl
    ''' <summary>
    ''' Holds the value returned by IndexImpl.init on first creation of the indexer.
    ''' </summary>
    Private _IndexDB As Boolean
    Private _allInfos As List(Of com.shi.alvedor.lucene.index.core.IndexFieldInfo)
    Private _searcher As com.shi.alvedor.lucene.search.core.ISearcher


    Friend ReadOnly Property IndexPath As String
        Get
            Return _IndexPath
        End Get
    End Property
    ''' <summary>
    ''' Lazily builds the writer configuration for _IndexPath, so the path must be set before first
    ''' use. It registers the listed special characters, sets refresh-before-action and adds
    ''' kurztext to LeftTrunckFieldsNames.
    ''' </summary>
    Private ReadOnly Property IndexConfig As com.shi.alvedor.lucene.core.Index
        Get
            If IsNothing(_IndexConfig) Then
                _IndexConfig = New com.shi.alvedor.lucene.core.Index(_IndexPath)
                _IndexConfig.SpecialCharacterList.Add("-")
                _IndexConfig.SpecialCharacterList.Add("&")
                _IndexConfig.SpecialCharacterList.Add("\""")
                _IndexConfig.SpecialCharacterList.Add(":")
                _IndexConfig.SpecialCharacterList.Add(",")
                _IndexConfig.SpecialCharacterList.Add("ä") '  228 Kl ä
                _IndexConfig.SpecialCharacterList.Add("ö") '  246 Kl ö
                _IndexConfig.SpecialCharacterList.Add("ü") '  252 Kl ü
                _IndexConfig.SpecialCharacterList.Add("Ä") '  196 Gr Ä
                _IndexConfig.SpecialCharacterList.Add("Ö") '  214 Gr Ö
                _IndexConfig.SpecialCharacterList.Add("Ü") '  220 Gr Ü
                _IndexConfig.RefreshIndexBeforeAction = True
                _IndexConfig.LeftTrunckFieldsNames.Add("kurztext")
            End If
            Return _IndexConfig
        End Get
    End Property
    ''' <summary>
    ''' Reader configuration with the same refresh flag and kurztext entry as IndexConfig but
    ''' without the special character list.
    ''' </summary>
    Private ReadOnly Property IndexConfigSearcher As com.shi.alvedor.lucene.core.Index
        Get
            If IsNothing(_IndexConfigSearcher) Then
                _IndexConfigSearcher = New com.shi.alvedor.lucene.core.Index(_IndexPath)
                _IndexConfigSearcher.RefreshIndexBeforeAction = True
                _IndexConfigSearcher.LeftTrunckFieldsNames.Add("kurztext")
            End If
            Return _IndexConfigSearcher
        End Get
    End Property
    ''' <summary>
    ''' Creating the indexer also initialises it and runs repairIndex, so the first index, delete,
    ''' commit, optimize or repair call on an instance carries that extra cost.
    ''' </summary>
    Private ReadOnly Property IndexImpl As com.shi.alvedor.lucene.index.impl.IndexerImpl
        Get
            If IsNothing(_IndexImpl) Then
                _IndexImpl = New com.shi.alvedor.lucene.index.impl.IndexerImpl()
                _IndexDB = _IndexImpl.init(IndexConfig)
                _IndexImpl.repairIndex()
            End If
            Return _IndexImpl
        End Get
    End Property
    ''' <summary>
    ''' Field definitions passed with every IndexImpl.index call; built once from initList and
    ''' reused until Dispose clears it.
    ''' </summary>
    Friend ReadOnly Property allInfos As List(Of com.shi.alvedor.lucene.index.core.IndexFieldInfo)
        Get
            If IsNothing(_allInfos) Then
                _allInfos = New List(Of com.shi.alvedor.lucene.index.core.IndexFieldInfo)
                _allInfos = initList()
            End If
            Return _allInfos
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when initialisation fails; both search methods check for that and return an
    ''' empty result instead of throwing.
    ''' </summary>
    Private ReadOnly Property Searcher As com.shi.alvedor.lucene.search.core.ISearcher
        Get
            If IsNothing(_searcher) Then
                _searcher = New com.shi.alvedor.lucene.search.impl.LuceneSearcherImpl()
                Try
                    _searcher.Init(IndexConfigSearcher)
                Catch ex As Exception
                    ' A failed Init leaves the field Nothing, so the next access builds and
                    ' initialises a fresh searcher.
                    _searcher = Nothing
                End Try
            End If

            Return _searcher
        End Get
    End Property


    ''' <summary>
    ''' Stores the path and tries to create the folder; any failure is swallowed, and check later
    ''' reports a path that still does not exist.
    ''' </summary>
    Public Sub New(ByVal sPathToIndex As String)
        _IndexPath = sPathToIndex
        Try
            If Not IO.Directory.Exists(sPathToIndex) Then
                IO.Directory.CreateDirectory(sPathToIndex)
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Clears the writer side so the next access rebuilds the config, indexer and field list; the
    ''' searcher and its config are kept.
    ''' </summary>
    Public Sub Dispose()
        _IndexConfig = Nothing
        _IndexImpl = Nothing
        _IndexDB = Nothing
        _allInfos = Nothing
    End Sub

    ''' <summary>
    ''' Validates the configured path in order: empty path first, then folder existence. sMessage is
    ''' written only on failure, so on success it keeps the caller's value.
    ''' </summary>
    Public Function check(ByRef sMessage As String) As Boolean
        Dim retVal As Boolean = True

        If retVal Then
            If IndexPath = "" Then
                retVal = False
                sMessage = "Es wurde kein Pfad zum Suchindex eingestellt. Bitte treffen Sie diese Einstellung bevor Sie mit der Suchfunktion arbeiten."
            End If
        End If
        If retVal Then
            If Not IO.Directory.Exists(IndexPath) Then
                retVal = False
                sMessage = "Der eingestellte Indexpfad '" & IndexPath & "' existiert nicht oder es kann nicht darauf zugegriffen werden. Bitte prüfen Sie diese Einstellung."
            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Adds one article to the index. With bStapelverarbeitung set, the lock wait and timing log
    ''' are skipped, which suits batch loops that commit once at the end.
    ''' </summary>
    Public Function index(ByVal oArtikel As bnMOBBasis.cls_Artikel, ByVal commit As Boolean, ByVal bStapelverarbeitung As Boolean) As Boolean
        Dim retval As Boolean
        retval = True
        Try
            ' Must run before IndexImpl is used so a leftover write.lock is waited for or removed
            ' first.
            If Not bStapelverarbeitung Then indexUpdateAktionBefore()
            Dim time_start As DateTime = DateTime.Now
            IndexImpl.index(allInfos, getIndexValueList(oArtikel))
            Dim time_end As DateTime = DateTime.Now
            ' Only the Seconds and Milliseconds components are logged, so 2.345 s gives "2 sec.
            ' 345 millisec." while 65.2 s gives "5 sec. 200 millisec.".
            Dim time_diff As TimeSpan = time_end - time_start
            If Not bStapelverarbeitung Then indexUpdateAktionAfter("index01: Schluessel: " & oArtikel.Schluessel & ", Timespan: " & time_diff.Seconds.ToString & " sec. " & time_diff.Milliseconds.ToString & " millisec.")

            ' indexCommitPossible always returns True, so committing depends only on the commit
            ' argument.
            If commit And indexCommitPossible() Then
                IndexImpl.commit()
            End If
        Catch ex As Lucene.Net.Index.CorruptIndexException
            ' Failures are logged with bForceLog set, so they reach the log file regardless of the
            ' date cutoff.
            logFileAppendLine("Exception Luc - index(1): " & ex.Message, True)
            retval = False
        Catch ex As Exception
            logFileAppendLine("Exception ... - index(1): " & ex.Message, True)
            retval = False
        End Try
        Return retval
    End Function

    ''' <summary>
    ''' Removes every document whose katz field matches sBereich; katz stores the article's area as
    ''' an untokenized field, so matching is against the whole value.
    ''' </summary>
    Public Function delete(ByVal sBereich As String, ByVal commit As Boolean, ByVal bStapelverarbeitung As Boolean) As Boolean
        Dim retval As Boolean
        retval = True
        Try
            If Not bStapelverarbeitung Then indexUpdateAktionBefore()
            Dim time_start As DateTime = DateTime.Now
            ' The commit flag is passed to the indexer and is also used below for an explicit
            ' commit.
            IndexImpl.delete("katz", sBereich, commit)
            Dim time_end As DateTime = DateTime.Now
            Dim time_diff As TimeSpan = time_end - time_start
            If Not bStapelverarbeitung Then indexUpdateAktionAfter("index01: Schluessel: xx, Timespan: " & time_diff.Seconds.ToString & " sec. " & time_diff.Milliseconds.ToString & " millisec.")

            If commit And indexCommitPossible() Then
                IndexImpl.commit()
            End If
        Catch ex As Lucene.Net.Index.CorruptIndexException
            logFileAppendLine("Exception Luc - index(1): " & ex.Message, True)
            retval = False
        Catch ex As Exception
            logFileAppendLine("Exception ... - index(1): " & ex.Message, True)
            retval = False
        End Try
        Return retval
    End Function

    ''' <summary>
    ''' Builds a Lucene query from free text and returns unique article keys, plus the keys grouped
    ''' by area.
    ''' </summary>
    Public Function searchQuick(ByVal sSearchString As String, ByVal sBereich As String, ByVal bInclKurztext As Boolean, ByVal bNummerNurArtNr As Boolean) As clsLuceneSearchResults
        Dim retval As New clsLuceneSearchResults

        ' Collapses runs of spaces and trims, so later Split(" ") yields no empty words from
        ' doubled spaces.
        While sSearchString.Contains("  ")
            sSearchString = sSearchString.Replace("  ", " ")
        End While
        While sSearchString.StartsWith(" ")
            sSearchString = sSearchString.TrimStart(" "c)
        End While
        While sSearchString.EndsWith(" ")
            sSearchString = sSearchString.TrimEnd(" "c)
        End While

        ' Colons are escaped because Lucene query syntax reads a colon as a field separator.
        If sSearchString.Contains(":") Then
            sSearchString = sSearchString.Replace(":", "\:")
        End If

        Dim oSarchAttributes As com.shi.alvedor.lucene.search.core.SearchAttributes = initSearchAttributes()
        Dim sSearchQuery As String = ""

        If sSearchString <> "" Then
            If sSearchQuery <> "" Then
                sSearchQuery &= " AND "
            End If

            ' Chooses the number part: artikelnummer only when kurztext is excluded and
            ' bNummerNurArtNr is set; eannr, matchcode and herstnummer when both flags are off;
            ' otherwise getSearchQueryNummern, which picks artikelnummer or nummern by the flag.
            If bNummerNurArtNr And Not bInclKurztext Then
                sSearchQuery &= "((" & getSearchQueryNummernNurArtNr(sSearchString) & ")"
            ElseIf Not bNummerNurArtNr And Not bInclKurztext Then
                sSearchQuery &= "((" & getSearchQueryNummernNurNummernOhneArtNr(sSearchString) & ")"
            Else
                sSearchQuery &= "((" & getSearchQueryNummern(sSearchString, bNummerNurArtNr) & ")"
            End If

        End If

        ' Closes the outer parenthesis opened above. For "ab 12" with kurztext included and the
        ' flag off this gives "((nummern: ab* AND nummern: 12*) OR (kurztext: ab* AND kurztext:
        ' 12*))".
        If bInclKurztext And sSearchString <> "" Then
            If sSearchQuery <> "" Then
                sSearchQuery &= " OR "
            End If
            sSearchQuery &= "(" & getSearchQueryKurztext(sSearchString) & "))"
        ElseIf sSearchString <> "" Then
            sSearchQuery &= ")"
        End If

        ' "*ALL" and an empty area both mean no area filter; otherwise " AND (bereich: X)" is
        ' appended, or used alone when the text was empty.
        If sBereich <> "*ALL" And sBereich <> "" Then
            If sSearchQuery <> "" Then
                sSearchQuery &= " AND "
            End If
            sSearchQuery &= "(" & getSearchQueryBereich(sBereich) & ")"
        End If

        oSarchAttributes.SearchQuery = sSearchQuery

        Dim rs As com.shi.alvedor.lucene.search.core.ResultSet = Nothing
        Try
            ' Returns the empty result when no searcher could be initialised.
            If IsNothing(Searcher) Then Return retval

            rs = Searcher.Search(oSarchAttributes)
            If Not IsNothing(rs) Then
                ' This is the count reported by the result set; the key list can be shorter
                ' because duplicate keys are skipped and only one page is requested.
                retval._LuceneCount = rs.Count
                For Each res As com.shi.alvedor.lucene.search.core.Result In rs.Results
                    Dim bAdded As Boolean
                    ' Only the first hit for a key is recorded in the per-area dictionary, so an
                    ' area list never repeats a key already seen.
                    bAdded = retval.Schluessel_Add(res.getMetaFieldValue(LuceneKeyFieldName))
                    If bAdded Then
                        retval.DicBereichSchluessel_Add(res.getMetaFieldValue("bereich"), res.getMetaFieldValue(LuceneKeyFieldName))
                    End If
                Next
            End If

        Catch ex As Exception
            ' Errors are shown to the user in a message box with the generated query rather than
            ' logged, and the results gathered so far are returned.
            Dim s As String = "Searchquery: " & sSearchQuery & vbNewLine
            System.Windows.Forms.MessageBox.Show("Fehler bei Schnellsuche im Index." & vbNewLine & vbNewLine & s, "Fehler bei Schnellsuche", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Runs an incremental search that returns values with their counts for the typed words,
    ''' optionally including kurztext.
    ''' </summary>
    Public Function searchLive(ByVal sSearchString As String, ByVal sBereich As String, ByVal bInclKurztext As Boolean) As clsLuceneLiveSearchResultsEventArgs
        ' The event args keep the raw input, captured before whitespace cleanup and colon
        ' escaping.
        Dim retval As New clsLuceneLiveSearchResultsEventArgs(sSearchString)

        While sSearchString.Contains("  ")
            sSearchString = sSearchString.Replace("  ", " ")
        End While
        While sSearchString.StartsWith(" ")
            sSearchString = sSearchString.TrimStart(" "c)
        End While
        While sSearchString.EndsWith(" ")
            sSearchString = sSearchString.TrimEnd(" "c)
        End While

        If sSearchString.Contains(":") Then
            sSearchString = sSearchString.Replace(":", "\:")
        End If

        Dim iSearchMetafields() As String = initSearchMetafieldsLIVESearch()
        Dim iSearchWords() As String = getSearchWordsLIVESearch(sSearchString)
        Dim sSearchQuery As String = ""

        ' The query string here holds only the area filter; the words and fields are passed
        ' separately to SearchLive.
        If sBereich <> "*ALL" And sBereich <> "" Then
            If sSearchQuery <> "" Then
                sSearchQuery &= " AND "
            End If
            sSearchQuery &= "(" & getSearchQueryBereich(sBereich) & ")"
        End If

        ' Word matching is always done on nummern, plus kurztext when bInclKurztext is set.
        Dim fieldNames() As String
        Dim fieldNamesInclKurztext() As String = {"nummern", "kurztext"}
        Dim fieldNamesExclKurztext() As String = {"nummern"}
        If bInclKurztext Then
            fieldNames = fieldNamesInclKurztext
        Else
            fieldNames = fieldNamesExclKurztext
        End If
        Dim srs As com.shi.alvedor.lucene.search.core.SearchLiveResult() = Nothing
        Try
            If IsNothing(Searcher) Then Return retval
            ' Any exception is swallowed, leaving srs Nothing and the result list empty.
            srs = Searcher.SearchLive(sSearchQuery, 15, iSearchMetafields, iSearchWords, fieldNames)
        Catch ex As Exception
        End Try
        If Not IsNothing(srs) Then
            For i As Integer = 0 To srs.GetUpperBound(0)
                retval.Suchergebnisse.Add(New clsLuceneLiveSearchResult(srs(i).Value, srs(i).Count))
            Next
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Commits pending changes and optionally closes the writer; sExceptionMessage is set only on
    ''' failure.
    ''' </summary>
    Public Function commit(ByVal bClose As Boolean, ByRef sExceptionMessage As String) As Boolean
        Dim retval As Boolean
        retval = True
        Try
            Dim time_start As DateTime = DateTime.Now
            Dim sMSG_Commit As String = "-"
            IndexImpl.commit()
            sMSG_Commit = "OK"
            Dim sMSG_Close As String = "-"
            ' Close runs only after a successful commit, since a commit exception jumps straight
            ' to the handlers.
            If bClose Then
                IndexImpl.close()
                sMSG_Close = "OK"
            End If
            Dim time_end As DateTime = DateTime.Now
            Dim time_diff As TimeSpan = time_end - time_start
            ' This timing line goes through the unforced log, so it is written only before the
            ' date cutoff in logFileAppendLine.
            indexUpdateAktionAfter("commitExt: Commit: " & sMSG_Commit & ", Close: " & sMSG_Close & ", Timespan: " & time_diff.Seconds.ToString & " sec. " & time_diff.Milliseconds.ToString & " millisec.")
        Catch ex As Lucene.Net.Index.CorruptIndexException
            logFileAppendLine("Exception Luc - commit(1): " & ex.Message, True)
            sExceptionMessage = ex.Message
            retval = False
        Catch ex As IO.FileNotFoundException
            logFileAppendLine("Exception FnF - commit(1): " & ex.Message, True)
            sExceptionMessage = ex.Message
            retval = False
        Catch ex As Exception
            logFileAppendLine("Exception ... - commit(1): " & ex.Message, True)
            sExceptionMessage = ex.Message
            retval = False
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Runs optimize, commit and close in that order; the first exception stops the sequence and
    ''' its message is returned.
    ''' </summary>
    Public Function optimize(ByRef sExceptionMessage As String) As Boolean
        Dim retval As Boolean
        retval = True
        Try
            IndexImpl.optimize()
            IndexImpl.commit()
            IndexImpl.close()
        Catch ex As Exception
            sExceptionMessage = ex.Message
            retval = False
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Repairs, commits and closes the index, recording each finished step for the error text.
    ''' </summary>
    Public Function repair(ByRef sExceptionMessage As String) As Boolean
        Dim retval As Boolean
        retval = True
        ' Progress text: if commit fails, the message ends with "RepairIndex - OK", then
        ' "CommitIndex - ERROR", showing where it stopped.
        Dim sSchritt As String = ""
        Try
            sSchritt = "RepairIndex - "
            IndexImpl.repairIndex()
            sSchritt &= "OK" & vbNewLine
            sSchritt &= "CommitIndex - "
            IndexImpl.commit()
            sSchritt &= "OK" & vbNewLine
            sSchritt &= "CloseIndex  - "
            IndexImpl.close()
            sSchritt &= "OK" & vbNewLine
        Catch ex As Exception
            sExceptionMessage = ex.Message & vbNewLine & sSchritt & "ERROR"
            retval = False
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Field schema sent with each index call; every field is stored, and only the key and katz are
    ''' untokenized.
    ''' </summary>
    Private Function initList() As List(Of com.shi.alvedor.lucene.index.core.IndexFieldInfo)
        Dim allInfos As New List(Of com.shi.alvedor.lucene.index.core.IndexFieldInfo)

        ' The key and katz are kept as single whole terms, which suits exact lookup and delete by
        ' katz.
        allInfos.Add(getIndexFieldInfo(LuceneKeyFieldName, "YES", "UN_TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("katz", "YES", "UN_TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("bereich", "YES", "TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("artikelnummer", "YES", "TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("matchcode", "YES", "TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("eannr", "YES", "TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("herstnummer", "YES", "TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("nummern", "YES", "TOKENIZED", True))
        allInfos.Add(getIndexFieldInfo("kurztext", "YES", "TOKENIZED", True))

        Return allInfos
    End Function
    ''' <summary>
    ''' Requests every indexed field back as meta fields and fixes a single page of 5000 items.
    ''' </summary>
    Private Function initSearchAttributes() As com.shi.alvedor.lucene.search.core.SearchAttributes
        Dim oSearchAttributes As New com.shi.alvedor.lucene.search.core.SearchAttributes()
        oSearchAttributes.LoadedMetaFields.Add(LuceneKeyFieldName)
        oSearchAttributes.LoadedMetaFields.Add("katz")
        oSearchAttributes.LoadedMetaFields.Add("bereich")
        oSearchAttributes.LoadedMetaFields.Add("artikelnummer")
        oSearchAttributes.LoadedMetaFields.Add("matchcode")
        oSearchAttributes.LoadedMetaFields.Add("eannr")
        oSearchAttributes.LoadedMetaFields.Add("herstnummer")
        oSearchAttributes.LoadedMetaFields.Add("nummern")
        oSearchAttributes.LoadedMetaFields.Add("kurztext")

        oSearchAttributes.PageNummer = 1
        oSearchAttributes.ItemsProPage = 5000
        Return oSearchAttributes
    End Function
    ''' <summary>
    ''' Packs the store mode, index mode, index flag and name for one field; store and Index are
    ''' passed as the text values listed in initList.
    ''' </summary>
    Private Function getIndexFieldInfo(ByVal Name As String, ByVal store As String, ByVal Index As String, ByVal IsIndex As Boolean) As com.shi.alvedor.lucene.index.core.IndexFieldInfo
        Dim oIndexFieldInfo As New com.shi.alvedor.lucene.index.core.IndexFieldInfo
        oIndexFieldInfo.Store = store
        oIndexFieldInfo.Index = Index
        oIndexFieldInfo.IsIndex = IsIndex
        oIndexFieldInfo.Name = Name

        Return oIndexFieldInfo
    End Function
    ''' <summary>
    ''' Turns an article into field values; the article is only read.
    ''' </summary>
    Private Function getIndexValueList(ByRef oArtikel As bnMOBBasis.cls_Artikel) As List(Of com.shi.alvedor.lucene.index.core.IndexValue)
        Dim retVal As New List(Of com.shi.alvedor.lucene.index.core.IndexValue)

        ' Null or empty properties are skipped, so the document lacks those fields rather than
        ' holding empty ones.
        If Not String.IsNullOrEmpty(oArtikel.Schluessel) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue(LuceneKeyFieldName, oArtikel.Schluessel))
        End If
        If Not String.IsNullOrEmpty(oArtikel.Bereich) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("katz", oArtikel.Bereich))
        End If
        If Not String.IsNullOrEmpty(oArtikel.Bereich) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("bereich", oArtikel.Bereich))
        End If
        If Not String.IsNullOrEmpty(oArtikel.Artikelnummer) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("artikelnummer", oArtikel.Artikelnummer))
        End If
        If Not String.IsNullOrEmpty(oArtikel.Matchcode) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("matchcode", oArtikel.Matchcode))
        End If
        If Not String.IsNullOrEmpty(oArtikel.EANNr) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("eannr", oArtikel.EANNr))
        End If
        If Not String.IsNullOrEmpty(oArtikel.HerstNummer) Then
            retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("herstnummer", oArtikel.HerstNummer))
        End If
        ' nummern is always added and joins all four numbers with spaces; empty or Nothing parts
        ' become empty strings, so "A1", "", "400", Nothing gives "A1  400  ".
        retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("nummern", oArtikel.Artikelnummer & " " & oArtikel.Matchcode & " " & oArtikel.EANNr & " " & oArtikel.HerstNummer & " "))
        ' kurztext is always added and joins both short texts with a space.
        retVal.Add(New com.shi.alvedor.lucene.index.core.IndexValue("kurztext", luceneNormalize(oArtikel.Kurztext1 & " " & oArtikel.Kurztext2)))

        Return retVal
    End Function

    ''' <summary>
    ''' Builds an AND of prefix terms, one per word, on artikelnummer or nummern. "a -b" on nummern
    ''' gives "nummern: a* AND nummern: \-b*".
    ''' </summary>
    Private Function getSearchQueryNummern(ByVal sSearchString As String, ByVal bNummerNurArtNr As Boolean) As String
        Dim sSearchQuery As String = ""

        Dim sSearchString_ln As String = luceneNormalize(sSearchString)
        Dim aWorte As String() = sSearchString_ln.Split(" "c)
        Dim i As Integer = 0
        For Each w As String In aWorte
            ' Empty words are skipped and i counts only accepted words, so AND never leads or
            ' doubles.
            If w.Replace(" ", "") <> "" Then
                If i > 0 Then
                    sSearchQuery &= " AND "
                End If
                ' Only words starting with "-" are escaped, and then every hyphen in them, since a
                ' leading "-" is Lucene's exclusion operator; "a-b" stays unescaped.
                If w.StartsWith("-") Then
                    w = w.Replace("-", "\-")
                End If
                If bNummerNurArtNr Then
                    sSearchQuery &= "artikelnummer: " & w & "*"
                Else
                    sSearchQuery &= "nummern: " & w & "*"
                End If
                i = i + 1
            End If
        Next

        Return sSearchQuery
    End Function
    ''' <summary>
    ''' Same word loop as getSearchQueryNummern but always on artikelnummer; "x y" gives
    ''' "artikelnummer: x* AND artikelnummer: y*".
    ''' </summary>
    Private Function getSearchQueryNummernNurArtNr(ByVal sSearchString As String) As String
        Dim sSearchQuery As String = ""

        Dim sSearchString_ln As String = luceneNormalize(sSearchString)
        Dim aWorte As String() = sSearchString_ln.Split(" "c)
        Dim i As Integer = 0
        For Each w As String In aWorte
            If w.Replace(" ", "") <> "" Then
                If i > 0 Then
                    sSearchQuery &= " AND "
                End If
                If w.StartsWith("-") Then
                    w = w.Replace("-", "\-")
                End If
                sSearchQuery &= "artikelnummer: " & w & "*"
                i = i + 1
            End If
        Next

        Return sSearchQuery
    End Function
    ''' <summary>
    ''' Same word loop, but each word may match eannr, matchcode or herstnummer, leaving
    ''' artikelnummer out.
    ''' </summary>
    Private Function getSearchQueryNummernNurNummernOhneArtNr(ByVal sSearchString As String) As String
        Dim sSearchQuery As String = ""

        Dim sSearchString_ln As String = luceneNormalize(sSearchString)
        Dim aWorte As String() = sSearchString_ln.Split(" "c)
        Dim i As Integer = 0
        For Each w As String In aWorte
            If w.Replace(" ", "") <> "" Then
                If i > 0 Then
                    sSearchQuery &= " AND "
                End If
                If w.StartsWith("-") Then
                    w = w.Replace("-", "\-")
                End If
                ' Each word matches any of the three fields. For "12" this gives "(eannr: 12*
                ' OR matchcode: 12* OR herstnummer: 12*)". For several words these groups are
                ' joined with AND, each in its own parentheses.
                sSearchQuery &= "(eannr: " & w & "* OR matchcode: " & w & "* OR herstnummer: " & w & "*)"
                i = i + 1
            End If
        Next

        Return sSearchQuery
    End Function
    ''' <summary>
    ''' Prefix AND query on kurztext with the same word splitting and hyphen escaping as the number
    ''' builders.
    ''' </summary>
    Private Function getSearchQueryKurztext(ByVal sSearchString As String) As String
        Dim sSearchQuery As String = ""

        Dim sSearchString_ln As String = luceneNormalize(sSearchString)
        Dim aWorte As String() = sSearchString_ln.Split(" "c)
        Dim i As Integer = 0
        For Each w As String In aWorte
            If w.Replace(" ", "") <> "" Then
                If i > 0 Then
                    sSearchQuery &= " AND "
                End If
                If w.StartsWith("-") Then
                    w = w.Replace("-", "\-")
                End If
                sSearchQuery &= "kurztext: " & w & "*"
                i = i + 1
            End If
        Next

        Return sSearchQuery
    End Function
    ''' <summary>
    ''' Inserts the area value into the query as given, without escaping or quoting.
    ''' </summary>
    Private Function getSearchQueryBereich(ByVal sBereich As String) As String
        Dim sSearchQuery As String = ""

        sSearchQuery &= "bereich: " & sBereich

        Return sSearchQuery
    End Function

    ''' <summary>
    ''' Meta fields returned by live search: the key, nummern and kurztext.
    ''' </summary>
    Private Function initSearchMetafieldsLIVESearch() As String()
        Dim SearchMetafields() As String = {LuceneKeyFieldName, "nummern", "kurztext"}
        Return SearchMetafields
    End Function
    ''' <summary>
    ''' Splits on single spaces and lowercases each word; an empty string yields one empty word.
    ''' </summary>
    Private Function getSearchWordsLIVESearch(ByVal sSuchString As String) As String()
        Dim SearchWords() As String = sSuchString.Split(" "c)
        Dim i As Integer
        For i = 0 To SearchWords.GetUpperBound(0)
            SearchWords(i) = SearchWords(i).ToLower
        Next
        Return SearchWords
    End Function

    ''' <summary>
    ''' Returns its input unchanged, so indexed and searched text pass through as given.
    ''' </summary>
    Private Function luceneNormalize(ByRef myString As String) As String
        Return myString
    End Function

    ''' <summary>
    ''' Gives another writer time to release write.lock, then deletes it if it stays. Worst case is
    ''' 1.5 s plus five 1.5 s waits, about 9 s, before deletion; every exception is swallowed.
    ''' </summary>
    Private Sub indexUpdateAktionBefore()
        Dim oFileInfoLock As IO.FileInfo
        Try
            ' A first pause when the lock exists, before a fresh FileInfo checks it again.
            If IO.File.Exists(_IndexPath & "\write.lock") Then
                System.Threading.Thread.Sleep(1500)
            End If
            oFileInfoLock = New IO.FileInfo(_IndexPath & "\write.lock")
            If oFileInfoLock.Exists Then
                Dim iZaehl As Integer = 0
                ' Up to five further waits, refreshing the FileInfo each time so Exists reflects
                ' the disk.
                While oFileInfoLock.Exists And iZaehl < 5
                    System.Threading.Thread.Sleep(1500)
                    oFileInfoLock.Refresh()
                    iZaehl += 1
                    Dim s As String = "write.lock waiting (" & iZaehl.ToString & ")"
                    If Not oFileInfoLock.LastWriteTime = Nothing Then
                        s &= " (Filedate: " & oFileInfoLock.LastWriteTime.ToString("dd.MM.yyyy HH:mm:ss") & ")"
                    End If
                    logFileAppendLine(s)
                End While
                ' A lock that survives all waits is treated as stale and removed so the indexer
                ' can open the index.
                If oFileInfoLock.Exists Then
                    Dim sMessage As String = "write.lock deleted"
                    If Not oFileInfoLock.LastWriteTime = Nothing Then
                        sMessage &= " (Filedate: " & oFileInfoLock.LastWriteTime.ToString("dd.MM.yyyy HH:mm:ss") & ")"
                    End If
                    logFileAppendLine(sMessage)
                    oFileInfoLock.Delete()
                End If
            End If
        Catch ex As Exception

        Finally
            oFileInfoLock = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Writes the line through the unforced log, so it appears only before the date cutoff.
    ''' </summary>
    Private Sub indexUpdateAktionAfter(ByVal sLogLine As String)
        If Not sLogLine = "" Then logFileAppendLine(sLogLine)
    End Sub
    ''' <summary>
    ''' Always returns True, so the callers' commit checks depend only on their commit argument.
    ''' </summary>
    Private Function indexCommitPossible() As Boolean
        Dim retVal As Boolean = True

        Return retVal
    End Function

    ''' <summary>
    ''' Appends a time-stamped line to a per-day file in the index folder, opening and closing the
    ''' file each call; write failures are ignored.
    ''' </summary>
    Private Sub logFileAppendLine(ByVal sLine As String, Optional ByVal bForceLog As Boolean = False)
        ' Unforced lines are written only while today is before a fixed cutoff; forced lines are
        ' always written.
        If Date.Today < New DateTime(2011, 1, 1) Or bForceLog Then
            ' One file per day, named from the date as yyyyMMdd.
            Dim sName As String = _IndexPath & "\xlog_" & Date.Today.ToString("yyyyMMdd") & ".txt"
            Dim sw As System.IO.StreamWriter = Nothing
            Try
                sLine = Now.ToString("HH:mm:ss") & ": " & sLine & vbNewLine
                sw = New System.IO.StreamWriter(sName, True)
                sw.Write(sLine)
            Catch ex As Exception

            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch
                    End Try
                End If
                sw = Nothing
            End Try
        End If
    End Sub

End Class

''' <summary>
''' Result of searchQuick: the reported hit count, the unique keys, and the keys grouped by area.
''' </summary>
Public Class clsLuceneSearchResults
    ''' <summary>
    ''' Public so searchQuick can set it; LuceneCount exposes it read-only.
    ''' </summary>
    Public _LuceneCount As Integer = 0
    Public lSchluessel As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Maps each area to its keys; filled only for keys new to lSchluessel.
    ''' </summary>
    Public DicBereichSchluessel As New Dictionary(Of String, List(Of String))

    ReadOnly Property LuceneCount As Integer
        Get
            Return _LuceneCount
        End Get
    End Property
    ''' <summary>
    ''' Sorts lSchluessel in place and returns the same list, so later reads of lSchluessel also see
    ''' the sorted order.
    ''' </summary>
    ReadOnly Property lSchluesselSorted As List(Of String)
        Get
            If Not IsNothing(lSchluessel) Then
                lSchluessel.Sort()
            End If
            Return lSchluessel
        End Get
    End Property

    ''' <summary>
    ''' Returns True only for a key not yet in the list; Contains is a linear scan, so adding n keys
    ''' costs O(n²).
    ''' </summary>
    Public Function Schluessel_Add(ByVal sSchluessel As String) As Boolean
        Dim retVal As Boolean = False

        If Not lSchluessel.Contains(sSchluessel) Then
            lSchluessel.Add(sSchluessel)
            retVal = True
        End If

        Return retVal
    End Function
    ''' <summary>
    ''' Creates the area's list on first use and ignores a key already in that area.
    ''' </summary>
    Public Sub DicBereichSchluessel_Add(ByVal sBereich As String, ByVal sSchluessel As String)

        If DicBereichSchluessel.ContainsKey(sBereich) Then
            If Not DicBereichSchluessel.Item(sBereich).Contains(sSchluessel) Then
                DicBereichSchluessel.Item(sBereich).Add(sSchluessel)
            End If
        Else
            Dim newList As New List(Of String)
            newList.Add(sSchluessel)
            DicBereichSchluessel.Add(sBereich, newList)
        End If

    End Sub
End Class
''' <summary>
''' Carries a live search result, so it can be passed as event data.
''' </summary>
Public Class clsLuceneLiveSearchResultsEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Holds the text as the caller typed it, not the cleaned version used for the query.
    ''' </summary>
    Public SuchString As String = ""
    Public Suchergebnisse As New List(Of clsLuceneLiveSearchResult)

    Public Sub New(ByVal sSuchString As String)
        MyBase.New()
        SuchString = sSuchString
    End Sub

End Class
''' <summary>
''' One live search entry: a value found and the count returned for it by SearchLive.
''' </summary>
Public Class clsLuceneLiveSearchResult
    Public Suchergebnis As String = ""
    Public Anzahl As Integer = 0

    Public Sub New(ByVal sSuchergebnis As String, ByVal iAnzahl As Integer)
        Suchergebnis = sSuchergebnis
        Anzahl = iAnzahl
    End Sub
End Class
