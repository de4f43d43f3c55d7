' Drives the tab pages of this user control: switching tabs loads each page's data on first use,
' buttons and double-clicks jump from one grid to a filtered view in another, and two buttons turn
' a selected booking into a zero-quantity position on an existing Bedarfsmeldung.
' Grid_Materialverzeichnis on tab 0 is refilled through setFilterProjektbeleg or
' setFilterArtikelgruppe followed by AktualisiereGrid_Materialverzeichnis, with the source rows
' coming from Grid_Belege and Grid_KumuliertesMaterial. oUnverbautesMaterial is loaded on tab 3 or
' 4, and its items are tied to rows of Grid_Unverbaut by a shared GUID. The isInitialized and
' isGridInitialized flags gate the filter checkboxes, and the bTab*Initial flags are set once a
' page has been loaded.
Imports ALVEDOR.MOB.melriTix
Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds a booking as a new uninstalled-material entry with quantity 0, both as a grid row and
    ''' as an item in oUnverbautesMaterial, then saves. An article counts as already listed when an
    ''' item matches on both ArtNr and Katalog. For example, Katalog "A" with ArtNr "100" is
    ''' rejected if present, but Katalog "B" with ArtNr "100" is added.
    ''' </summary>
    Private Sub Grid_UnverbautAddRow(ByVal oBuchung As cls_ProjektBstLagerBelegBuchung)
        If oBuchung IsNot Nothing Then
            If oUnverbautesMaterial IsNot Nothing Then
                If oUnverbautesMaterial.Items IsNot Nothing Then
                    Dim bElementExist As Boolean = False
                    Dim strIDToShow As String = ""
                    For i = 0 To oUnverbautesMaterial.Items.Count - 1
                        ' On a match, the item's GUID is remembered so the existing grid row can
                        ' be highlighted instead of adding a second one.
                        If oUnverbautesMaterial.Items(i).oBuchung.ArtNr = oBuchung.ArtNr And oUnverbautesMaterial.Items(i).oBuchung.Katalog = oBuchung.Katalog Then
                            bElementExist = True
                            MessageBox.Show("Das ausgewählte Material ist bereits in der Liste enthalten.", "Keine Doppelnennung möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            strIDToShow = oUnverbautesMaterial.Items(i).GUID
                            Exit For
                        End If
                    Next i
                    If bElementExist And strIDToShow <> "" Then
                        ' Grid rows start at 1 because row 0 is the grid's fixed header row, and
                        ' the row is found by its GUID cell rather than by the item's list
                        ' position.
                        For i = 1 To Grid_Unverbaut.Rows.Count - 1
                            If Grid_Unverbaut.GetData(i, "GUID").ToString = strIDToShow Then
                                Grid_Unverbaut.Select(i, 1)
                                Exit For
                            End If
                        Next
                    End If
                    ' A duplicate leaves both the list and the grid unchanged.
                    If bElementExist Then Exit Sub

                End If
            End If
            ' Redraw is switched off so that the row insert, the cell writes and the auto-sizing
            ' show up as one repaint. isGridInitialized is cleared for the same span, so handlers
            ' here that test it, such as the filter checkboxes, stay idle until the row is
            ' complete.
            Grid_Unverbaut.Redraw = False
            Me.isGridInitialized = False
            Dim oResult As C1.Win.C1FlexGrid.Row = Grid_Unverbaut.Rows.Add
            Dim newRow_Index As Integer = Grid_Unverbaut.Rows.Count - 1
            ' One GUID is written into the hidden GUID cell and into the item, which is the only
            ' link between a grid row and its entry in oUnverbautesMaterial.
            Dim oGuid = System.Guid.NewGuid
            Grid_Unverbaut.SetData(newRow_Index, "GUID", oGuid.ToString)
            Grid_Unverbaut.SetData(newRow_Index, "Katalog", oBuchung.Katalog)
            Grid_Unverbaut.SetData(newRow_Index, "ArtNr", oBuchung.ArtNr)
            ' Both short texts are joined with a line break, which makes the cell two lines tall.
            ' AutoSizeRows below makes room for this.
            Grid_Unverbaut.SetData(newRow_Index, "Kurztext", oBuchung.Kurztext1 + vbCrLf + oBuchung.Kurztext2)
            Grid_Unverbaut.SetData(newRow_Index, "MengenEinh", oBuchung.MengenEinh)
            Grid_Unverbaut.SetData(newRow_Index, "Menge", 0)
            Dim oUnverbauteBuchung As New cls_ProjektBstLagerUnverbautesMaterialItem
            oUnverbauteBuchung.GUID = oGuid.ToString
            oUnverbauteBuchung.oBuchung = oBuchung
            oUnverbauteBuchung.dMengeUnverbaut = 0
            oUnverbautesMaterial.Items.Add(oUnverbauteBuchung)
            ' The list is saved right after the item is added, so the stored state already holds
            ' the new entry with quantity 0.
            SaveUnverbautesMaterial()
            Me.Grid_Unverbaut.AutoSizeCols(3)
            Me.Grid_Unverbaut.AutoSizeRows()
            Grid_Unverbaut.Redraw = True
            ' The Menge cell of the new row is selected so the user can type the quantity
            ' directly.
            Me.Grid_Unverbaut.Select(newRow_Index, Grid_Unverbaut.Cols.IndexOf("Menge"))
            Me.isGridInitialized = True
        End If
    End Sub
    ''' <summary>
    ''' Loads each tab's data lazily when the tab is first shown. Tabs 1 and 2 load only while their
    ''' data object is Nothing. Tabs 3 and 4 also reload when their bTab*Initial flag is False, so
    ''' clearing that flag forces a fresh load.
    ''' </summary>
    Private Sub Tab_Bstlager_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab_Bstlager.SelectedIndexChanged
        Select Case Tab_Bstlager.SelectedIndex
            Case 0
                bTab0Initial = True
            Case 1
                If oBstLagerBelege Is Nothing Then
                    ' The wait cursor and status text are set and DoEvents is called so they are
                    ' painted before the blocking load of the document list.
                    Me.Cursor = Cursors.WaitCursor
                    meBase.bnStatusProgressText = "Lade Belegliste"
                    meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.InProgress
                    Application.DoEvents()
                    oBstLagerBelege = clsFunctions.getProjektBstLagerBelege(oProjekt.ProjNr)
                    AktualisiereGrid_Belege()
                    Me.Cursor = Cursors.Arrow
                    meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.OK
                    Application.DoEvents()
                    bTab1Initial = True
                End If

            Case 2
                If oBstLagerKumulierteBuchungen Is Nothing Then
                    loadKumuliertesMaterial()
                    AktualisiereGrid_KumuliertesMaterial()
                    bTab2Initial = True
                End If

            Case 3
                ' The stored text is read from a field whose name is "UM-" plus the project
                ' number, for example "UM-4711" for project 4711. An empty text means nothing has
                ' been saved yet, and the deserializer is not called.
                If oUnverbautesMaterial Is Nothing Or bTab3Initial = False Then
                    Dim Feldbezeichnung As String = "UM-" & oProjekt.ProjNr
                    Dim strInhalt As String = bnMOBBasis.clsFunctions.getGrdFeld(Feldbezeichnung).GrdInhalt

                    If strInhalt <> "" Then
                        Dim oSetting As New clsSettingsManager
                        oUnverbautesMaterial = oSetting.DeSerializeProjektBstLagerUnverbautesMaterial(strInhalt)

                    End If
                    AktualisiereUnverbautesMaterial()

                    bTab3Initial = True
                End If
                ' After loading, a missing list is replaced by an empty one for this project, so
                ' later code such as Grid_UnverbautAddRow can add items to it.
                If oUnverbautesMaterial Is Nothing Then
                    oUnverbautesMaterial = New cls_ProjektBstLagerUnverbautesMaterial
                    oUnverbautesMaterial.ProjNr = oProjekt.ProjNr
                End If
            Case 4
                ' Tab 4 needs oUnverbautesMaterial as well, so it loads the list the same way when
                ' tab 3 has not been opened yet. When the list is already present it is neither
                ' reloaded nor refreshed here.
                If oPositionen Is Nothing Or bTab4Initial = False Then
                    Me.Cursor = Cursors.WaitCursor
                    meBase.bnStatusProgressText = "Lade Leistungsverzeichnis"
                    meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.InProgress
                    Application.DoEvents()
                    If oUnverbautesMaterial Is Nothing Then
                        Dim Feldbezeichnung As String = "UM-" & oProjekt.ProjNr
                        Dim strInhalt As String = bnMOBBasis.clsFunctions.getGrdFeld(Feldbezeichnung).GrdInhalt

                        If strInhalt <> "" Then
                            Dim oSetting As New clsSettingsManager
                            oUnverbautesMaterial = oSetting.DeSerializeProjektBstLagerUnverbautesMaterial(strInhalt)

                        End If
                        AktualisiereUnverbautesMaterial()
                    End If
                    If oUnverbautesMaterial Is Nothing Then
                        oUnverbautesMaterial = New cls_ProjektBstLagerUnverbautesMaterial
                        oUnverbautesMaterial.ProjNr = oProjekt.ProjNr
                    End If
                    AktualisiereLeistungsverzeichnis()
                    Me.Cursor = Cursors.Arrow
                    meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.OK
                    Application.DoEvents()
                    bTab4Initial = True
                End If
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Jumps from the selected material row to its document. It switches to tab 1, which can
    ''' trigger the lazy load there, and then searches Grid_Belege for a row with the same
    ''' ProjektBeleg. When no row matches, tab 1 stays open with the selection unchanged.
    ''' </summary>
    Private Sub but_Beleg_Click(sender As Object, e As EventArgs) Handles but_Beleg.Click
        If Me.Grid_Materialverzeichnis.RowSel > 0 Then
            If Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "ProjektBeleg") IsNot Nothing Then
                If Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "BelegNr") IsNot Nothing Then
                    Dim strProjektBeleg As String = Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "ProjektBeleg").ToString
                    Dim strBelegnr As String = Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "BelegNr").ToString
                    Me.Tab_Bstlager.SelectTab(1)
                    ' DoEvents lets the tab switch and any document load finish before the rows
                    ' are scanned.
                    Application.DoEvents()
                    For i = 1 To Me.Grid_Belege.Rows.Count - 1
                        If Grid_Belege.GetData(i, "ProjektBeleg") IsNot Nothing Then
                            If Grid_Belege.GetData(i, "ProjektBeleg").ToString = strProjektBeleg Then
                                Grid_Belege.Select(i, 1)
                                Grid_Belege.ShowCell(i, 1)
                                Exit Sub
                            End If
                        End If
                    Next
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the booking behind the selected material row to a Bedarfsmeldung as a position with
    ''' quantity 0. checkBedarfsmeldungExists must return True and fill the list, and only its first
    ''' entry receives the position and supplies the delivery date.
    ''' </summary>
    Private Sub but_BSLArtikelAnfordern2_Click(sender As Object, e As EventArgs) Handles but_BSLArtikelAnfordern2.Click
        If Me.Grid_Materialverzeichnis.RowSel > 0 Then
            Dim oListBedmeld As New List(Of cls_BedarfsMeldung)
            If checkBedarfsmeldungExists(oListBedmeld) = False Then Exit Sub
            ' Convert.ToString turns a missing ID into an empty string, so TryParse fails and the
            ' "ID fehlerhaft" message is shown instead of an exception.
            Dim strID As String = Convert.ToString(Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "ID"))
            Dim lngID As Integer = -1
            If Integer.TryParse(strID, lngID) Then
                Dim oBuchung As cls_ProjektBstLagerBelegBuchung = clsFunctions.getProjektBstLagerBelegBuchung(oProjekt.ProjNr, lngID)
                If oBuchung IsNot Nothing Then
                    Dim oBedarf As New cls_BedarfsPosition
                    oBedarf.fk_IDBedarfsmeldung = oListBedmeld(0).ID
                    oBedarf.Katalog = oBuchung.Katalog
                    oBedarf.ArtNr = oBuchung.ArtNr
                    oBedarf.Bedarf = 0
                    oBedarf.BestMenge = 0
                    oBedarf.EH = oBuchung.MengenEinh
                    oBedarf.BestKatalog = oBuchung.Katalog
                    oBedarf.BestArtNr = oBuchung.ArtNr
                    oBedarf.Kurztext = oBuchung.Kurztext1 + vbCrLf + oBuchung.Kurztext2
                    oBedarf.Langtext = ""
                    oBedarf.KA = oBuchung.KoArt
                    oBedarf.LVPos = oBuchung.PosKey
                    oBedarf.PreisEH = oBuchung.PreisEH
                    oBedarf.BruttoPreis = oBuchung.BruttoPrs
                    ' The unit price is the gross price divided by the price unit. For example, a
                    ' gross price of 250 with PreisEH 100 gives EP 2.5, and PreisEH 0 keeps the
                    ' gross price as EP so there is no division by zero.
                    If oBuchung.PreisEH <> 0 Then
                        oBedarf.EP = oBuchung.BruttoPrs / oBuchung.PreisEH
                    Else
                        oBedarf.EP = oBuchung.BruttoPrs
                    End If

                    ' The supplier is taken from the catalog's address, not from the booking.
                    oBedarf.Lieferant = clsFunctions.getKatalog(oBuchung.Katalog).Adresse
                    oBedarf.Liefertermin = oListBedmeld(0).Liefertermin
                    oBedarf.LieferTerminInfo = oListBedmeld(0).LieferTerminInfo
                    oBedarf.PositionsTyp = clsFunctions.ePositionsTyp.Standard
                    oBedarf.Herkunft = clsFunctions.eBedarfsherkunft.FromBstLager
                    If clsFunctions.insertBedarfsPosition(oBedarf) Then
                        MessageBox.Show("Der Artikel wurde als Bedarfsposition mit Menge 0 übernommen - bitte passen Sie innerhalb der Bedarfsmeldung anschliessend noch die Mengen an.", "Bedarf eingefügt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        MessageBox.Show("Beim Einfügen der Bedarfsposition ist ein Fehler aufgetreten", "INSERT nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Die gewählte Buchung/Artikel konnte nicht für eine Bedarfsmeldung verwendet werden.", "ID fehlerhaft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show("Die gewählte Buchung/Artikel konnte nicht für eine Bedarfsmeldung verwendet werden.", "ID fehlerhaft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' A double-click on a document row does the same as the Beleginhalt button, which reads the
    ''' selection itself and so gets Nothing for sender and e.
    ''' </summary>
    Private Sub Grid_Belege_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Belege.DoubleClick
        If Me.Grid_Belege.RowSel > 0 Then
            but_Beleginhalt_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A double-click takes the selected row into uninstalled material when that button is visible,
    ''' and otherwise opens the row's material bookings.
    ''' </summary>
    Private Sub Grid_KumuliertesMaterial_DoubleClick(sender As Object, e As EventArgs) Handles Grid_KumuliertesMaterial.DoubleClick
        If Me.Grid_KumuliertesMaterial.RowSel > 0 Then
            If but_InUnverbautUebernehmen.Visible = False Then
                but_Materialbuchungen_Click(Nothing, Nothing)
            Else
                but_InUnverbautUebernehmen_Click(Nothing, Nothing)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Filters the material list to the selected document and switches to tab 0. ProjektBeleg must
    ''' be present, while a missing BelegNr is passed on as an empty string by Convert.ToString.
    ''' </summary>
    Private Sub but_Beleginhalt_Click(sender As Object, e As EventArgs) Handles but_Beleginhalt.Click
        If Me.Grid_Belege.RowSel > 0 Then

            If Grid_Belege.GetData(Grid_Belege.RowSel, "ProjektBeleg") IsNot Nothing Then
                Dim strProjektBeleg As String = Grid_Belege.GetData(Grid_Belege.RowSel, "ProjektBeleg").ToString
                Dim strBelegnr As String = Convert.ToString(Grid_Belege.GetData(Grid_Belege.RowSel, "BelegNr"))
                Me.setFilterProjektbeleg(strProjektBeleg, strBelegnr)
                AktualisiereGrid_Materialverzeichnis()
                Me.Tab_Bstlager.SelectTab(0)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters the material list to the selected article and all articles referenced with it, then
    ''' switches to tab 0. The reference is looked up by Katalog and ArtNr joined without a
    ''' separator, for example "K1" and "123" give "K1123".
    ''' </summary>
    Private Sub but_Materialbuchungen_Click(sender As Object, e As EventArgs) Handles but_Materialbuchungen.Click
        If Me.Grid_KumuliertesMaterial.RowSel > 0 Then

            If Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ArtNr") IsNot Nothing Then
                If Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "Katalog") IsNot Nothing Then
                    Dim strCatalogEntry As String = Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "Katalog").ToString
                    Dim strArtikelnr As String = Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ArtNr").ToString
                    Dim oRef As cls_Referenzen = bnMOBBasis.clsFunctions.getReferenzFuerArtikel(strCatalogEntry & strArtikelnr)
                    Dim oRefs As List(Of cls_Referenzen) = Nothing
                    ' Related articles are the references sharing the found reference's LinkId.
                    ' Without a reference, oRefs stays Nothing and only Katalog and ArtNr reach
                    ' the filter.
                    If oRef IsNot Nothing Then
                        oRefs = bnMOBBasis.clsFunctions.getReferenzenByLinkId(oRef.LinkId)
                    End If
                    setFilterArtikelgruppe(strCatalogEntry, strArtikelnr, oRefs)
                    AktualisiereGrid_Materialverzeichnis()
                    Me.Tab_Bstlager.SelectTab(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like but_BSLArtikelAnfordern2_Click but reads the booking ID from the
    ''' cumulated-material grid. A missing ID ends the handler without a message, while an ID that
    ''' does not parse shows one.
    ''' </summary>
    Private Sub but_BSLArtikelAnfordern_Click(sender As Object, e As EventArgs) Handles but_BSLArtikelAnfordern.Click
        If Me.Grid_KumuliertesMaterial.RowSel > 0 Then
            Dim oListBedmeld As New List(Of cls_BedarfsMeldung)
            If checkBedarfsmeldungExists(oListBedmeld) = False Then Exit Sub
            If Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ID") IsNot Nothing Then
                Dim strID As String = Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ID").ToString
                Dim lngID As Integer = -1
                If Integer.TryParse(strID, lngID) Then
                    Dim oBuchung As cls_ProjektBstLagerBelegBuchung = clsFunctions.getProjektBstLagerBelegBuchung(oProjekt.ProjNr, lngID)
                    If oBuchung IsNot Nothing Then
                        Dim oBedarf As New cls_BedarfsPosition
                        oBedarf.fk_IDBedarfsmeldung = oListBedmeld(0).ID
                        oBedarf.Katalog = oBuchung.Katalog
                        oBedarf.ArtNr = oBuchung.ArtNr
                        oBedarf.Bedarf = 0
                        oBedarf.BestMenge = 0
                        oBedarf.EH = oBuchung.MengenEinh
                        oBedarf.BestKatalog = oBuchung.Katalog
                        oBedarf.BestArtNr = oBuchung.ArtNr
                        oBedarf.Kurztext = oBuchung.Kurztext1 + vbCrLf + oBuchung.Kurztext2
                        oBedarf.Langtext = ""
                        oBedarf.KA = oBuchung.KoArt
                        oBedarf.LVPos = oBuchung.PosKey
                        oBedarf.PreisEH = oBuchung.PreisEH
                        oBedarf.BruttoPreis = oBuchung.BruttoPrs
                        ' EP is the gross price per price unit, and a price unit of 0 falls back
                        ' to the gross price.
                        If oBuchung.PreisEH <> 0 Then
                            oBedarf.EP = oBuchung.BruttoPrs / oBuchung.PreisEH
                        Else
                            oBedarf.EP = oBuchung.BruttoPrs
                        End If

                        oBedarf.Lieferant = clsFunctions.getKatalog(oBuchung.Katalog).Adresse
                        oBedarf.Liefertermin = oListBedmeld(0).Liefertermin
                        oBedarf.LieferTerminInfo = oListBedmeld(0).LieferTerminInfo
                        oBedarf.PositionsTyp = clsFunctions.ePositionsTyp.Standard
                        oBedarf.Herkunft = clsFunctions.eBedarfsherkunft.FromBstLager
                        If clsFunctions.insertBedarfsPosition(oBedarf) Then
                            MessageBox.Show("Der Artikel wurde als Bedarfsposition mit Menge 0 übernommen - bitte passen Sie innerhalb der Bedarfsmeldung anschliessend noch die Mengen an.", "Bedarf eingefügt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            MessageBox.Show("Beim Einfügen der Bedarfsposition ist ein Fehler aufgetreten", "INSERT nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Die gewählte Buchung/Artikel konnte nicht für eine Bedarfsmeldung verwendet werden.", "ID fehlerhaft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Die gewählte Buchung/Artikel konnte nicht für eine Bedarfsmeldung verwendet werden.", "ID fehlerhaft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
            Else

            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Checking the box does nothing. Unchecking it clears the document filter with empty strings
    ''' and refills the material list. Both flags must be set, so changes made during setup or while
    ''' a grid is being rebuilt are ignored.
    ''' </summary>
    Private Sub cb_Belegfilter_CheckedChanged(sender As Object, e As EventArgs) Handles cb_Belegfilter.CheckedChanged
        If isInitialized Then
            If isGridInitialized Then
                If cb_Belegfilter.Checked Then
                Else
                    setFilterProjektbeleg("", "")
                    AktualisiereGrid_Materialverzeichnis()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unchecking clears the article filter, including the reference list, and refills the material
    ''' list. Checking leaves the current filter in place.
    ''' </summary>
    Private Sub cb_Materialfilter_CheckedChanged(sender As Object, e As EventArgs) Handles cb_Materialfilter.CheckedChanged
        If isInitialized Then
            If isGridInitialized Then
                If cb_Materialfilter.Checked Then
                Else
                    setFilterArtikelgruppe("", "", Nothing)
                    AktualisiereGrid_Materialverzeichnis()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refilling the material list is all this handler does, which means
    ''' AktualisiereGrid_Materialverzeichnis reads the checkbox's state itself.
    ''' </summary>
    Private Sub cb_PosZuordnungFehltFilter_CheckedChanged(sender As Object, e As EventArgs) Handles cb_PosZuordnungFehltFilter.CheckedChanged
        If isInitialized Then
            If isGridInitialized Then
                AktualisiereGrid_Materialverzeichnis()
            End If
        End If
    End Sub
End Class
