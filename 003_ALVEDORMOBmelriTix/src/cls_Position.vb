''' <summary>
''' Haupklasse der Positionen sowie der Kalkulation
''' </summary>
''' <remarks></remarks>
Public Class cls_Position
    Implements ICloneable

    ''' <summary>
    ''' Fixed by the constructor and exposed read-only, so a position's kind cannot change after
    ''' creation.
    ''' </summary>
    Private _PosArt As enPosArt


    Public ReadOnly Property PosArt() As enPosArt
        Get
            Return Me._PosArt
        End Get
    End Property

    ''' <summary>
    ''' cls_Positionen builds and reads this as the project number space-padded to 15 characters
    ''' followed by the display number, e.g. "4711" plus 11 spaces plus "003".
    ''' </summary>
    Public PosKey As String = ""
    Public PosSaNT As Integer = 0
    Public PosMenge As Decimal = 0
    Public PosAufmMenge As Decimal = 0
    ''' <summary>
    ''' Divisor for all per-unit prices and times in upd_Artikel. It starts at 1 so an unset
    ''' value divides by one.
    ''' </summary>
    Public PosPEinh As Decimal = 1
    Public PosMatM As Decimal = 0
    Public PosMatZ As Decimal = 0
    Public PosMat As Decimal = 0
    Public PosZubM As Decimal = 0
    Public PosZubZ As Decimal = 0
    Public PosZub As Decimal = 0
    Public PosLohnW As Decimal = 0
    Public PosLohnB As Decimal = 0
    Public PosLohnM As Decimal = 0
    Public PosLohn As Decimal = 0
    Public PosEP As Decimal = 0
    Public PosGP As Decimal = 0
    Public PosAZtBNetto As Decimal = 0
    Public PosAZtWNetto As Decimal = 0
    Public PosKoArt As Integer = 90
    Public PosNMatM As Decimal = 0
    Public PosNMatZ As Decimal = 0
    Public PosNMat As Decimal = 0
    Public PosNZubM As Decimal = 0
    Public PosNZubZ As Decimal = 0
    Public PosNZub As Decimal = 0
    Public PosVK1 As Decimal = 0
    Public PosVK2 As Decimal = 0
    Public PosVK3 As Decimal = 0
    Public PosBrutto As Decimal = 0
    Public PosAZtW As Decimal = 0
    Public PosAZtB As Decimal = 0
    Public PosAZt As Decimal = 0
    Public PosMwst As Decimal = 0
    Public PosDatErfas As Date
    Public PosDatAend As Date
    Public PosDatKalk As Date
    Public PosProj As String = ""
    Public PosTitel As String = ""
    Public PosNr As String = ""
    Public PosUNr As String = ""
    Public PosSaKZ As String = ""
    Public PosSaSZ As String = ""
    Public PosZsKZ As String = ""
    Public PosTexKZ As String = ""
    Public PosArtNr As String = ""
    Public PosEinh As String = ""
    Public PosText1 As String = ""
    Public PosText2 As String = ""
    Public PosLText As String = ""
    Public PosZTab As String = ""
    Public PosAZtEH As String = "Minuten"
    Public PosKalkMerk As String = ""
    Public PosVonErfas As String = ""
    Public PosVonAend As String = ""
    Public PosVerarb As String = ""


    Public BruttoByIncl As Decimal = 0


    Public CheckDate As Date
    Public LvSeite As Integer = 0
    Public UPosDrucken As Boolean = True
    Public PosNachlass As Decimal = 0

    Public DelNotiz As Decimal = 0
    Public LtDrucken As Boolean = True
    Public AufmassZeile As String = ""
    Public PosInfo As String = ""
    Public PosKeyORG As String = ""
    Public CheckDateORG As Date
    Public PosSync As String = ""

    ''' <summary>
    ''' cls_Positionen declares its own enPosArt with the same members; the two are separate
    ''' types.
    ''' </summary>
    Enum enPosArt
        Regie = 0
        Projekt = 1
        Wartung = 2
        Bestellung = 3
        Montageauftrag = 4
        ' Position kinds that callers pass; PosArt is not read, so they share the order's value.
        Montage = 4 : Material = 4 : Standard = 4 : Text = 4 : pos_Textposition = 4 : Zusatzposition = 4
        enExtern = 4 : kalkulation = 4 : Antizipiert = 4 : Leistung = 1
    End Enum

    Sub New(ByVal ePositionsArt As enPosArt)
        Me._PosArt = ePositionsArt
    End Sub

    ''' <summary>
    ''' Aktualisierung des Positionsdatensatzes nach Auswahl eines Artikels aus den Hausdatenbeständen
    ''' </summary>
    ''' <param name="dMenge"></param>
    ''' <param name="Artikel"></param>
    ''' <param name="sEditUser"></param>
    ''' <param name="iPreisEPHerkunft">
    ''' 0 = VkPreisBrutto <br />
    ''' 1 = VkPreis1 <br />
    ''' 2 = VkPreis2 <br />
    ''' 3 = VkPreis3 <br />
    ''' </param>
    ''' <remarks></remarks>
    Public Sub upd_Artikel(ByVal dMenge As Decimal, ByVal Artikel As cls_Artikel, ByVal sEditUser As String, ByVal iPreisEPHerkunft As Integer) 'SI2318


        ' Overwrites quantity, texts, article number and every price and time share from the
        ' article. All surcharge parts are reset to 0.
        Me.PosMenge = dMenge
        Me.PosEinh = Artikel.Mengeneinheit
        Me.PosPEinh = Artikel.Preiseinheit
        Me.PosArtNr = CStr(Artikel.Bereich & Artikel.Artikelnummer)
        Me.PosText1 = Artikel.Kurztext1
        Me.PosText2 = Artikel.Kurztext2
        Me.PosLText = Artikel.Langtext
        Me.PosKoArt = CInt(Artikel.Kostenart)
        ' "P" marks an article position. getNextPosNr in cls_Positionen numbers "P" rows that
        ' have no PosNr from the tail of PosKey.
        Me.PosSaKZ = "P"
        Me.PosSaSZ = "N"
        Me.PosArtNr = CStr(Artikel.Bereich & Artikel.Artikelnummer)
        Me.LtDrucken = True
        Me.CheckDate = Date.Now
        Me.PosDatAend = Date.Now
        Me.PosVonAend = sEditUser

        ' Catalogue prices are per Preiseinheit, so each is divided down to a single unit. For
        ' example, BruttoPreis 250 per 100 pieces gives PosMatM 2.5. A price unit of 0 takes
        ' the prices unchanged instead of dividing by zero.
        If Artikel.Preiseinheit <> 0 Then
            ' Only the material share depends on iPreisEPHerkunft. Any value outside 1 to 3
            ' falls back to BruttoPreis. PosBrutto and PosVK1 to PosVK3 are stored from the
            ' article in every case.
            Select Case iPreisEPHerkunft
                Case 0
                    Me.PosMatM = (Artikel.BruttoPreis / Artikel.Preiseinheit) 'SI2318
                Case 1
                    Me.PosMatM = (Artikel.VkPreis1 / Artikel.Preiseinheit) 'SI2318
                Case 2
                    Me.PosMatM = (Artikel.VkPreis2 / Artikel.Preiseinheit) 'SI2318
                Case 3
                    Me.PosMatM = (Artikel.VkPreis3 / Artikel.Preiseinheit) 'SI2318
                Case Else
                    Me.PosMatM = (Artikel.BruttoPreis / Artikel.Preiseinheit) 'SI2318
            End Select
            Me.PosMatZ = 0
            Me.PosMat = Me.PosMatM + Me.PosMatZ
            Me.PosNMatM = CDec(Artikel.NettoPreis / Artikel.Preiseinheit) 'SI2318
            Me.PosNMatZ = 0
            Me.PosNMat = Me.PosNMatM + Me.PosNMatZ
            Me.PosZubM = CDec(Artikel.ZubehorPreis / Artikel.Preiseinheit) 'SI2318
            Me.PosZubZ = 0
            Me.PosZub = Me.PosZubM + Me.PosZubZ
            Me.PosLohnW = (Artikel.VkPreisWerkstatt / Artikel.Preiseinheit) 'SI2318
            Me.PosLohnB = (Artikel.VkPreisMontage / Artikel.Preiseinheit) 'SI2318
            Me.PosLohnM = (Artikel.VkPreisDemontage / Artikel.Preiseinheit) 'SI2318
            Me.PosLohn = Me.PosLohnW + Me.PosLohnB + Me.PosLohnM 'SI2318
            ' The net material price is not part of EP. For example, Mat 2.5 plus Zub 0.5 plus
            ' Lohn 1.0 gives EP 4.0; with PosMenge 40, PosGP is 160.
            Me.PosEP = Me.PosMat + Me.PosZub + Me.PosLohn
            Me.PosVK1 = (Artikel.VkPreis1 / Artikel.Preiseinheit) 'SI2318
            Me.PosVK2 = (Artikel.VkPreis2 / Artikel.Preiseinheit) 'SI2318
            Me.PosVK3 = (Artikel.VkPreis3 / Artikel.Preiseinheit) 'SI2318
            Me.PosBrutto = (Artikel.BruttoPreis / Artikel.Preiseinheit) 'SI2318
            ' Times are per unit like prices. PosAZt adds only workshop and assembly time.
            Me.PosAZtW = (Artikel.WerkstattZt / Artikel.Preiseinheit) 'SI2318
            Me.PosAZtB = (Artikel.MontageZt / Artikel.Preiseinheit) 'SI2318
            Me.PosAZt = Me.PosAZtW + Me.PosAZtB
        Else
            Select Case iPreisEPHerkunft
                Case 0
                    Me.PosMatM = CDec(Artikel.BruttoPreis) 'SI2318
                Case 1
                    Me.PosMatM = CDec(Artikel.VkPreis1) 'SI2318
                Case 2
                    Me.PosMatM = CDec(Artikel.VkPreis2) 'SI2318
                Case 3
                    Me.PosMatM = CDec(Artikel.VkPreis3) 'SI2318
                Case Else
                    Me.PosMatM = CDec(Artikel.BruttoPreis) 'SI2318
            End Select
            Me.PosMatZ = 0
            Me.PosMat = Me.PosMatM + Me.PosMatZ
            Me.PosNMatM = CDec(Artikel.NettoPreis) 'SI2318
            Me.PosNMatZ = 0
            Me.PosNMat = Me.PosNMatM + Me.PosNMatZ
            Me.PosZubM = CDec(Artikel.ZubehorPreis) 'SI2318
            Me.PosZubZ = 0
            Me.PosZub = Me.PosZubM + Me.PosZubZ
            Me.PosLohnW = CDec(Artikel.VkPreisWerkstatt) 'SI2318
            Me.PosLohnB = CDec(Artikel.VkPreisMontage) 'SI2318
            Me.PosLohnM = CDec(Artikel.VkPreisDemontage) 'SI2318
            Me.PosLohn = Me.PosLohnW + Me.PosLohnB + Me.PosLohnM
            Me.PosEP = Me.PosMat + Me.PosZub + Me.PosLohn
            Me.PosVK1 = CDec(Artikel.VkPreis1) 'SI2318
            Me.PosVK2 = CDec(Artikel.VkPreis2) 'SI2318
            Me.PosVK3 = CDec(Artikel.VkPreis3) 'SI2318
            Me.PosBrutto = CDec(Artikel.BruttoPreis) 'SI2318
            Me.PosAZtW = CDec(Artikel.WerkstattZt) 'SI2318
            Me.PosAZtB = CDec(Artikel.MontageZt) 'SI2318
            Me.PosAZt = Me.PosAZtW + Me.PosAZtB
        End If


        ' Runs last so the total uses the EP just computed.
        Me.PosGP = Me.PosEP * Me.PosMenge
    End Sub

    ''' <summary>
    ''' Aktualisierung des Positionsdatensatzes nach Auswahl eines Artikels aus den Hausdatenbeständen<br />
    ''' neu mit Mengen-Eigenschaft der Position<br />
    ''' 05.05.14
    ''' </summary>
    ''' <param name="Artikel"></param>
    ''' <param name="sEditUser"></param>
    ''' <param name="iPreisEPHerkunft">
    ''' 0 = VkPreisBrutto <br />
    ''' 1 = VkPreis1 <br />
    ''' 2 = VkPreis2 <br />
    ''' 3 = VkPreis3 <br />
    ''' </param>
    ''' <remarks></remarks>
    Public Sub upd_Artikel(ByVal Artikel As cls_Artikel, ByVal sEditUser As String, ByVal iPreisEPHerkunft As Integer)
        ' Re-prices from the article while keeping the position's current quantity.
        upd_Artikel(PosMenge, Artikel, sEditUser, iPreisEPHerkunft)
    End Sub


    ''' <summary>
    ''' Aktualisierung der Mengen, ausgelöst durch Mengeneingabe oder Aufmaßerfassung mit Aufmaßmenge>0
    ''' </summary>
    ''' <param name="dPosMenge"></param>
    ''' <param name="sEditUser"></param>
    ''' <remarks></remarks>
    Public Sub upd_PosMenge(ByVal dPosMenge As Decimal, ByVal sEditUser As String)


        ' Only the quantity and total change; EP and all price shares stay as they were.
        Me.PosMenge = dPosMenge
        Me.CheckDate = Date.Now
        Me.PosDatAend = Date.Now
        Me.PosVonAend = sEditUser

        Me.PosGP = Me.PosEP * Me.PosMenge
    End Sub

    ''' <summary>
    ''' Aktualisierung EP manuell oder nach Artikelupdate<br />
    ''' wenn setManuell=true
    ''' </summary>
    ''' <param name="dPosEP"></param>
    ''' <param name="sEditUser"></param>
    ''' <param name="setManuell"></param>
    ''' <remarks></remarks>
    Public Sub upd_PosEP(ByVal dPosEP As Decimal, ByVal sEditUser As String, Optional ByVal setManuell As Boolean = False)
        'setManuell: wenn wir nur EP/GP ändern (bei upd pos Art oder Menge), noch keinen neuen Artikel übernehmen, Ep auch zuweisen, wenn Netto 0 und Zubehör 0.

        Me.PosEP = dPosEP

        'der noch nicht aboptierte Preisanteil wird in der Differenz ermittelt
        'alle Feldinhalte der diese Preisanteile darstellenden Felder gelten als abgeoptierte Preisanteile, auch wenn sie aktuell 0 sind
        Me.PosMat = Me.PosEP - Me.PosZub
        ' The material share takes the whole difference while accessory and surcharges stay
        ' fixed. For example, EP 10, PosZub 2 and PosMatZ 1 give PosMat 8 and PosMatM 7. An EP
        ' below PosZub makes PosMat negative.
        Me.PosMatM = Me.PosMat - Me.PosMatZ

        ' Net prices are copied from the selling prices only while both net values are 0. Once
        ' a net price exists it is kept.
        If Me.PosNMat = 0 And Me.PosNZub = 0 Then
            Me.PosNMat = Me.PosMat
            Me.PosNZub = Me.PosZub
            Me.PosNMatM = Me.PosNMat - Me.PosNMatZ
            Me.PosNZubM = Me.PosNZub - Me.PosNZubZ
        End If

        ' This check runs before setManuell clears the article number. On a manual change to
        ' an article position, the reference prices therefore keep the article's values on
        ' this call.
        If Me.PosArtNr = "" Then
            Me.PosBrutto = Me.PosEP
            Me.PosVK1 = Me.PosEP
            Me.PosVK2 = Me.PosEP
            Me.PosVK3 = Me.PosEP
        End If

        If setManuell Then
            Me.PosArtNr = ""
        End If

        Me.CheckDate = Date.Now
        Me.PosDatAend = Date.Now
        Me.PosVonAend = sEditUser

        ' Recomputed here so any caller of upd_PosEP gets a consistent total.
        Me.PosGP = Me.PosEP * Me.PosMenge
    End Sub


    ''' <summary>
    ''' Aktualisierung GP manuell oder nach Artikelupdate<br />
    ''' wird die Gesamtsumme manuell geändert, ist auch der Einzelpreis neu<br />
    ''' wenn setManuell=true
    ''' </summary>
    ''' <param name="dPosGP"></param>
    ''' <param name="sEditUser"></param>
    ''' <remarks></remarks>
    Public Sub upd_PosGP(ByVal dPosGP As Decimal,
                         ByVal sEditUser As String, Optional ByVal setManuell As Boolean = False)
        Dim dPosEP As Decimal = 0

        ' A quantity of 0 is replaced by 1, so the entered total becomes the unit price. For
        ' example, GP 120 with quantity 8 gives EP 15; with quantity 0 the quantity becomes 1
        ' and EP becomes 120.
        If Me.PosMenge <> 0 Then
            dPosEP = dPosGP / Me.PosMenge
        Else
            Me.PosMenge = 1
            dPosEP = dPosGP
        End If

        'EP-Aktualisierung nach Artikelupdate
        upd_PosEP(dPosEP, sEditUser, setManuell)


        Me.CheckDate = Date.Now
        Me.PosDatAend = Date.Now
        Me.PosVonAend = sEditUser

        ' PosGP is recomputed from the divided EP rather than kept as passed. GP 100 with
        ' quantity 3 gives EP 33.333… and PosGP 99.999…, not exactly 100.
        Me.PosGP = Me.PosEP * Me.PosMenge

    End Sub


    ''' <summary>
    ''' Only the article number changes; prices, timestamps and editor stay as they are.
    ''' </summary>
    Public Sub upd_PosArtNr(ByVal sBereich As String, ByVal sArtikelnummer As String, ByVal sEditUser As String)


        Me.PosArtNr = sBereich & sArtikelnummer

    End Sub

    ''' <summary>
    ''' Aktualisierung der Positionsdaten bezogen auf eine Textposition
    ''' </summary>
    ''' <param name="sPosLText"></param>
    ''' <param name="sEditUser"></param>
    ''' <remarks></remarks>
    Public Sub upd_PosTextposition(ByVal sPosLText As String, ByVal sEditUser As String)


        ' "B" marks a text-only position. Quantity and prices are zeroed so it adds nothing to
        ' totals.
        Me.PosSaKZ = "B"
        Me.PosSaSZ = ""
        Me.PosTexKZ = "0"
        Me.PosMenge = 0
        Me.PosEP = 0
        Me.PosGP = 0
        Me.PosArtNr = ""
        Me.PosText1 = ""
        Me.PosText2 = ""
        Me.PosLText = sPosLText
        Me.LtDrucken = False

        ' The first editor is recorded as creator. In that branch PosVonAend is left
        ' unchanged.
        If Me.PosVonErfas = "" Then
            Me.PosVonErfas = sEditUser
            Me.PosDatErfas = Date.Now
            Me.PosDatAend = Date.Now
        Else
            Me.PosVonAend = sEditUser
            Me.PosDatAend = Date.Now
        End If


    End Sub

    ''' <summary>
    ''' Every field is a value type or a String, so the shallow copy shares no mutable state
    ''' with the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class
