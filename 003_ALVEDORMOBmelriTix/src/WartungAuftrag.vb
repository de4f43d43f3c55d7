' Holds the data of a maintained installation together with its orders, devices, device levels,
' measurement data, measurement levels and contracts, and turns semicolon-separated column
' definitions into ordered cell lists. cls_Wartungsanlage keeps each child kind in a public array
' that grows by one element per Add call. cls_WartungGeräteEbene reads SpaltenDef as repeating
' triplets of header text, width and sort index, and it maps between a column's position in that
' string (its Rang) and its sort index. cls_WartungGerät splits its own Geraetedaten by position
' and asks the level for each position's sort index, so device values line up with the level's
' columns before both cell lists are sorted by comparer classes.
Imports System.Web.UI
Imports System.Collections
Imports System.Math

Public Class cls_Wartungsanlage

    Public AnlagenNr As String = "" 'primary key unique
    Public AnlagenAdr As String = ""
    Public EigentuemerAdr As String = ""
    Public MieterAdr As String = ""
    Public HausverwalterAdr As String = ""
    Public HausmeisterAdr As String = ""
    Public PaechterAdr As String = ""
    Public RechnungsAdr As String = ""
    Public Bezeichnung As String = ""
    Public AnlagenOrt As String = ""
    Public Antritt As Integer = -1 '0 unverändert; 1 fahrrad 2 auto
    Public Selekt As String = ""
    Public InfoText As String = ""
    Public Monteur As String = ""
    Public TextNr2Abrech As String = ""
    Public Bemerkungen As String = ""

    Public AbteilungsNr As Integer = -1
    Public Brennstoffart As String = ""
    Public ErfasstUser As String = ""
    Public ErfasstDatum As Date
    Public GeaendertUser As String = ""
    Public GeaendertDatum As Date

    Public BenutzerFeld1 As String = ""
    Public BenutzerFeld2 As String = ""
    Public BenutzerFeld3 As String = ""
    Public BenutzerFeld4 As String = ""
    Public BenutzerFeld5 As String = ""

    Public BenutzerFeld6 As String = ""
    Public BenutzerFeld7 As String = ""
    Public BenutzerFeld8 As String = ""
    Public BenutzerFeld9 As String = ""
    Public BenutzerFeld10 As String = ""

    ''' <summary>
    ''' The array stays Nothing until the first Add; after a Clear it is a zero-length array
    ''' instead, so readers have to handle both cases.
    ''' </summary>
    Public WartAuftragItemsContainer() As cls_WartungAuftrag
    ''' <summary>
    ''' Grows the array by exactly one slot per call and copies the existing elements each time.
    ''' With 2 entries, i is 3, the upper bound becomes 2, and the new order goes into index 2.
    ''' </summary>
    Friend Sub WartAuftragItemsContainerAdd(ByVal newWA As cls_WartungAuftrag)

        If Not WartAuftragItemsContainer Is Nothing Then
            Dim i As Integer = WartAuftragItemsContainer.Length + 1
            ReDim Preserve WartAuftragItemsContainer(i - 1)
            WartAuftragItemsContainer(i - 1) = newWA
        Else
            ' ReDim Preserve on a Nothing array simply allocates a single element.
            ReDim Preserve WartAuftragItemsContainer(0)
            WartAuftragItemsContainer(0) = newWA
        End If
    End Sub
    Friend Sub WartAuftragItemsContainerClear()
        ' An upper bound of -1 gives an empty array, so the next Add takes the first branch with
        ' Length 0 and writes index 0.
        ReDim Preserve WartAuftragItemsContainer(-1)
    End Sub


    ''' <summary>
    ''' The containers below follow the same rules for their own element type: Nothing at first, one
    ''' slot added per call, and empty after a clear.
    ''' </summary>
    Public WartGerätItemsContainer() As cls_WartungGerät
    Friend Sub WartGerätItemsContainerAdd(ByVal newWG As cls_WartungGerät)

        If Not WartGerätItemsContainer Is Nothing Then
            Dim i As Integer = WartGerätItemsContainer.Length + 1
            ReDim Preserve WartGerätItemsContainer(i - 1)
            WartGerätItemsContainer(i - 1) = newWG
        Else
            ReDim Preserve WartGerätItemsContainer(0)
            WartGerätItemsContainer(0) = newWG
        End If
    End Sub
    Friend Sub WartGerätItemsContainerClear()
        ReDim Preserve WartGerätItemsContainer(-1)
    End Sub

    Public WartGeräteEbeneItemsContainer() As cls_WartungGeräteEbene
    Friend Sub WartGeräteEbeneItemsContainerAdd(ByVal newWGE As cls_WartungGeräteEbene)

        If Not WartGeräteEbeneItemsContainer Is Nothing Then
            Dim i As Integer = WartGeräteEbeneItemsContainer.Length + 1
            ReDim Preserve WartGeräteEbeneItemsContainer(i - 1)
            WartGeräteEbeneItemsContainer(i - 1) = newWGE
        Else
            ReDim Preserve WartGeräteEbeneItemsContainer(0)
            WartGeräteEbeneItemsContainer(0) = newWGE
        End If
    End Sub
    Friend Sub WartGeräteEbeneItemsContainerClear()
        ReDim Preserve WartGeräteEbeneItemsContainer(-1)
    End Sub

    Public WartMessdatenItemsContainer() As cls_WartungMessdaten
    Friend Sub WartMessdatenItemsContainerAdd(ByVal newWM As cls_WartungMessdaten)

        If Not WartMessdatenItemsContainer Is Nothing Then
            Dim i As Integer = WartMessdatenItemsContainer.Length + 1
            ReDim Preserve WartMessdatenItemsContainer(i - 1)
            WartMessdatenItemsContainer(i - 1) = newWM
        Else
            ReDim Preserve WartMessdatenItemsContainer(0)
            WartMessdatenItemsContainer(0) = newWM
        End If
    End Sub
    Friend Sub WartMessdatenItemsContainerClear()
        ReDim Preserve WartMessdatenItemsContainer(-1)
    End Sub

    Public WartMessdatenEbeneItemsContainer() As cls_WartungMessdatenEbene
    Friend Sub WartMessdatenEbeneItemsContainerAdd(ByVal newWME As cls_WartungMessdatenEbene)

        If Not WartMessdatenEbeneItemsContainer Is Nothing Then
            Dim i As Integer = WartMessdatenEbeneItemsContainer.Length + 1
            ReDim Preserve WartMessdatenEbeneItemsContainer(i - 1)
            WartMessdatenEbeneItemsContainer(i - 1) = newWME
        Else
            ReDim Preserve WartMessdatenEbeneItemsContainer(0)
            WartMessdatenEbeneItemsContainer(0) = newWME
        End If
    End Sub
    Friend Sub WartMessdatenEbeneItemsContainerClear()
        ReDim Preserve WartMessdatenEbeneItemsContainer(-1)
    End Sub

    Public WartVertragItemsContainer() As cls_WartungVertrag
    Friend Sub WartVertragItemsContainerAdd(ByVal newWV As cls_WartungVertrag)

        If Not WartVertragItemsContainer Is Nothing Then
            Dim i As Integer = WartVertragItemsContainer.Length + 1
            ReDim Preserve WartVertragItemsContainer(i - 1)
            WartVertragItemsContainer(i - 1) = newWV
        Else
            ReDim Preserve WartVertragItemsContainer(0)
            WartVertragItemsContainer(0) = newWV
        End If
    End Sub
    Friend Sub WartVertragItemsContainerClear()
        ReDim Preserve WartVertragItemsContainer(-1)
    End Sub

    Public Sub New()

    End Sub
