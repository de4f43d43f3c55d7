' Shows a dialog listing the flat-rate articles (iArt = 0) from the settings list that pass a
' category filter for the current order, and lets the user tick rows and enter quantities in a
' C1FlexGrid. On load the window layout is restored from the registry and the grid is filled; on
' closing the layout is written back. The key handler, AfterEdit and the up/down buttons keep the
' "OK" tick and the "Menge" quantity in step: setting a quantity ticks a row, and clearing it
' unticks the row. "Übernehmen" raises ArtikelAuswahlRückgabe with one cls_Artikel/quantity pair
' per ticked row, then resets every row without closing the form, so selections can be handed over
' repeatedly.
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

Public Class frmPauschalartikelInPosition

    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
        Friend myAuftragID As Integer = -1
        ''' <summary>
        ''' The order whose Kategorie drives showWegenKategorienFilter; it must be set before Load
        ''' runs, because the grid is filled from it.
        ''' </summary>
        Friend myObjAuftrag As cls_Auftrag
        Friend iHistoryDaten As Integer = 0
        Private GridComplete As Boolean = True

    ''' <summary>
    ''' Raised by but_Übernehmen_Click with every ticked row, including rows whose quantity could
    ''' not be parsed and was passed as 0.
    ''' </summary>
    Public Event ArtikelAuswahlRückgabe(ByVal sender As Object, ByVal e As bnMOBArtAuswahl.ArtAuswahlEventArgs)

    Public BstLagerPos_Uebernommen As Boolean = False

    ''' <summary>
    ''' Only stores the references it is given; the grid is filled later in Load, so nothing here
    ''' touches Grid_Artikel.
    ''' </summary>
    Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal iMyAuftragID As Integer, ByVal oMyMontageauftrag As cls_Auftrag, ByVal iHistoryDaten As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        myAuftragID = iMyAuftragID
        myObjAuftrag = oMyMontageauftrag
        Me.iHistoryDaten = iHistoryDaten

    End Sub

    Private Sub frmPauschalartikelInPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the same key as FormToRegistry in FormClosing, so the layout saved on close is what
        ' is restored here.
        clsRegistry.FormFromRegistry(Me, "bnMOBPauschalartikel", True)
        AktualisiereGrid()
    End Sub

    Private Sub frmPauschalartikelInPosition_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bnMOBPauschalartikel", True)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from objSettings. Row 0 is the header, so data rows start at 1, and
    ''' iArtzähler tracks the index of the row just added, because filtered-out articles add no row.
    ''' </summary>
    Private Sub AktualisiereGrid()

        Dim myList As List(Of clsMOBPauschalartikel) = objSettings.PSCPauschalartikelliste.lPauschalartikel

        ' Clears only when data rows exist beyond the header row.
        If Grid_Artikel.Rows.Count > 1 Then
            clsFunctions.ClearGrid(Grid_Artikel)
        End If

        ' Painting is suspended during the bulk fill and switched back on at the end of the
        ' method.
        Grid_Artikel.Redraw = False

        Dim iArtzähler As Integer = 1

        For Each myArtikel As clsMOBPauschalartikel In myList
            If myArtikel.iArt = 0 Then

                If showWegenKategorienFilter(myObjAuftrag, myArtikel) Then

                    Dim oGridRow As Row = Grid_Artikel.Rows.Add()

                    'prüfen ob Pflicht
                    Dim bAngehakt As Boolean = False
                    Dim iStandardmenge As Integer = 0

                    ' iAktionBeiFehlen 1 (warning) and 2 (mandatory) both pre-tick the row with
                    ' quantity 1, so required articles are selected by default.
                    If myArtikel.iAktionBeiFehlen > 0 Then
                        bAngehakt = True
                        iStandardmenge = 1
                    End If

                    Grid_Artikel.SetData(iArtzähler, "OK", bAngehakt, True)
                    If iStandardmenge > 0 Then
                        Grid_Artikel.SetData(iArtzähler, "Menge", iStandardmenge, True)
                    End If

                    Dim sBereich As String = ""
                    Dim sArtikel As String = ""
                    Dim sSchluessel As String = ""
                    Dim sKurztext1 As String = ""
                    Dim sKurztext2 As String = ""
                    Dim sMengeneinheit As String = ""
                    Dim i_Kostenart As Integer = 90
                    ' Numbers longer than four characters are split: "ABCD123" gives Bereich
                    ' "ABCD" and Artikel "123", and texts, unit and cost type come from the
                    ' catalogue. Numbers of four or fewer characters are treated as manual
                    ' articles, whose texts come from the list entry, and ArtikelNr, Bereich and
                    ' Schluessel stay empty.
                    If myArtikel.sArtikelnr.Length > 4 Then
                        sBereich = myArtikel.sArtikelnr.Substring(0, 4)
                        sArtikel = myArtikel.sArtikelnr.Substring(4, myArtikel.sArtikelnr.Length - 4)
                        sSchluessel = myArtikel.sArtikelnr

                        Dim objArtikel As cls_Artikel = clsFunctions.getArtikel(sArtikel, sBereich)
                        sKurztext1 = objArtikel.Kurztext1
                        sKurztext2 = objArtikel.Kurztext2
                        sMengeneinheit = objArtikel.Mengeneinheit
                        i_Kostenart = objArtikel.Kostenart
                    Else
                        sKurztext1 = myArtikel.sManArtikelKurztext1
                        sKurztext2 = myArtikel.sManArtikelKurztext2
                        sMengeneinheit = myArtikel.sManArtikelEinheit
                        i_Kostenart = myArtikel.iManArtikelKostenart
                    End If

                    ' The empty Bereich and ArtikelNr of manual articles are what
                    ' but_Übernehmen_Click later uses (key length 4 or less) to tell them apart
                    ' from catalogue articles.
                    Grid_Artikel.SetData(iArtzähler, "ArtikelNr", sArtikel, False)
                    Grid_Artikel.SetData(iArtzähler, "Bereich", sBereich, False)
                    Grid_Artikel.SetData(iArtzähler, "Schluessel", sSchluessel, False)
                    ' Both short texts are stored in one cell, separated by a line break;
                    ' but_Übernehmen_Click splits them apart again for manual articles.
                    Grid_Artikel.SetData(iArtzähler, "Artikeltext", sKurztext1 + ControlChars.NewLine + sKurztext2, False)
                    Grid_Artikel.SetData(iArtzähler, "Bezeichnung", myArtikel.sBezeichnung, False)

                    Dim sBemerkung As String = myArtikel.sBemerkung
                    ' The row's remark is extended with a note on what happens if the article is
                    ' not recorded; other values add nothing.
                    If myArtikel.iAktionBeiFehlen = 1 Then
                        sBemerkung = sBemerkung & ControlChars.NewLine & "Bei Nichterfassung: WARNUNG vor Auftragsabschluss"
                    ElseIf myArtikel.iAktionBeiFehlen = 2 Then
                        sBemerkung = sBemerkung & ControlChars.NewLine & "PFLICHTARTIKEL - Kein Auftragsabschluss ohne Erfassung möglich"
                    Else
                    End If

                    Grid_Artikel.SetData(iArtzähler, "Bemerkung", sBemerkung, False)
                    Grid_Artikel.SetData(iArtzähler, "Einheit", sMengeneinheit, False)
                    ' For manual articles this is read back as the Kostenart of the article built
                    ' in but_Übernehmen_Click.
                    Grid_Artikel.SetData(iArtzähler, "KA", i_Kostenart, False)


                    iArtzähler = iArtzähler + 1

                End If
            End If
        Next


        Grid_Artikel.Redraw = True


    End Sub

    Private Sub Grid_Artikel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid_Artikel.KeyDown

        Dim iSpaltenindex As Integer = Grid_Artikel.Cols.IndexOf("Menge")

        ' RowSel 0 is the header row, so keys are ignored unless a data row is selected.
        If (Grid_Artikel.RowSel >= 1) Then

            ' Eingaben in Menge erfolgt automatisch Selektierung
            If ((e.KeyValue >= 48) And (e.KeyValue <= 57)) Or ((e.KeyValue >= 96) And (e.KeyValue <= 105)) Then
                Grid_Artikel.Select(Grid_Artikel.RowSel, iSpaltenindex, Grid_Artikel.RowSel, iSpaltenindex)
                Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", True, False)
            End If

            ' Clear, Delete and Backspace untick the row and blank its quantity, so it is left out
            ' of the selection.
            If (e.KeyCode = System.Windows.Forms.Keys.Clear) Or (e.KeyCode = System.Windows.Forms.Keys.Delete) Or (e.KeyCode = System.Windows.Forms.Keys.Back) Then

                Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", False, False)
                Grid_Artikel.SetData(Grid_Artikel.RowSel, "Menge", "", False)

            End If

            ' Enter on a row without a quantity jumps to its Menge cell and ticks it; a row that
            ' already has a quantity is left unchanged.
            If (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Enter) Then

                If Grid_Artikel.GetData(Grid_Artikel.RowSel, "Menge") Is Nothing Then
                    Grid_Artikel.Select(Grid_Artikel.RowSel, iSpaltenindex, Grid_Artikel.RowSel, iSpaltenindex)
                    Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", True, False)
                Else
                    If Grid_Artikel.GetData(Grid_Artikel.RowSel, "Menge").ToString = "" Then
                        Grid_Artikel.Select(Grid_Artikel.RowSel, iSpaltenindex, Grid_Artikel.RowSel, iSpaltenindex)
                        Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", True, False)
                    End If
                End If

            End If

            If e.KeyCode = Keys.Escape Then

            End If
        End If


    End Sub

    ''' <summary>
    ''' Reacts only to edits of the OK column. Ticking a row with no quantity sets "1"; unticking
    ''' blanks any quantity, so a ticked row always has a quantity and an unticked row none.
    ''' </summary>
    Private Sub Grid_Artikel_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Artikel.AfterEdit

        Dim iColMakiert As Integer = Grid_Artikel.Cols.IndexOf("OK")

        If e.Col = iColMakiert Then
            If Grid_Artikel.GetData(e.Row, "OK") = True Then
                If Grid_Artikel.GetData(e.Row, "Menge") Is Nothing Then
                    Grid_Artikel.SetData(e.Row, "Menge", "1", False)
                Else
                    If Grid_Artikel.GetData(e.Row, "Menge").ToString = "" Then
                        Grid_Artikel.SetData(e.Row, "Menge", "1", False)
                    End If
                End If
            Else
                If Grid_Artikel.GetData(e.Row, "Menge") Is Nothing Then
                Else
                    Grid_Artikel.SetData(e.Row, "Menge", "", False)
                End If
            End If
        End If

    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        Me.Close()
    End Sub

    Private Sub but_Übernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Übernehmen.Click


        Dim oArtikelAuswahlen As New bnMOBArtAuswahl.ArtAuswahlEventArgs()

        ' Walks all data rows from 1, skipping the header, and collects only the rows whose OK
        ' cell is True.
        For iArtzähler As Integer = 1 To Grid_Artikel.Rows.Count - 1
            If Grid_Artikel.GetData(iArtzähler, "OK") = True Then

                ' A missing or unparsable quantity leaves iMenge at 0, and the row is still added
                ' to the selection.
                Dim iMenge As Decimal = 0
                If Not Grid_Artikel.GetData(iArtzähler, "Menge") Is Nothing Then
                    Decimal.TryParse(Grid_Artikel.GetData(iArtzähler, "Menge").ToString, iMenge)
                End If

                Dim sArtikelNr As String = Grid_Artikel.GetData(iArtzähler, "Artikelnr").ToString
                Dim sBereich As String = Grid_Artikel.GetData(iArtzähler, "Bereich").ToString
                ' Rebuilt from the grid cells; manual rows have empty Bereich and ArtikelNr, so
                ' the key length of 4 or less selects the manual branch.
                Dim sSchlüssel As String = sBereich + sArtikelNr
                Dim oMyArtikel As cls_Artikel = Nothing
                If sSchlüssel.Length > 4 Then
                    oMyArtikel = clsFunctions.getArtikel(Grid_Artikel.GetData(iArtzähler, "Artikelnr").ToString, Grid_Artikel.GetData(iArtzähler, "Bereich").ToString)
                Else
                    'manueller Artikel

                    oMyArtikel = New cls_Artikel
                    ' Manual articles get the "_man" marker as Bereich and Schluessel and an empty
                    ' article number; their data is taken from the grid row instead of the
                    ' catalogue.
                    oMyArtikel.Bereich = "_man"
                    oMyArtikel.Artikelnummer = ""
                    oMyArtikel.Schluessel = "_man"

                    Dim sArtikeltext As String = Grid_Artikel.GetData(iArtzähler, "Artikeltext").ToString
                    Dim sKurztext1 As String = ""
                    Dim sKurztext2 As String = ""

                    ' Recovers the two short texts joined with a line break when the grid was
                    ' filled. Each part is cut to 40 characters and stripped of any leftover
                    ' CR/LF, so neither text carries a line break.
                    Dim sArikeltextZeilen As String() = sArtikeltext.Split(ControlChars.CrLf)
                    If sArikeltextZeilen.Length > 0 Then
                        sKurztext1 = sArikeltextZeilen(0)
                        If sKurztext1.Length > 40 Then
                            sKurztext1 = sKurztext1.Substring(0, 40)
                        End If
                        sKurztext1 = sKurztext1.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                    End If

                    If sArikeltextZeilen.Length > 1 Then
                        sKurztext2 = sArikeltextZeilen(1)
                        If sKurztext2.Length > 40 Then
                            sKurztext2 = sKurztext2.Substring(0, 40)
                        End If
                        sKurztext2 = sKurztext2.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                    End If

                    Dim sMengeneinheit As String = Grid_Artikel.GetData(iArtzähler, "Einheit").ToString()
                    Dim sKA As String = Grid_Artikel.GetData(iArtzähler, "KA").ToString()
                    Dim iKA As Integer = 90
                    Integer.TryParse(sKA, iKA)

                    oMyArtikel.Kurztext1 = sKurztext1
                    oMyArtikel.Kurztext2 = sKurztext2
                    oMyArtikel.Mengeneinheit = sMengeneinheit
                    oMyArtikel.Kostenart = iKA

                End If

                Dim oMyArtikelAuswahlEvent As New cls_ArtikelAuswahl
                oMyArtikelAuswahlEvent.Menge = iMenge
                oMyArtikelAuswahlEvent.Artikel = oMyArtikel
                oArtikelAuswahlen.ArtikelAuswahl.Add(oMyArtikelAuswahlEvent)

            End If
        Next

        ' The receivers get the whole selection in one event; the form itself stays open.
        RaiseEvent ArtikelAuswahlRückgabe(Me, oArtikelAuswahlen)


        'Menge ihre Werte nehmen und alle anderen zurücksetzen
        For iArtzähler As Integer = 1 To Grid_Artikel.Rows.Count - 1

            Grid_Artikel.SetData(iArtzähler, "OK", False, False)
            Grid_Artikel.SetData(iArtzähler, "Menge", "", False)

        Next

    End Sub

    ''' <summary>
    ''' Adds 1 to the quantity of the selected row: "2" becomes 3, and an empty or unparsable cell
    ''' becomes 1.
    ''' </summary>
    Private Sub but_ArtikelMengeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_ArtikelMengeUp.Click

        If (Grid_Artikel.RowSel >= 1) Then


            Dim sWert As String = Grid_Artikel.GetData(Grid_Artikel.RowSel, "Menge")
            Dim dWert As Decimal = Nothing

            If Decimal.TryParse(sWert, dWert) Then
                dWert = dWert + 1
            Else
                dWert = 1
            End If

            Grid_Artikel.SetData(Grid_Artikel.RowSel, "Menge", dWert, False)

            Dim dAnzahlWert As Decimal

            ' The new value is parsed again so the tick follows it: zero unticks the row, anything
            ' else ticks it.
            If Decimal.TryParse(dWert, dAnzahlWert) Then
                If dAnzahlWert = 0 Then
                    Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", False, False)
                Else
                    Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", True, False)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Subtracts 1 with no lower bound: "1" becomes 0 and unticks the row, while an empty cell
    ''' becomes -1, which counts as non-zero and ticks the row.
    ''' </summary>
    Private Sub but_ArtikelMengeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_ArtikelMengeDown.Click

        If (Grid_Artikel.RowSel >= 1) Then


            Dim sWert As String = Grid_Artikel.GetData(Grid_Artikel.RowSel, "Menge")
            Dim dWert As Decimal = Nothing

            If Decimal.TryParse(sWert, dWert) Then
                dWert = dWert - 1
            Else
                dWert = -1
            End If

            Grid_Artikel.SetData(Grid_Artikel.RowSel, "Menge", dWert, False)

            Dim dAnzahlWert As Decimal

            If Decimal.TryParse(dWert, dAnzahlWert) Then
                If dAnzahlWert = 0 Then
                    Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", False, False)
                Else
                    Grid_Artikel.SetData(Grid_Artikel.RowSel, "OK", True, False)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Decides whether a list entry is shown for the order, comparing categories case-insensitively
    ''' after ToUpper. A non-empty "yes" list takes precedence and ends the check: the entry is
    ''' shown only when the order category exactly equals one of its ';'-separated items. Otherwise
    ''' a non-empty "no" list hides the entry on a match. With both lists empty the entry is always
    ''' shown.
    ''' </summary>
    Private Function showWegenKategorienFilter(ByRef myAuftrag As cls_Auftrag, ByRef myPSC As clsMOBPauschalartikel) As Boolean

        ' Rückgabe: Anzeige == true, definiert auch Ort wo eingetragen
        Dim bAnzeigeTmp As Boolean = True

        Dim ja As String = myPSC.sGueltigJaBeiKategorien.ToUpper
        Dim nein As String = myPSC.sGueltigNeinBeiKategorien.ToUpper

        Dim sAuftragskategorie As String = myAuftrag.Kategorie.ToUpper

        ' Example: ja "MONT;SERV" and category "serv" become "SERV", which matches the second
        ' item, so the entry is shown. Items are not trimmed, so "MONT; SERV" would yield " SERV"
        ' and no match.
        If ja <> "" Then

            bAnzeigeTmp = False

            ' Filter definiert
            If sAuftragskategorie <> "" Then
                ' Auftragskategorie muss in der Liste vorkommen, wenn nicht, bAnzeige = False
                Dim kategorie As String() = ja.Split(";")
                If kategorie Is Nothing Then
                Else
                    If kategorie.Length < 1 Then
                    Else
                        For Each s As String In kategorie
                            If sAuftragskategorie = s Then
                                bAnzeigeTmp = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            Else
                ' Auftragskategorie ist nicht defioniert, kann nicht in Liste enthalten sein, daher bAnzeige = false
            End If

            Return bAnzeigeTmp

        End If

        ' Reached only when the "yes" list is empty; an order without a category cannot match, so
        ' it keeps the entry visible.
        If nein <> "" Then

            bAnzeigeTmp = True

            ' Filter bEI KATEGORIE x NICHT EINTRAGEN 
            If sAuftragskategorie <> "" Then
                ' Auftragskategorie muss in der Liste nicht vorkommen, wenn doch, bAnzeige = False
                Dim kategorie As String() = nein.Split(";")
                If kategorie Is Nothing Then
                Else
                    If kategorie.Length < 1 Then
                    Else
                        For Each s As String In kategorie
                            If sAuftragskategorie = s Then
                                bAnzeigeTmp = False
                                Exit For
                            End If
                        Next
                    End If
                End If
            Else
                ' Auftragskategorie ist nicht defioniert, kann nicht in Liste nicht enthalten sein, daher bAnzeige = true
            End If

            Return bAnzeigeTmp
        End If

        ' Both filter lists empty: the entry is shown for every order.
        Return bAnzeigeTmp


    End Function


End Class
