' Models maintenance data: measurement levels, measurement records, contract records and time-log
' records, plus cell types and comparers used for sorting. A level's column layout is a
' ';'-separated list of triples, each holding a caption, a width and a sort index, and it is
' reparsed on every call. cls_WartungMessdaten.oZellen maps each stored value to a column by its
' position through getSpaltenSortierindexByRang. Both cell paths return ArrayLists of cloned cells
' sorted by ZellenIndex. getNextMDatenKeyByAnlagenNr builds new record keys from a plant number
' and a padded counter.
Imports System.ComponentModel

''' <summary>
''' Repraesentiert optionale Ebenen einer Wartungsfunktion
''' </summary>
Public Class cls_WartungMessdatenEbene
    ' Feld-Konstanten
    Public Name As String = "" ' Name der Wartungsmaske (z.B. Öl- Wartung)
    Public Kennung As String = "" ' Kennung des Masken-Typen
    Public Beschreibung As String = ""
    Public SpaltenDef As String = "" ' String der definiert, welche Spalten zu dieser Maske gehören, hier nur in serialisierter Form
    Public ZeilenHoehe As Integer = -1
    Public idWartGridMasken As Integer = -1
    Public Ebene As Integer = -1 ' Nummer der Messdatenebene
    Public EbeneBeschr As String = ""
    Public ErfasstUser As String = ""
    Public ErfasstDatum As DateTime
    Public GeaendertUser As String = ""
    Public GeaendertDatum As DateTime

    ''' <summary>
    ''' Sagt aus, was die Kolumne in der Oberfläche bedeuten soll
    ''' </summary>
    Public ReadOnly Property oZellen As System.Collections.ArrayList
        Get
            ' The list is rebuilt from SpaltenDef on every read. Each complete triple becomes one
            ' header cell, and a trailing incomplete triple is dropped. For example,
            ' "A;50;2;B;80;1" gives B (width 80, index 1) and then A (width 50, index 2) after
            ' sorting. A sort index that is not a number parses as 0.
            Dim _oZellen As New System.Collections.ArrayList

            Dim ZellenObj As New cls_WartungEbeneHeaderZelle
            Dim iCount As Integer = 0

            ' Formularfelder
            Dim SpaltenPart() As String
            SpaltenPart = SpaltenDef.Split(Chr(59))
            For Each FelderMenge As String In SpaltenPart
                Select Case iCount Mod 3
                    Case 0
                        ZellenObj.ZellenBreite = ""
                        ZellenObj.ZellenIndex = -1
                        ZellenObj.ZellenInhalt = FelderMenge
                    Case 1
                        ZellenObj.ZellenBreite = FelderMenge
                    Case 2
                        Int32.TryParse(FelderMenge, ZellenObj.ZellenIndex)
                        ' One work object is reused for all triples, so each triple must be added
                        ' as a clone. Adding ZellenObj itself would leave every list entry showing
                        ' the last triple's values.
                        _oZellen.Add(ZellenObj.Clone)
                End Select
                iCount = iCount + 1
            Next
            _oZellen.Sort(New cls_WartungEbeneHeaderZelleVergleicher)
            Return _oZellen
        End Get
    End Property

    ''' <summary>
    ''' Rang is the zero-based position of a triple in SpaltenDef before sorting, and the result is
    ''' that triple's sort index. With "A;50;2;B;80;1", Rang 0 gives 2 and Rang 1 gives 1. Rang 2 or
    ''' higher gives -1, because the guard counts only two complete triples.
    ''' </summary>
    Public Function getSpaltenSortierindexByRang(ByVal Rang As Integer) As Integer
        Dim i_SortierindexResult As Integer = -1

        If oZellen.Count > Rang Then ' Sortierindex aus Rang-Position filtern
            Dim iCount As Integer = 0
            Dim SpaltenRang As Integer = -1

            Dim SpaltenPart() As String
            SpaltenPart = SpaltenDef.Split(Chr(59))
            For Each FelderMenge As String In SpaltenPart
                Select Case iCount Mod 3
                    Case 0 ' Spaltenindex
                        SpaltenRang = SpaltenRang + 1
                    Case 1 ' Spaltenbreite
                    Case 2 ' Spaltensortierindex
                        If SpaltenRang = Rang Then
                            Int32.TryParse(FelderMenge, i_SortierindexResult)
                            Exit For
                        End If
                End Select
                iCount = iCount + 1
            Next
        End If
        Return i_SortierindexResult
    End Function

    ''' <summary>
    ''' Counts the triples that come before the first one whose sort index equals Sortierindex. With
    ''' "A;50;2;B;80;1", index 2 gives 0 and index 1 gives 1. If nothing matches, the result is the
    ''' number of complete triples, which is 2 here, not -1.
    ''' </summary>
    Public Function getRangBySpaltenSortierindex(ByVal Sortierindex As Integer) As Integer
        Dim i_RangResult As Integer = -1

        Dim iCount As Integer = 0
        Dim SpaltenRang As Integer = 0

        Dim SpaltenPart() As String
        SpaltenPart = SpaltenDef.Split(Chr(59))
        For Each FelderMenge As String In SpaltenPart
            Select Case iCount Mod 3
                Case 0 ' Spaltenindex
                Case 1 ' Spaltenbreite
                Case 2 ' Spaltensortierindex
                    Dim iSort As Integer = -1
                    Int32.TryParse(FelderMenge, iSort)
                    If iSort = Sortierindex Then
                        Exit For
                    Else
                        SpaltenRang = SpaltenRang + 1
                    End If
            End Select
            iCount = iCount + 1
        Next
        i_RangResult = SpaltenRang
        Return i_RangResult
    End Function

    ''' <summary>
    ''' Sucht die AnlagenNr im MessdatenKey durch, um den höchsten vorhanden Sequenzzähler zu ermitteln. Es wird ein neuer Messdatenkey zurückgegeben
    ''' </summary>
    Public Function getNextMDatenKeyByAnlagenNr(ByVal AnlagenNr As String, ByRef _oMessdaten As System.Collections.Generic.List(Of cls_WartungMessdaten)) As String
        Dim strResult As String = AnlagenNr & "0"
        Dim bFirst As Boolean = True
        Dim strOldMDKey As String = ""
        Dim iTmp As Integer = -1
        Dim iAmountBlank As Integer

        ' Ermittlung des aktuell größten MDatenKeys
        For Each odat As cls_WartungMessdaten In _oMessdaten
            Dim iValue As Integer = 0
            Dim MDKeyOhneAnlagenNr As String = ""
            ' Every record in the list counts, whatever its AnlagenNr. Each key loses as many
            ' leading characters as its own AnlagenNr is long, and the rest is parsed with leading
            ' blanks allowed. A key shorter than its AnlagenNr makes Remove throw.
            MDKeyOhneAnlagenNr = odat.MDatenKey.Remove(0, odat.AnlagenNr.Length)
            Int32.TryParse(MDKeyOhneAnlagenNr, iValue)
            If iValue > iTmp Then
                iTmp = iValue
            End If
        Next

        ' It es dann an der Zeit, den MessdatenKey zu berechnen und zu ergänzen.
        ' Nötig ist es, die neue Anlagen-Nr mit soviel Leerstellen zu ergänzen, bis die Länge der neuen Anlagen-Nr + Sequenz-Zähler 16 ergibt
        iTmp = iTmp + 1
        ' Example: AnlagenNr "4711" with a highest counter of 7 gives counter 8 and 16 - 4 - 1 =
        ' 11 blanks, so the key is "4711", then eleven spaces, then "8". An empty list starts the
        ' counter at 0. If the plant number and counter already reach 16 characters, no padding is
        ' added and the key can be longer.
        iAmountBlank = 16 - AnlagenNr.Length - iTmp.ToString.Length

        If iAmountBlank > 0 Then
            strResult = AnlagenNr
            For i As Integer = 1 To iAmountBlank
                strResult = strResult & " "
            Next
            strResult = strResult & iTmp.ToString
        Else
            strResult = AnlagenNr & iTmp.ToString
        End If
        Return strResult
    End Function

End Class

''' <summary>
''' A header cell for one column, holding its caption, its width as text and its sort index. Clone
''' makes a shallow copy, which is enough because all fields are strings or integers.
''' </summary>
Public Class cls_WartungEbeneHeaderZelle
    Implements ICloneable
    Public ZellenInhalt As String = ""
    Public ZellenBreite As String = ""
    Public ZellenIndex As Integer = -1
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class

''' <summary>
''' Orders header cells ascending by ZellenIndex and throws InvalidCastException for any other type.
''' ArrayList.Sort is not stable, so cells with equal indexes can come out in any order.
''' </summary>
Public Class cls_WartungEbeneHeaderZelleVergleicher
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        If Not TypeOf x Is cls_WartungEbeneHeaderZelle Or Not TypeOf y Is cls_WartungEbeneHeaderZelle Then
            Dim ex As InvalidCastException = New InvalidCastException("'Compare' der Klasse 'WartungEbeneHeaderZelleVergleicher' kann nur Vergleiche vom Typ 'WartungEbeneHeaderZelle' durchführen")
            Throw ex
        End If
        Dim _CS1 As cls_WartungEbeneHeaderZelle = CType(x, cls_WartungEbeneHeaderZelle)
        Dim _CS2 As cls_WartungEbeneHeaderZelle = CType(y, cls_WartungEbeneHeaderZelle)
        Return _CS1.ZellenIndex.CompareTo(_CS2.ZellenIndex)
    End Function
End Class

''' <summary>
''' A value cell of a measurement record, copied shallowly in the same way as the header cell.
''' </summary>
Public Class cls_WartungGerätZelle
    Implements ICloneable
    Public ZellenInhalt As String = ""
    Public ZellenIndex As Integer = -1
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class