End Class

Public Class cls_WartungAuftrag
    Public AuftragsNr As String = ""
    Public AnlagenNr As String = ""
    Public AnlageDatum As Date
    Public Status As String = ""
    Public Betreff As String = ""
    Public TerminDatum As Date
    Public TerminUhrZeit As Date
    Public Monteur As String = ""
    Public VerarbVoreinst As String = ""
    Public AngelegtMK As Integer = -1

    Public Auftraggeber As String = ""
    Public AbtNr As Integer = -1
    Public CheckDate As Date
    Public KoArt As String = ""
    Public RohstPr As String = ""
    Public LohnVorg As String = ""
    Public ProjAdr As String = ""
    Public SachBearb As String = ""

    Public extAuftragsNr As String = ""
    Public TerminText As String = ""
    Public DruckeVertrPausch As Boolean = False
    Public Ebene As Integer = -1

    Public MittelLohn As String = ""

    Public Info1 As String = ""
    Public Info2 As String = ""
    Public Info3 As String = ""
    Public ErfasstUser As String = ""
    Public ErfasstDatum As Date
    Public GeaendertUser As String = ""
    Public GeaendertDatum As Date
    Public Kategorie As String = ""
    Public fkMontStrgTermine As Integer = -1

    Public HauptMonteur As String = ""
    Public Kondition As String = ""
End Class

