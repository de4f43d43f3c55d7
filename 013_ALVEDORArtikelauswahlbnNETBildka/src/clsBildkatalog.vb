' Builds clickable regions for a catalog picture from fixed-width text records. A Katalogsbild
' holds a bitmap and a list of Bereich objects. GeneriereBereiche turns each linefeed-separated
' line into one Bereich with a pixel rectangle. GeneriereAufrufFelderTabelle then cuts a second
' string into 40-character records and attaches each one to the Bereich with the matching number,
' which only works for regions that already exist. BestimmeBereich maps a point to a region.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports ALVEDOR.Artikelauswahl.bnNETBildkatalog.Enumerations

Class Aktion
End Class

Class Bereich
    Private _tabellenAufrufe As New List(Of TabellenAufruf)
    ''' <summary>
    ''' Expects a record of at least 39 characters: 0-1 number, 2 type letter, 3-21 call, 22-25 y,
    ''' 26-29 x, 30-33 height, 34-37 width, and 39 onward description. A shorter line throws, a
    ''' non-numeric number becomes 0, and an unknown letter gives undefiniert.
    ''' </summary>
    Public Sub New(ByVal bereichsInfoSerialisiert As String)
        Dim s As String = bereichsInfoSerialisiert.Substring(0, 2)
        If Not Integer.TryParse(s, Me.Nummer) Then Me.Nummer = 0
        Select Case bereichsInfoSerialisiert.Substring(2, 1).ToUpper
            Case "A"
                Me.AufrufArt = AufrufartenBild.Artikel
            Case "B"
                Me.AufrufArt = AufrufartenBild.Bild
            Case "M"
                Me.AufrufArt = AufrufartenBild.Menü
            Case "S"
                Me.AufrufArt = AufrufartenBild.Stückliste
            Case "I"
                Me.AufrufArt = AufrufartenBild.Inhaltsverzeichnis
            Case "L"
                Me.AufrufArt = AufrufartenBild.Parameterliste
            Case "T"
                Me.AufrufArt = AufrufartenBild.Text
            Case "X"
                Me.AufrufArt = AufrufartenBild.Titel
            Case Else
                Me.AufrufArt = AufrufartenBild.undefiniert
        End Select
        Me.Aufruf = bereichsInfoSerialisiert.Substring(3, 19).Trim
        If Me.AufrufArt = AufrufartenBild.Bild Then
            ' For picture calls only the part before the first slash is kept, so "12/3" becomes
            ' "12".
            Me.Aufruf = Me.Aufruf.Split("/"c)(0)
        End If

        ' Gültigkeitsbereich des Links
        Dim xMin, yMin, xMax, yMax As Integer
        ' Example: y "0340", x "0220", height "0500" and width "0600" give xMin = twipConvert(100)
        ' = 8, yMin = 8, yMax = twipConvert(700) = 57 and xMax = twipConvert(800) = 65, so the
        ' rectangle is (8, 8, 57, 49). The coordinate fields must be numeric or CType throws.
        xMin = twipConvert(CType(bereichsInfoSerialisiert.Substring(26, 4), Integer) - 120)
        yMin = twipConvert(CType(bereichsInfoSerialisiert.Substring(22, 4), Integer) - 240)
        yMax = twipConvert(CType(bereichsInfoSerialisiert.Substring(22, 4), Integer) - 240 + 100 _
                        + CType(bereichsInfoSerialisiert.Substring(30, 4), Integer))
        xMax = twipConvert(CType(bereichsInfoSerialisiert.Substring(26, 4), Integer) - 120 + 100 _
                        + CType(bereichsInfoSerialisiert.Substring(34, 4), Integer))
        Me.Bereich = New Rectangle(xMin, yMin, xMax - xMin, yMax - yMin)
        Me.Beschreibung = bereichsInfoSerialisiert.Substring(39).Trim
    End Sub
    Public Property Nummer As Integer
    Public Property AufrufArt As AufrufartenBild
    Public Property Aufruf As String
    Public Property Bereich As Rectangle
    Public Property Beschreibung As String
    Public ReadOnly Property TabellenAufrufe As List(Of TabellenAufruf)
        Get
            Return Me._tabellenAufrufe
        End Get
    End Property
    Public ReadOnly Property ArtikelBildVorhanden() As Boolean
        Get
            Return Not String.IsNullOrEmpty(Me.ArtikelBildNummer)
        End Get
    End Property
    Friend Property ArtikelBildNummer As String

    ' Ändert die Abmessungen eines einzelnen Punktes
    Private Shared Function twipConvert(ByVal twipsPoint As Integer) As Integer
        ' Divides by 1440 twips per inch and multiplies by 96 pixels per inch and by the factor
        ' 1.213128. The Double result is converted back to Integer with rounding, so 1440 becomes
        ' 116.
        Return twipsPoint * 96 * 1.213128 / 1440
    End Function

    ' Funktion um der Liste der Tabellenaufrufe einen solchen hinzuzufügen
    Friend Sub TabellenEintragHinzufügen(ByVal zeile As String)
        Dim siTA As New TabellenAufruf
        ' Reads a 40-character record: 2-3 entry number, 4-18 label, 19-37 call, and 38 onward
        ' type letter; the caller has already matched the leading two area digits. An unknown
        ' letter leaves Aufrufart at its default.
        If Not Integer.TryParse(zeile.Substring(2, 2), siTA.Nummer) Then siTA.Nummer = 0
        siTA.Bezeichnung = zeile.Substring(4, 15).Trim
        siTA.Aufruf = zeile.Substring(19, 19).Trim
        Select Case zeile.Substring(38).Trim.ToUpper
            Case "A"
                siTA.Aufrufart = AufrufartenMenü.Artikel
            Case "R"
                siTA.Aufrufart = AufrufartenMenü.Referenznummer
            Case "I"
                siTA.Aufrufart = AufrufartenMenü.Inhaltsverzeichnis
            Case "L"
                siTA.Aufrufart = AufrufartenMenü.Parameterstückliste
            Case "S"
                siTA.Aufrufart = AufrufartenMenü.Stückliste
            Case "B"
                siTA.Aufrufart = AufrufartenMenü.Bild
            Case "T"
                siTA.Aufrufart = AufrufartenMenü.Text
            Case "P"
                siTA.Aufrufart = AufrufartenMenü.Programm
        End Select
        Me.TabellenAufrufe.Add(siTA)
    End Sub

End Class

Class Katalogsbild
    Private _bereiche As New List(Of Bereich)
    Public Sub New()
        Me.Bild = New Bitmap(458, 329, PixelFormat.Format24bppRgb)
    End Sub

    Public Property Bild As Image
    Public Property Name As String
    Public ReadOnly Property Bereiche As List(Of Bereich)
        Get
            Return Me._bereiche
        End Get
    End Property
    Public Property vorheringesBild As Katalogsbild

    ' Liefert den zutreffenden Bereich
    Friend Function BestimmeBereich(ByVal p As Point) As Bereich
        ' Returns the first region in list order whose rectangle holds the point, so with overlaps
        ' the earlier record wins. Rectangle.Contains excludes the right and bottom edges, and no
        ' hit gives Nothing.
        For Each siBereich As Bereich In Me.Bereiche
            If siBereich.Bereich.Contains(p) Then
                Return siBereich
            End If
        Next
        Return Nothing
    End Function

    ' Füllt die Liste der Bereiche
    Public Sub GeneriereBereiche(ByVal bildfelder As String)
        If String.IsNullOrEmpty(bildfelder) Then Exit Sub
        ' Adds to the existing regions instead of replacing them; empty lines, such as the one
        ' after a trailing linefeed, are skipped.
        Dim bildfelderTabelle() = bildfelder.Split(vbLf.ToCharArray)
        Dim aufrufFeld As String
        For i As Integer = 0 To bildfelderTabelle.Length - 1
            aufrufFeld = bildfelderTabelle(i)
            If String.IsNullOrEmpty(aufrufFeld) Then Continue For
            Me._bereiche.Add(New Bereich(aufrufFeld))
        Next
    End Sub

    ' Füllt die zugeordneten Bereiche mit den Tabelleninformationen
    Public Sub GeneriereAufrufFelderTabelle(ByVal aufrufTabelle As String)
        Dim ft As New List(Of String)
        ' A trailing rest shorter than 40 characters is dropped. Each record goes to every region
        ' with that number, and a non-numeric area prefix makes CInt throw.
        While aufrufTabelle.Length >= 40
            ft.Add(aufrufTabelle.Substring(0, 40))
            aufrufTabelle = aufrufTabelle.Substring(40)
        End While
        For Each se As String In ft
            For Each siBereich As Bereich In Me.Bereiche
                If siBereich.Nummer = CInt(se.Substring(0, 2)) Then siBereich.TabellenEintragHinzufügen(se)
            Next
        Next
    End Sub
End Class

Class TabellenAufruf
    Friend Property Bezeichnung As String
    Friend Property Nummer As Integer
    Friend Property Aufrufart As AufrufartenMenü
    Public Property Aufruf As String
    Public ReadOnly Property ArtikelBildVorhanden() As Boolean
        Get
            Return Not String.IsNullOrEmpty(Me.ArtikelBildNummer)
        End Get
    End Property
    Public Property ArtikelBildNummer As String
End Class