''' <summary>
''' Applies the same ascending ZellenIndex order and type check as the header comparer, but to value
''' cells.
''' </summary>
Public Class cls_WartungGeräteZelleVergleicher
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        If Not TypeOf x Is cls_WartungGerätZelle Or Not TypeOf y Is cls_WartungGerätZelle Then
            Dim ex As InvalidCastException = New InvalidCastException("'Compare' der Klasse 'WartungGerätZelleVergleicher' kann nur Vergleiche vom Typ 'WartungGerätZelle' durchführen")
            Throw ex
        End If
        Dim _CS1 As cls_WartungGerätZelle = CType(x, cls_WartungGerätZelle)
        Dim _CS2 As cls_WartungGerätZelle = CType(y, cls_WartungGerätZelle)
        Return _CS1.ZellenIndex.CompareTo(_CS2.ZellenIndex)
    End Function
End Class

''' <summary>
''' A measurement record for one plant. Its origin is set at construction and is read-only
''' afterwards.
''' </summary>
Public Class cls_WartungMessdaten

    ''' <summary>
    ''' AM and Auftrag share the underlying values of the two origins, so either name compares equal
    ''' to its counterpart.
    ''' </summary>
    Public Enum eHerkunftstyp
        Bestand_Hauptsystem
        INSERT_MobMonteur
        ' names used by the order's print (frmAuftragsbearbeitung)
        AM = Bestand_Hauptsystem
        Auftrag = INSERT_MobMonteur
    End Enum
    Private _eHerkunftstyp As eHerkunftstyp     ' Herkunft des Datensatzes
    Public ReadOnly Property Herkunftstyp As eHerkunftstyp
        Get
            Return _eHerkunftstyp
        End Get
    End Property

    Public MDatenKey As String = ""    ' Primaerschlüssel der Messdaten, entsteht durch die Zusammensetzung aus Anlagen-Nr und laufendem Zähler Dies ist die beste Form, um keine Probleme mit NULL - Primärschlüsseln zu Erhalten.
    Public AnlagenNr As String = ""     ' Anlagen Nr
    Public Datum As DateTime    ' Datum der letzten Aktualisierung des Messdatensatzes
    Public Messdaten As String = ""         ' Messdatenstring 
    Public Montageauftragsnummer As String = ""

    Public Sub New(ByVal Herkunft As eHerkunftstyp)
        _eHerkunftstyp = Herkunft
    End Sub

    ''' <summary>
    ''' Splits Messdaten by ';' and gives each value the sort index of the column at the same
    ''' position in myEbene. Values beyond the column count get -1 and are left out. For example,
    ''' with the layout "A;50;2;B;80;1" and Messdaten "10;20;30", 10 gets index 2, 20 gets index 1
    ''' and 30 is dropped, so the sorted result is 20 and then 10.
    ''' </summary>
    Public Function oZellen(ByRef myEbene As cls_WartungMessdatenEbene) As System.Collections.ArrayList
        Dim _oZellen As New System.Collections.ArrayList

        Dim ZellenObj As New cls_WartungGerätZelle
        Dim iCount As Integer = 0

        Dim ZellenPart() As String
        ZellenPart = Messdaten.Split(Chr(59))
        For Each Zellenwert As String In ZellenPart
            ZellenObj.ZellenInhalt = Zellenwert
            ZellenObj.ZellenIndex = myEbene.getSpaltenSortierindexByRang(iCount)
            If ZellenObj.ZellenIndex <> -1 Then
                _oZellen.Add(ZellenObj.Clone)
            End If

            iCount = iCount + 1
        Next
        _oZellen.Sort(New cls_WartungGeräteZelleVergleicher)
        Return _oZellen
    End Function