''' <summary>
''' SpaltenDef drives the cell order used both by this class and by cls_WartungGerät.
''' </summary>
Public Class cls_WartungGeräteEbene
    Public Name As String = ""
    Public Kennung As String = ""
    Public Beschreibung As String = ""
    Public SpaltenDef As String = ""
    Public ZeilenHoehe As Double = -1
    Public idWartGridMasken As Integer = -1
    Public Ebene As Integer = -1
    Public EbeneBeschr As String = ""
    Public ErfasstUser As String = ""
    Public ErfasstDatum As Date
    Public GeaendertUser As String = ""
    Public GeaendertDatum As Date
    ''' <summary>
    ''' liefert ein ArrayList der Zellenklasse die der 
    ''' Reihenfolge entspricht und als Soll angezeigt 
    ''' werden soll
    ''' </summary>
    Public ReadOnly Property oZellen() As ArrayList
        Get
            ' A new list is built and sorted on every read, so a caller that loops over it should
            ' keep the result.
            Dim myRet As New ArrayList

            'erzeugt das myZellen objekt, aus Spaltendef
            'setzt sich zusammen aus Spaltenheader TEXT;Breite;Zellenindex
            'sortiert das Array nach Rang, verhindert dadurch die Zuordnung der 
            'zellen bei anderer Reihenfolge im Auswertungsmodul
            Dim mycls_WartungEbeneHeaderZelle As New cls_WartungEbeneHeaderZelle
            Dim myCounter As Integer = 0
            ' Tokens cycle through text, width and index, so "Kessel;50;2;Typ;80;1" gives the
            ' cells (Kessel, 50, 2) and (Typ, 80, 1). A cell is added only when its index token is
            ' reached, so a trailing incomplete triplet is dropped.
            For Each s As String In SpaltenDef.Split(";")
                Select Case myCounter Mod 3 'klassen IDX kann nicht mehr ermittelt werden da evtl lücken dazwischen sind
                    Case 0
                        ' Width and index are reset at each header so that values from the
                        ' previous triplet do not carry over into the reused object.
                        mycls_WartungEbeneHeaderZelle.ZellenBreite = ""
                        mycls_WartungEbeneHeaderZelle.ZellenIndex = -1
                        mycls_WartungEbeneHeaderZelle.ZellenInhalt = s
                    Case 1
                        mycls_WartungEbeneHeaderZelle.ZellenBreite = s
                    Case 2
                        ' A non-numeric index stores 0, because TryParse writes 0 on failure.
                        Integer.TryParse(s, mycls_WartungEbeneHeaderZelle.ZellenIndex)
                        ' One working object is reused, so each finished triplet is added as a
                        ' clone.
                        myRet.Add(mycls_WartungEbeneHeaderZelle.Clone)
                End Select
                myCounter += 1
            Next
            myRet.Sort(New cls_WartungEbeneHeaderZelleVergleicher)

            Return myRet
        End Get
    End Property

    ''' <summary>
    ''' Rang is the zero-based position of a triplet in SpaltenDef as written, not its place in the
    ''' sorted list. With "Kessel;50;2;Typ;80;1", Rang 0 returns 2 and Rang 1 returns 1, and a Rang
    ''' at or beyond the number of complete triplets returns -1.
    ''' </summary>
    Public Function getSpaltenSortierindexByRang(ByVal Rang As Integer) As Integer
        Dim myRet As Integer = -1
        ' This guard rebuilds and sorts oZellen only to count the complete triplets.
        If oZellen.Count > Rang Then
            Dim myCounter As Integer = 0
            Dim myCounterz As Integer = -1
            For Each s As String In SpaltenDef.Split(";")
                Select Case myCounter Mod 3 'klassen IDX kann nicht mehr ermittelt werden da evtl lücken dazwischen sind
                    Case 0
                        ' Counting on the text token means myCounterz holds the current triplet's
                        ' Rang by the time its index token is read.
                        myCounterz += 1
                    Case 1
                    Case 2
                        If myCounterz = Rang Then
                            Integer.TryParse(s, myRet)
                            Exit For
                        End If
                End Select
                myCounter += 1
            Next
        End If
        Return myRet

    End Function

    ''' <summary>
    ''' Inverse lookup: with "Kessel;50;2;Typ;80;1", sort index 1 returns Rang 1 and index 2 returns
    ''' Rang 0. If no triplet carries the index, the result is the number of complete triplets, for
    ''' example 2 for index 5, and not -1.
    ''' </summary>
    Public Function getRangBySpaltenSortierindex(ByVal Sortierindex As Integer) As Integer
        Dim myRet As Integer = -1
        Dim myCounterz As Integer = 0

        Dim myCounter As Integer = 0
        For Each s As String In SpaltenDef.Split(";")
            Select Case myCounter Mod 3
                Case 0
                Case 1
                Case 2
                    Dim myCurrentSortIndex As Integer = -1
                    Integer.TryParse(s, myCurrentSortIndex)
                    If myCurrentSortIndex = Sortierindex Then
                        Exit For
                    Else
                        myCounterz += 1
                    End If
            End Select
            myCounter += 1
        Next

        myRet = myCounterz
        Return myRet

    End Function
