''' <summary>
''' Holds one position of a requirement report as public fields, tied to its report by
''' fk_IDBedarfsmeldung, together with methods that fill it. The two full updates copy quantity,
''' unit, catalogue and article number, texts, cost type and prices into the position, one from a
''' cls_Artikel and one from a cls_Position. Smaller updates change the quantity, the unit price or
''' the article number alone. Every update that sets a quantity writes the same value to both Bedarf
''' and BestMenge.
''' </summary>
Public Class cls_BedarfsPosition
    
    Public ID As Integer = -1
    Public fk_IDBedarfsmeldung As Integer = -1

    Public Katalog As String = ""
    Public ArtNr As String = ""
    Public Kurztext As String = ""
    Public Langtext As String = ""
    Public Rohstoff As Double = 0.0
    Public EP As Decimal = 0.0
    Public EH As String = ""
    Public PreisEH As Integer = 1
    Public Bedarf As Double = 0.0
    Public BestMenge As Double = 0.0
    Public Lagerentnahme As Double = 0.0
    Public BestKatalog As String = ""
    Public BestArtNr As String = ""
    Public Lieferant As String = ""

    Public Art As String = ""
    Public Direkt As Boolean = False
    Public VorgangsArt As Integer = -1
    Public VorgangsNr As String = ""
    Public WAnlagenNr As String = ""

    Public LVPos As String = ""
    Public Liefertermin As String = ""
    Public BestellKEY As String = ""
    Public Uebergeben As Boolean = False

    Public KA As Integer = 90
    Public Kurztext1 As String = ""
    Public Kurztext2 As String = ""
    Public ZuschlagSatz As String = ""
    Public BruttoPreis As Double = 0.0
    Public ZInfo As String = ""
    Public LieferTerminInfo As String = ""
    Public Ansprechpartner As String = ""
    Public PositionsTyp As Integer = 0
    Public Rabatt1 As Double = 0.0
    Public RabattMemo1 As String = ""
    Public Rabatt2 As Double = 0.0
    Public RabattMemo2 As String = ""
    Public Rabatt3 As Double = 0.0
    Public RabattMemo3 As String = ""
    Public IDPSPositionen As String = ""
    Public OrderIndex As Integer = -1
    Public Herkunft As Integer = -1

    Public IDBstLagerBuchungUebergeben As Integer = -1
    Public PosKeyUebergeben As String = ""
    Public VorgangsArtUebergeben As Integer = -1

    Public fi_BestellStatus As Integer = -1
    Public fi_BestellStatusZeitpunkt As DateTime

    ''' <summary>
    ''' Catalogue and article number go into both the requirement fields and the ordering fields,
    ''' and the article's two short texts are joined with a line break.
    ''' </summary>
    Sub upd_Artikel(ByVal dMenge As Decimal,
                    ByVal Artikel As cls_Artikel,
                    ByVal sEditUser As String)

        Me.Bedarf = dMenge
        Me.BestMenge = dMenge

        Me.EH = Artikel.Mengeneinheit

        Me.Katalog = Artikel.Bereich
        Me.ArtNr = Artikel.Artikelnummer

        Me.BestKatalog = Artikel.Bereich
        Me.BestArtNr = Artikel.Artikelnummer

        Me.Kurztext = Artikel.Kurztext1 & vbNewLine & Artikel.Kurztext2
        Me.Langtext = Artikel.Langtext


        Me.KA = Artikel.Kostenart


        Me.PreisEH = Artikel.Preiseinheit
        Me.BruttoPreis = Artikel.BruttoPreis
        ' EP is the price per single unit: a BruttoPreis of 25 with Preiseinheit 100 gives 0.25,
        ' and a price unit of 0 leaves EP equal to the gross price instead of dividing by zero.
        If Artikel.Preiseinheit <> 0 Then
            Me.EP = Artikel.BruttoPreis / Artikel.Preiseinheit
        Else
            Me.EP = Artikel.BruttoPreis
        End If

    End Sub

    Sub upd_Position(ByVal dMenge As Decimal,
                    ByVal Position As cls_Position,
                    ByVal sEditUser As String)

        Me.Bedarf = dMenge
        Me.BestMenge = dMenge

        Me.EH = Position.PosEinh

        ' The first four characters are the catalogue and the rest is the article number, so
        ' "ABCD1234" gives "ABCD" and "1234"; a PosArtNr of four characters or fewer leaves all
        ' four fields unchanged.
        If Position.PosArtNr.Length > 4 Then
            Me.Katalog = Position.PosArtNr.Substring(0, 4)
            Me.ArtNr = Position.PosArtNr.Substring(4)

            Me.BestKatalog = Position.PosArtNr.Substring(0, 4)
            Me.BestArtNr = Position.PosArtNr.Substring(4)
        End If


        Me.Kurztext = Position.PosText1 & vbNewLine & Position.PosText2
        Me.Langtext = Position.PosLText

        Me.KA = Position.PosKoArt

        Me.PreisEH = Position.PosPEinh
        Me.BruttoPreis = Position.PosBrutto
        If Position.PosPEinh <> 0 Then
            Me.EP = Position.PosBrutto / Position.PosPEinh
        Else
            Me.EP = Position.PosBrutto
        End If

        ' LVPos receives the original key only when both keys have at least five characters and
        ' their first five differ; otherwise LVPos keeps whatever value it had.
        If Position.PosKeyORG <> "" Then
            If Position.PosKey.Length >= 5 And Position.PosKeyORG.Length >= 5 Then
                If Position.PosKey.Substring(0, 5) <> Position.PosKeyORG.Substring(0, 5) Then
                    Me.LVPos = Position.PosKeyORG
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reuses the current Bedarf as the quantity, so BestMenge is reset to match Bedarf while the
    ''' article data is refreshed.
    ''' </summary>
    Sub upd_Artikel(ByVal Artikel As cls_Artikel,
                    ByVal sEditUser As String)
        upd_Artikel(Me.Bedarf, Artikel, sEditUser)
    End Sub


    Sub upd_PosBedarf(ByVal dPosBedarf As Decimal, ByVal sEditUser As String)
        Me.Bedarf = dPosBedarf
        Me.BestMenge = dPosBedarf
    End Sub

    Sub upd_PosEP(ByVal dPosEP As Decimal, ByVal sEditUser As String)
        Me.EP = dPosEP
    End Sub

    Sub upd_PosArtNr(ByVal sBereich As String, ByVal sArtikelnummer As String, ByVal sEditUser As String)
        Me.Katalog = sBereich
        Me.ArtNr = sArtikelnummer
        ' A catalogue of "_MAN" in any letter case, or an empty one, clears the ordering
        ' catalogue, ordering article number and supplier; any other catalogue is copied into the
        ' ordering fields as well.
        If sBereich.ToUpper <> "_MAN" And sBereich.ToUpper <> "" Then
            Me.BestKatalog = sBereich
            Me.BestArtNr = sArtikelnummer
        Else
            Me.BestKatalog = ""
            Me.BestArtNr = ""
            Me.Lieferant = ""
        End If

    End Sub

End Class