End Class

''' <summary>
''' Wartungsvertrag
''' </summary>
Public Class cls_WartungVertrag
    ''' <summary>
    ''' A plain contract record with no logic. Numbers default to 0 and dates to DateTime.MinValue
    ''' until they are filled.
    ''' </summary>
    Public AnlagenNr As String = ""
    Public Nummer As String = ""
    Public Bezeichnung As String = ""
    Public Text As String = ""
    Public Datum As DateTime
    Public Beginn, Ende As DateTime
    Public Betrag As Double = 0
    Public BetragZuvor As Double = 0
    Public DatLetztePrAend As DateTime
    Public DatPreisErhoehung As DateTime
    Public IntervalErhoehung As Integer = 0
    Public ErhoehungsArt As Integer = 0
    Public Erhoehung As Double = 0
    Public VertragGedrucktAm As DateTime
    Public Wiedervorlage As DateTime
    Public VertragZurueck As Integer = 0
    Public WartungInclMaterial As Boolean = False
    Public WartungInclMontage As Boolean = False
    Public KalkStunden As Double = 0
    Public Rechnungsmonat As Integer = 0
    Public Rechnungszyklus As Integer = 0
    Public Selekt As String = ""
    Public RechTextNr As String = ""
    Public LetzteRechnung As DateTime
    Public AbteilungsNr As Integer = 0
    Public AnlageHptVertrag As String = ""
    Public Kondition As Integer = 0
    Public KuendigungsGrund As String = ""
    Public Info1 As String = ""
    Public Info2 As String = ""
    Public Info3 As String = ""
    Public LetzterLeistungsMonat As DateTime
    Public ErfasstUser As String = ""
    Public ErfasstDatum As DateTime
    Public GeaendertUser As String = ""
    Public GeaendertDatum As DateTime
    Public KuendDatum As DateTime
End Class


Public Class cls_ZeitProtokoll
    ''' <summary>
    ''' A plain time-log record in which the ID and the three kind and number fields start at -1
    ''' rather than 0.
    ''' </summary>
    Public ID As Integer = -1
    Public Datum As DateTime
    Public ErfassungArt As Integer = -1
    Public PersonalNr As Integer = -1
    Public VorgangsArt As Integer = -1
    Public VorgangsNr As String = ""
    Public LetzterCheckAm As DateTime
    Public LetzterCheckDurch As String = ""
    Public VersandAm As DateTime
    Public VersandDurch As String = ""

End Class