End Class

''' <summary>
''' The origin is fixed at construction and can only be read afterwards, and there is no
''' parameterless constructor.
''' </summary>
Public Class cls_WartungGerät
    ''' <summary>
    ''' AM, Auftrag and Auftrag_geändert share the values 0, 1 and 2 with the first three members,
    ''' so a comparison by either name matches the same value.
    ''' </summary>
    Public Enum eHerkunftstyp As Integer
        Bestand_Hauptsystem = 0
        INSERT_MobMonteur = 1
        UPDATE_MobMonteur = 2
        ' names used by the order's print (frmAuftragsbearbeitung): main system, added / changed in the order
        AM = Bestand_Hauptsystem
        Auftrag = INSERT_MobMonteur
        Auftrag_geändert = UPDATE_MobMonteur
    End Enum

    Private _eHerkunftstyp As eHerkunftstyp
    Public ReadOnly Property Herkunftstyp As eHerkunftstyp
        Get
            Return _eHerkunftstyp
        End Get
    End Property
    Public AnlagenNr As String = ""
    Public Geraetedaten As String = ""
    Public Bauteil As String = ""
    Public Hersteller As String = ""
    Public [Type] As String = ""
    Public SerienNr As String = ""
    Public Baujahr As String = ""
    Public TextNr As String = ""
    Public ArtikelNummer As String = ""
    Public InfoText As String = ""
    Public GeraetDrucken As Boolean = False
    Public idWartGeraete As Integer = -1 'idx ID wird im messdatenexport benutzt, für eigene statistikgenerierung im server
    Public Ebene As Integer = -1 'wird für messdatenexport benötigt
    Public SortIndex As Integer = -1 'wird für messdatenexport benötigt um messdaten zu sortieren
    Public ID As Integer = -1
    Public UpdateZeitpunkt As Date
    Public UpdateUser As String = ""
    Public Montageauftragsnummer As String = ""


    ''' <summary>
    ''' liefert ein ArrayList der Zellenklasse die der 
    ''' Reihenfolge entspricht und als Soll angezeigt 
    ''' werden soll
    ''' </summary>
    Public Function oZellen(ByRef myEbene As cls_WartungGeräteEbene) As ArrayList
        ' The n-th value of Geraetedaten takes the sort index of the level's n-th column. With the
        ' level above, "Vitodens;2010;X" gives Vitodens index 2 and 2010 index 1, and X is dropped
        ' because Rang 2 returns -1.
        Dim myRet As New ArrayList

        'erzeugt das myZellen objekt, aus Spaltendef
        '0,Bauteilbez1;1,Bauteilbez2;6
        'setzt sich zusammen aus ClassIDX, Layout(Leer)/Inhalt, Spalten Sortierindex 
        '0,Bauteilbez1;1,Bauteilbez2;6
        'sortiert das Array nach Rang und eliminiert deaktiviertes Layout
        Dim mycls_WartungGerätZelle As New cls_WartungGerätZelle
        Dim myCounter As Integer = 0
        For Each s As String In Geraetedaten.Split(";")
            mycls_WartungGerätZelle.ZellenInhalt = s

            ' Each call rescans SpaltenDef and rebuilds the level's oZellen for its guard, so the
            ' cost grows with the number of values times the number of columns.
            mycls_WartungGerätZelle.ZellenIndex = myEbene.getSpaltenSortierindexByRang(myCounter)
            If Not mycls_WartungGerätZelle.ZellenIndex = -1 Then
                ' The value is cloned because the same working object is overwritten for the next
                ' value.
                myRet.Add(mycls_WartungGerätZelle.Clone)
            End If

            myCounter += 1
        Next
        myRet.Sort(New cls_WartungGeräteZelleVergleicher)

        Return myRet
    End Function

    ''' <summary>
    ''' This is the only place Herkunftstyp is set.
    ''' </summary>
    Public Sub New(ByVal Herkunft As eHerkunftstyp)
        _eHerkunftstyp = Herkunft
    End Sub

End Class
