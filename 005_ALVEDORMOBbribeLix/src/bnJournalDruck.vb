''' <summary>
''' Holds the string fields and per-key sums of single positions, and groups positions per page,
''' where DruckSeite derives the sorted set of distinct sum keys found across all of its positions.
''' </summary>
Class PosContainer
    Friend sPosKey As String = ""
    Friend sPosAnzeige As String = ""
    Friend sPosKText1 As String = ""
    Friend sPosKText2 As String = ""
    Friend sEinheit As String = ""
    Friend sPosArtikelNr As String = ""
    Friend sPosAztB As String = ""
    Friend sPosAztW As String = ""
    Friend sPosEP As String = ""
    Friend sPosKoArt As String = ""
    Friend sPosLohn As String = ""
    Friend sPosMat As String = ""
    Friend sPosMenge As String = ""
    Friend sPosNTnr As String = ""
    Friend sPosZubehoer As String = ""
    ''' <summary>
    ''' Sums keyed by string; only these keys feed DruckSeite.Erlaeuterungen.
    ''' </summary>
    Friend lEräuterungsSummen As SortedList(Of String, Double) = New SortedList(Of String, Double)
    Friend lEräuterungsSummenAZIDsEnthalten As SortedList(Of String, List(Of Integer)) = New SortedList(Of String, List(Of Integer))
End Class

Class DruckSeite
    Friend lPosContainer As List(Of PosContainer) = New List(Of PosContainer)
    ''' <summary>
    ''' Rebuilt on every read by walking all containers. Key and value are the same string, so the
    ''' result acts as a sorted, duplicate-free key set, and it is empty when there are no
    ''' containers or sums.
    ''' </summary>
    Friend ReadOnly Property Erlaeuterungen As SortedList(Of String, String)
        Get
            Dim lRet As SortedList(Of String, String) = New SortedList(Of String, String)

            For Each oPO As PosContainer In lPosContainer
                For Each sKAT As String In oPO.lEräuterungsSummen.Keys
                    ' SortedList.Add throws on a duplicate key, so keys already taken from an
                    ' earlier container are skipped.
                    If Not lRet.ContainsKey(sKAT) Then
                        lRet.Add(sKAT, sKAT)
                    End If
                Next
            Next

            Return lRet
        End Get
    End Property
End Class
