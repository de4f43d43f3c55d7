' Manages the material grid of the order editing form, where each row is one order position. The
' takeover handlers and the add-row event each build a cls_Position and pass it to
' Verarbeitung_NewRow. That method numbers the position under the current title, inserts it in the
' database, optionally stores a storage booking, and then fills the row through
' Verarbeitung_AktualisiereGridRow. Edits go through Verarbeitung_UpdateRow, which saves first,
' reconciles storage bookings, and only then refreshes the row. The methods share myAuftrag,
' myPosTitelAktuell, objSettings, iHistoryDaten and the GridComplete flag, and a grid row is only
' filled after its database call has succeeded.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Globale Variablen"
    ''' <summary>
    ''' Connection object handed to both storage quantity-change dialogs opened from
    ''' Verarbeitung_UpdateRow_Lagerabbuchung.
    ''' </summary>
    Dim objConnector As clsConnector

#End Region

    ''' <summary>
    ''' Receives a notice text when a position is taken over into an order of type Montageauftrag
    ''' and its keys are cleared.
    ''' </summary>
    Friend WithEvents lbl_PositionAufmassHinweis As System.Windows.Forms.Label

#Region "Katalog/Pauschalartikel/Projekt/Titel Übernahme"
    ''' <summary>
    ''' Each selected flat-rate article becomes its own grid row and database position, processed in
    ''' the order the selection lists them.
    ''' </summary>
    Private Sub On_PauschalartikelArtUebernahme(ByVal sender As Object, ByVal e As bnMOBArtAuswahl.ArtAuswahlEventArgs) Handles myFrmPauschalartikel.ArtikelAuswahlRückgabe
        For Each myArtAuswahl As bnMOBBasis.cls_ArtikelAuswahl In e.ArtikelAuswahl
            ' Pauschalartikel
            On_KatalogArtUebernahmeVerarbeitung(myArtAuswahl.Artikel)

            ' The row is added before the position exists, so that Verarbeitung_NewRow can number
            ' and fill it by index. That method removes the row again if the insert fails.
            Dim newRow As Row = Grid_Material.Rows.Add()
            ' Defaults P/N match the ones used for rows added by hand in
            ' Grid_Material_AfterAddRow.
            Dim newPos As New cls_Position(cls_Position.enPosArt.kalkulation)
            newPos.PosSaKZ = "P"
            newPos.PosSaSZ = "N"

            ' Copies quantity and article data into the position, together with the current user
            ' ID and the general price-calculation setting.
            newPos.upd_Artikel((myArtAuswahl.Menge), myArtAuswahl.Artikel, objSettings.ALVEDORUserID, objSettings.PosEPKalkAllg)

            ' 09.11.2016 zus. Abfrage: es kann durchaus Artikelnr. geben, die als "_man" gekennzeichnet sein müssen
            '            (bspw. DeckenblechNr.: #1310 mit LT-Anfang "_MAN Deckenblech BH 120 rd.mm ohne LT ")
            If newPos.PosArtNr.ToUpper = "_MAN" Then
                ' The comparison is case-insensitive but covers only the exact text "_MAN". With
                ' the number blanked, Verarbeitung_AktualisiereGridRow later shows "_man" or
                ' "_txt" as catalog instead of splitting a number.
                newPos.PosArtNr = ""
            End If

            Verarbeitung_NewRow(newRow.Index, newPos)
            ' Logs the chosen article against the current order only after the row has been
            ' created.
            clsFunctions.insertArtikelaufzeichnung(myArtAuswahl.Artikel, myAuftrag)

            ' Only articles whose manufacturer number starts with "MM#", in any letter case, get
            ' the extra time link for the new position.
            If myArtAuswahl.Artikel.HerstNummer.ToUpper.StartsWith("MM#") Then
                ' Juli 2019: in diesem Fall enthält der Artikel nach On_KatalogArtUebernahmeVerarbeitung die geänderte ArtikelNr
                On_KatalogArtUebernahmeVerarbeitungZeitAnbindung(myArtAuswahl.Artikel, newPos)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Fills placeholders in a text and returns it. One bracketed "{[amount;unit]}" block opens an
    ''' input dialog, and fixed tokens are then replaced. Example: "Rohr {[5;m]} lang" gives start 7
    ''' and end 10, so the inner text is "5;m". The dialog starts with 5 and "m", and "{[5;m]}" is
    ''' replaced by whatever the user typed.
    ''' </summary>
    Private Function On_KatalogArtUebernahmeVerarbeitungReplacePlatzhalter(ByVal sText As String) As String
        ' Any exception is swallowed, and the text is returned with whatever replacements were
        ' made before the failure.
        Try

            ' Stand 31.07.2014
            ' Es ist nur ein Platzhalter pro LText bzw. Langtext zulässig
            ' Angegeben werden die Platzhalter von: {[ bis ]}


            If sText.Contains("{[") And sText.Contains("]}") Then
                ' gefunden

                ' Suche geklammerten Teil
                Dim iStartPos As Integer = sText.IndexOf("{[") + 2
                ' IndexOf finds only the first "]}", so only the first placeholder block is
                ' processed. If "]}" comes before "{[", the length is negative and nothing is
                ' replaced.
                Dim iEndePos As Integer = sText.IndexOf("]}")
                Dim iLaenge As Integer = iEndePos - iStartPos

                If iLaenge > 0 Then
                    Dim sPlatzhalter As String = sText.Substring(iStartPos, iLaenge)
                    If sPlatzhalter.Contains(";") Then
                        Dim arrPlatzHalter() As String = sPlatzhalter.Split(";")
                        Dim iMenge As Integer = -1
                        Dim sEinheit As String = ""
                        ' The amount must parse as an integer. A block like "{[abc;m]}" is left
                        ' untouched, and a block without ";" is skipped as well.
                        If Integer.TryParse(arrPlatzHalter(0), iMenge) Then
                            sEinheit = arrPlatzHalter(1)
                            If sEinheit.Length >= 0 Then
                                Using frmPosDialog As New frmPosPlatzhalter(iMenge, sEinheit, "")
                                    frmPosDialog.ShowDialog()
                                    Dim sMenge As String = frmPosDialog.tb_Platzhalter.Text
                                    ' Cuts from two characters before the start for length plus
                                    ' four, so both bracket pairs are included. Replace swaps
                                    ' every identical copy of that block.
                                    sText = sText.Replace(sText.Substring(iStartPos - 2, iLaenge + 4), sMenge)
                                End Using

                            End If
                        End If
                    End If
                End If
            End If

            ' Neu seit 01.08.2014
            If sText.Contains("DD.MM.YYYY") Then
                ' Uses today's date in day.month.year format with dots.
                sText = sText.Replace("DD.MM.YYYY", Date.Today.ToString("dd.MM.yyyy"))
            End If

            ' Neu seit 01.08.2014
            If sText.Contains("VV:VV") Then
                sText = sText.Replace("VV:VV", "-")
            End If
            ' Neu seit 01.08.2014
            If sText.Contains("BB:BB") Then
                sText = sText.Replace("BB:BB", "-")
            End If
            ' Neu seit 01.08.2014
            If sText.Contains("PP:PP") Then
                ' The pause token is filled with "0,00". This produces exactly the sentence that
                ' the next check removes when the time tokens were replaced by "-".
                sText = sText.Replace("PP:PP", "0,00")
            End If

            ' Neu seit 01.08.2014
            If sText.Contains("von - bis - Uhr (0,00 h Pause)") Then
                ' Removes the whole time phrase only when all three time tokens above produced it
                ' unchanged.
                sText = sText.Replace("von - bis - Uhr (0,00 h Pause)", "")
            End If


            ' Neu seit 04.02.2015
            ' Neu seit 11.02.2015
            ' [MONTEURNAME]: Montage- bzw. Servicetechniker-Name
            ' [BEMERKUNG]: Bemerkung

            If sText.Contains("[MONTEURNAME]") Then
                ' The technician name comes from the settings. The result is then cut to 40
                ' characters, which is the short-text line width also enforced in the grid editor.
                sText = sText.Replace("[MONTEURNAME]", objSettings.ALVEDORMonteurName)
                If sText.Length > 40 Then
                    sText = sText.Substring(0, 40)
                End If
            End If

            If sText.Contains("[BEMERKUNG]") Then
                ' The remark token is simply removed. The same 40-character cut applies
                ' afterwards.
                sText = sText.Replace("[BEMERKUNG]", "")
                If sText.Length > 40 Then
                    sText = sText.Substring(0, 40)
                End If
            End If

        Catch ex As Exception

        End Try
        Return sText

    End Function
    ''' <summary>
    ''' Adds a copy of a selected project position with the chosen quantity. The source position
    ''' stays linked through PosKeyORG and is marked with "xMMx", which
    ''' Verarbeitung_UpdateRow_Lagerabbuchung checks later.
    ''' </summary>
    Private Sub On_ProjektLVPosUebernahme(ByVal myPos As cls_Position, ByVal dMenge As Decimal) Handles myFrmProjektLVPositionsauswahl.On_PositionUebernommen
        Dim newRow As Row = Grid_Material.Rows.Add()
        Dim newPos As New cls_Position(cls_Position.enPosArt.kalkulation)
        ' Clone replaces the freshly constructed object, so every field starts from the source
        ' position.
        newPos = myPos.Clone

        newPos.PosSaKZ = "P"
        newPos.PosSaSZ = "N"

        ' Must run before PosKey is changed, because PosKeyORG keeps the source key.
        ' Verarbeitung_NewRow assigns a new PosKey when the row's ID cell is empty.
        newPos.PosKeyORG = newPos.PosKey ' 04.07.2019: ehemals "Neu aus Projekt-LV"
        newPos.PosInfo = "xMMx" ' 04.07.2019: ehemals "Neu aus Projekt-LV"

        newPos.LtDrucken = True
        newPos.UPosDrucken = True

        ' For orders of type Montageauftrag, the link to the source is dropped. PosKeyORG then
        ' being empty also changes the default storage booking type chosen in Verarbeitung_NewRow.
        If myAuftrag.MontageauftragsART = clsFunctions.enAuftragsArt.Montageauftrag Then
            '' Sonderlocke: beim Übernehmen aus einem MA wird die ProjLV-Nummer entfernt (05.08.2020)
            newPos.PosKeyORG = ""
            newPos.PosKey = ""

            lbl_PositionAufmassHinweis.Text = "Übernahme einer Position aus Projekt-LV: die Positions-LV Nummer wurde entfernt, somit ist eine Neu-Vergabe der PosNr im Hauptsystem möglich/nötig."
        End If

        If myAuftrag.MontageauftragsART = clsFunctions.enAuftragsArt.Projekt Then
            ' In project orders, a position that carries a sub-order number loses it together with
            ' its keys.
            If newPos.PosUNr <> "" Then
                newPos.PosUNr = "" ' Position aus Unterauftrag darf nicht übernommen werden.
                newPos.PosKeyORG = "" ' Position aus Unterauftrag darf nicht übernommen werden.
                newPos.PosKey = "" ' Position aus Unterauftrag darf nicht übernommen werden.
            End If
        End If

        newPos.PosMenge = dMenge
        ' The total price is always recomputed from the unit price. Example: EP 12.50 × quantity 4
        ' gives GP 50.00.
        newPos.PosGP = newPos.PosEP * dMenge

        Verarbeitung_NewRow(newRow.Index, newPos)

    End Sub
    ''' <summary>
    ''' Copies a position from another order. Unlike the project takeover, PosKeyORG is always
    ''' cleared, so the copy keeps no link to its source. PosSaKZ is kept from the source.
    ''' </summary>
    Private Sub On_AuftragsposUebernahme(ByVal myPos As cls_Position, ByVal dMenge As Decimal) Handles myFrmKopieAusAuftrag.On_PositionUebernommen

        Dim newRow As Row = Grid_Material.Rows.Add()
        Dim newPos As New cls_Position(cls_Position.enPosArt.kalkulation)
        newPos = myPos.Clone

        ' Only the special flag "U" is reset to "N". Other values are kept as they were.
        If newPos.PosSaSZ = "U" Then
            newPos.PosSaSZ = "N"

        End If

        newPos.PosKeyORG = "" ' 04.07.2019: ehemals "Neu aus Auftrag"
        newPos.PosInfo = "xMMx" ' 04.07.2019: ehemals "Neu aus Auftrag"

        newPos.LtDrucken = True
        newPos.UPosDrucken = True

        If myAuftrag.MontageauftragsART = clsFunctions.enAuftragsArt.Montageauftrag Then
            '' Sonderlocke: beim Übernehmen aus einem MA wird die ProjLV-Nummer entfernt (05.08.2020)
            newPos.PosKeyORG = ""
            newPos.PosKey = ""

            lbl_PositionAufmassHinweis.Text = "Übernahme einer Position aus Projekt-LV: die Positions-LV Nummer wurde entfernt, somit ist eine Neu-Vergabe der PosNr im Hauptsystem möglich/nötig."
        End If

        If myAuftrag.MontageauftragsART = clsFunctions.enAuftragsArt.Projekt Then
            If newPos.PosUNr <> "" Then
                newPos.PosUNr = ""
                newPos.PosKeyORG = ""
                newPos.PosKey = ""
            End If
        End If

        newPos.PosMenge = dMenge
        ' The same EP × quantity rule as in the project takeover, so the copied total price always
        ' follows the new quantity.
        newPos.PosGP = newPos.PosEP * dMenge

        Verarbeitung_NewRow(newRow.Index, newPos)

    End Sub
#End Region

#Region "Grid-Events, Material"
    ''' <summary>
    ''' Runs when the user adds a row in the grid. It turns that row into a new empty position, or
    ''' removes it again if positions may not be added under the current title.
    ''' </summary>
    Private Sub Grid_Material_AfterAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Material.AfterAddRow
        '' 16.09.2021: Zeile sofort wieder entfernen, wenn Positionen anderweitig für den Titel angelegt wurden
        ''             oder hier dann, wenn der Pos.Titel noch Untertitel hat

        If Not GridComplete Then
            ' While the grid is still being filled, added rows are left alone. This avoids
            ' creating database positions during loading.
            Exit Sub
        End If

        Dim bHatSubTitel As Boolean = myPositionen.bTitelHasSubtitel(myPosTitelAktuell)

        If bHatSubTitel Then
            MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' If the current title has sub-titles, the row is removed before any position is
            ' created, so nothing reaches the database.
            Grid_Material.Rows.Remove(e.Row)
            Exit Sub
        End If

        Dim newPos As New cls_Position(cls_Position.enPosArt.kalkulation)
        newPos.PosSaKZ = "P"
        newPos.PosSaSZ = "N"


        ' Numbers, saves and fills the new row. If the insert fails, that method removes the row
        ' again.
        Verarbeitung_NewRow(e.Row, newPos)

        Try
            ' Scrolls to the last row. Errors from scrolling are ignored, since the position has
            ' already been stored at this point.
            Grid_Material.ShowCell(Grid_Material.Rows.Count - 1, 0)
        Catch


        End Try
    End Sub
    ''' <summary>
    ''' Central path for new positions: numbering, database insert, optional storage booking, and
    ''' grid refresh, in that order. newPos is passed ByRef, so the caller's variable becomes
    ''' Nothing when the insert fails. The optional booking marks a takeover from a site storage
    ''' booking.
    ''' </summary>
    Private Sub Verarbeitung_NewRow(ByVal NewRowIndex As Integer, ByRef newPos As cls_Position, Optional ByVal oBstLagerBuchung As de.velvoro.mob.MobBstLagerBelegBuchung = Nothing)
        ' Double row height so that two-line short texts stay visible.
        Grid_Material.Rows(NewRowIndex).Height = Grid_Material.Rows.DefaultSize * 2.05

        Dim sPosNr As String = ""
        Dim sNextPosNr As String = myPositionen.getNextPosNr(myPosTitelAktuell)

        If myPosTitelAktuell <> "" Then
            sPosNr = myPosTitelAktuell & "."
        End If

        ' The position number is the current title plus the next free number. Example: title "2"
        ' and next "3" give "2.3", and no title gives "3".
        sPosNr = sPosNr & sNextPosNr

        Grid_Material.SetData(NewRowIndex, "Pos", sPosNr, True)

        Dim PosKey As String

        ' The key is derived from the order number and the text just written to the "Pos" cell, so
        ' the stored key and the visible number match.
        PosKey = clsFunctions.getPosKey(myAuftrag.Montageauftragsnummer, Grid_Material.GetData(NewRowIndex, "Pos").ToString())

        ' Keys, title, number, creator and dates are set only when the row has no ID yet. A row
        ' that already has an ID keeps the values its position carries.
        If Grid_Material.GetData(NewRowIndex, "ID") Is Nothing Then

            newPos.PosKey = PosKey
            newPos.PosProj = myAuftrag.Montageauftragsnummer
            newPos.PosTitel = myPosTitelAktuell
            newPos.PosNr = sNextPosNr

            newPos.PosVonErfas = objSettings.ALVEDORUserID
            newPos.CheckDate = Date.Now
            newPos.PosDatErfas = Date.Now
        End If


        ' The grid row is only filled after the insert has succeeded. On failure, the else branch
        ' removes the row.
        If clsFunctions.insertAuftragPosition(newPos, myAuftrag.MontageauftragsART, iHistoryDaten) Then
            ' 31.05.2020: Erfassung optional in PosLagerinfo
            ' -----------------------------------------------------------
            If objSettings.AllgLagerbuchungAktiv = 1 _
                And myAuftrag.MontageauftragsART = clsFunctions.enAuftragsArt.Projekt _
                And Not newPos.PosKoArt = de.velvoro.mob.MobPosKalkulationsarten.PauschalArtikel_Kundenliste Then
                ' Hinweiss:
                ' theoretisch sind zwei Zugänge zur Anlage einer Lagerbuchung denkbar:
                ' (1) über die manuelle Anlage: dann ist oBstLagerBuchung NICHTS
                ' (2) über die Anlage aus der Übernahme heraus (Vergleich kumulierte BstLager): dann ist oBstLagerBuchung VORHANDEN
                Dim oPosLager As cls_PositionLager = New cls_PositionLager

                ' No booking was passed, so this is a manual or takeover entry. The booking type
                ' comes from settings, and the setting used depends on whether the position is
                ' linked to a source through PosKeyORG.
                If oBstLagerBuchung Is Nothing Then
                    ' (1)
                    oPosLager.fk_PosKey = newPos.PosKey
                    oPosLager.PosProj = newPos.PosProj

                    If newPos.PosKeyORG = "" Then
                        Select Case objSettings.AllgLagerbuchungDefaultNeuePosKat
                            Case clsSettings.enumAllgLagerbuchungDefaultNeuePos.Kfz
                                ' Per the display mapping in Verarbeitung_AktualisiereGridRow, 30
                                ' shows as "KFZ", 10 as "Baustellenlager" and 20 as "Extern".
                                ' Unknown setting values fall back to 30.
                                oPosLager.BuchungsArt = 30
                            Case clsSettings.enumAllgLagerbuchungDefaultNeuePos.Baustellenlager
                                oPosLager.BuchungsArt = 10
                            Case clsSettings.enumAllgLagerbuchungDefaultNeuePos.Extern
                                oPosLager.BuchungsArt = 20
                            Case Else
                                ' physikalischer default: wie bisherige Standard --> 30
                                oPosLager.BuchungsArt = 30
                        End Select
                    Else
                        Select Case objSettings.AllgLagerbuchungDefaultNeuePosLV
                            Case clsSettings.enumAllgLagerbuchungDefaultNeuePos.Kfz
                                oPosLager.BuchungsArt = 30
                            Case clsSettings.enumAllgLagerbuchungDefaultNeuePos.Baustellenlager
                                oPosLager.BuchungsArt = 10
                            Case clsSettings.enumAllgLagerbuchungDefaultNeuePos.Extern
                                oPosLager.BuchungsArt = 20
                            Case Else
                                ' physikalischer default: wie bisherige Standard --> 30
                                oPosLager.BuchungsArt = 30
                        End Select
                    End If

                    ' The booked quantity starts equal to the position quantity, and the booking
                    ' is not yet marked as transferred.
                    oPosLager.BuchungsMenge = newPos.PosMenge
                    oPosLager.BstLagerBuchungUebertragen = 0
                Else
                    ' (2)
                    oPosLager.fk_PosKey = newPos.PosKey
                    oPosLager.PosProj = newPos.PosProj
                    ' A takeover from a site storage booking is always booked as type 10. Its
                    ' quantity comes from that booking, not from the position.
                    oPosLager.BuchungsArt = 10 ' Buchungsart: Baustellenlager

                    oPosLager.BuchungsMenge = oBstLagerBuchung.Menge

                    ' The remark records quantity, unit, document number, date captured and
                    ' booking ID, so the source can be traced from the position.
                    oPosLager.Bemerkung = oBstLagerBuchung.Menge.ToString & " " & newPos.PosEinh & " übernommen aus Bst.-Lager Beleg " & oBstLagerBuchung.BelegNr & " vom " & oBstLagerBuchung.DatumErfasst.ToString("dd.MM.yyyy") & " (ID " & oBstLagerBuchung.ID.ToString & ")"
                    oPosLager.BstLagerBuchungID = oBstLagerBuchung.ID
                    oPosLager.BstLagerProjektBeleg = oBstLagerBuchung.BelegNr

                    oPosLager.BstLagerBuchungUebertragen = 0
                End If

                ' The result of this insert is not checked. The grid refresh below reads back
                ' whatever bookings exist.
                clsFunctions.insertAuftragPositionLagerinfo(oPosLager, myAuftrag.MontageauftragsART, iHistoryDaten)
            End If
            ' -----------------------------------------------------------

            Application.DoEvents()

            ' Writes the position into the row, including the ID cell. Later updates check that
            ' cell against PosKey.
            Verarbeitung_AktualisiereGridRow(NewRowIndex, newPos)

            Application.DoEvents()
            ' After the single row has been filled, the material positions are reloaded from the
            ' database.
            AktualisiereMaterialposFromDB()
        Else
            ' A failed insert leaves no row behind, and the caller's reference is cleared through
            ' ByRef.
            Grid_Material.Rows.Remove(NewRowIndex)
            newPos = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Saves an edited position and then reconciles its storage bookings. Row index 0 and a Nothing
    ''' position are ignored.
    ''' </summary>
    Private Sub Verarbeitung_UpdateRow(ByVal iRowIndex As Integer, ByVal updPos As cls_Position)
        If Not updPos Is Nothing And iRowIndex > 0 Then

            If Not Grid_Material.GetData(iRowIndex, "ID") Is Nothing Then
                ' Protects against writing a position into a row that shows another key. An empty
                ' ID cell skips this check.
                If Grid_Material.GetData(iRowIndex, "ID").ToString() <> updPos.PosKey Then
                    MessageBox.Show("PosKey in UpdatePos stimmt nicht mit PosKey (ID) in GridRow überein. Update wird nicht durchgeführt.")
                    Exit Sub
                End If
            End If


            If clsFunctions.updateAuftragPosition(updPos, myAuftrag.MontageauftragsART, iHistoryDaten) Then

                If objSettings.AllgLagerbuchungAktiv = 1 And myAuftrag.MontageauftragsART = clsFunctions.enAuftragsArt.Projekt Then
                    ' May change updPos.PosMenge and call this method again. See the dialog
                    ' handling in Verarbeitung_UpdateRow_Lagerabbuchung.
                    Verarbeitung_UpdateRow_Lagerabbuchung(updPos, iRowIndex)
                End If

                ' The row is refreshed only after a successful update, so the grid does not show
                ' values that failed to save.
                Verarbeitung_AktualisiereGridRow(iRowIndex, updPos)

                AktualisiereMaterialposFromDB()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the storage bookings of a position in line with its quantity. With no booking, one is
    ''' created. One unlinked booking is overwritten. If a linked booking or several bookings
    ''' disagree, a dialog is opened, and a cancel there can reduce the position quantity again.
    ''' </summary>
    Private Sub Verarbeitung_UpdateRow_Lagerabbuchung(ByRef updPos As cls_Position, ByVal iRowIndex As Integer)

        ' 31.05.2020: mit Rücksicht auf optionale Erfassung in PosLagerinfo
        ' -----------------------------------------------------------
        If objSettings.AllgLagerbuchungAktiv = 1 And myAuftrag.MontageauftragsART = 0 Then
            Dim liste As New List(Of cls_PositionLager)
            liste = clsFunctions.getAuftragPositionLagerinfos(updPos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten)

            ' im Timeout-Fall Leer
            If liste Is Nothing Then Exit Sub

            ' No booking yet. One is created unless the position's calculation type is
            ' PauschalArtikel_Kundenliste.
            If liste.Count = 0 Then
                If Not updPos.PosKoArt = de.velvoro.mob.MobPosKalkulationsarten.PauschalArtikel_Kundenliste Then
                    ' insert vornehmen, da noch nicht vorhanden
                    ' -----------------------------------------------------------------------
                    Dim oPosLager As cls_PositionLager = New cls_PositionLager

                    oPosLager.fk_PosKey = updPos.PosKey
                    oPosLager.PosProj = updPos.PosProj

                    ' Type 30 only for positions with no source link and without the "xMMx"
                    ' takeover marker. Takeovers get 10.
                    If updPos.PosKeyORG = "" And updPos.PosInfo <> "xMMx" Then
                        oPosLager.BuchungsArt = 30
                    Else
                        oPosLager.BuchungsArt = 10
                    End If

                    oPosLager.BuchungsMenge = updPos.PosMenge

                    oPosLager.BstLagerBuchungUebertragen = 0

                    clsFunctions.insertAuftragPositionLagerinfo(oPosLager, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            ElseIf liste.Count = 1 Then
                Dim fpos1 As cls_PositionLager = liste(0)

                ' A booking with a site storage booking ID may not just be overwritten. A
                ' differing quantity is handed to the dialog instead.
                If fpos1.BstLagerBuchungID > 0 Then
                    ' es liegt Bst.-Lager Anbindung vor
                    If Not fpos1.BuchungsMenge = updPos.PosMenge Then
                        ' Mengenänderung vorliegend

                        ' frmPosLagerMengenänderung
                        Using frm As New frmPosLagerMengenänderung(objSettings, objConnector, myAuftrag.ID, myAuftrag, updPos, iHistoryDaten)
                        frm.ShowDialog()
                        If frm.bUebernahme Then
                            ' Übernahme!
                            '  Das sollte eigentlich nicht erfolgen!!!

                        Else
                            If frm.bAbbruch Then
                                If Not frm.dDifferenz = 0 Then
                                    ' Example: quantity 8 and a reported difference of 3 give 5,
                                    ' which is saved again. On that second pass the booking
                                    ' matches, so no dialog opens and the recursion ends.
                                    updPos.PosMenge = updPos.PosMenge - frm.dDifferenz
                                    Verarbeitung_UpdateRow(iRowIndex, updPos)
                                End If
                            End If
                        End If
                        End Using

                    End If
                Else
                    ' es liegt KEINE Bst.-Lager Anbindung vor
                    ' update vornehmen, wenn keine Bst.-Lager Anbindung
                    ' -----------------------------------------------------------------------
                    fpos1.BuchungsMenge = updPos.PosMenge
                    ' An unlinked single booking simply takes over the new position quantity.
                    clsFunctions.updateAuftragPositionLagerinfo(fpos1, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If


            ElseIf liste.Count > 1 Then
                Dim dGesamtMengeBislang As Decimal = 0

                For Each buch As cls_PositionLager In liste
                    ' With several bookings, their quantities are summed. Example: 2 + 3 = 5 is
                    ' compared with the position quantity.
                    dGesamtMengeBislang = dGesamtMengeBislang + buch.BuchungsMenge
                Next


                If Not dGesamtMengeBislang = updPos.PosMenge Then
                    ' Mengenänderung vorliegend

                    ' frmPosLagerMengenänderungGemischt
                    Using frmMG As New frmPosLagerMengenänderungGemischt(objSettings, objConnector, myAuftrag.ID, myAuftrag, updPos, iHistoryDaten)
                    frmMG.ShowDialog()

                    If frmMG.bUebernahme Then
                        ' Übernahme!
                        ' Das sollte eigentlich nicht erfolgen!!!
                    Else
                        If frmMG.bAbbruch Then
                            If Not frmMG.dDifferenz = 0 Then
                                ' Same pull-back as in the single-booking case: subtract the
                                ' difference and save again until the sum matches.
                                updPos.PosMenge = updPos.PosMenge - frmMG.dDifferenz
                                Verarbeitung_UpdateRow(iRowIndex, updPos)
                            End If
                        End If
                    End If
                    End Using

                End If

            End If
        End If
        ' -----------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Copies the position into the visible and hidden cells of a row, and from the storage
    ''' bookings into the "Material" columns. Row 0 and Nothing are skipped, but column auto-sizing
    ''' still runs.
    ''' </summary>
    Private Sub Verarbeitung_AktualisiereGridRow(ByVal iRowIndex As Integer, ByVal Pos As cls_Position)
        If Not Pos Is Nothing And iRowIndex > 0 Then
            ' The hidden ID cell holds PosKey. Verarbeitung_NewRow and Verarbeitung_UpdateRow
            ' check this cell.
            Grid_Material.SetData(iRowIndex, "ID", Pos.PosKey, False)

            Grid_Material.SetData(iRowIndex, "Menge", Pos.PosMenge, True)
            Grid_Material.SetData(iRowIndex, "Einheit", Pos.PosEinh, True)

            ' The first four characters are the catalog and the rest is the article number.
            ' Example: "ABCD12345" gives "ABCD" and "12345".
            If Pos.PosArtNr.Length >= 4 Then
                Grid_Material.SetData(iRowIndex, "Katalog", Pos.PosArtNr.Substring(0, 4), True)
                Grid_Material.SetData(iRowIndex, "Artikelnummer", Pos.PosArtNr.Substring(4), True)
            Else
                ' falls leere oder zu kurze ArtikelNr vorliegt: Vorbelegung Katalog in Abhängigkeit ob stichwort- oder freitext-basierend:
                If Pos.PosSaKZ = "B" Then
                    Grid_Material.SetData(iRowIndex, "Katalog", "_txt", True)
                Else
                    Grid_Material.SetData(iRowIndex, "Katalog", "_man", True)
                End If


            End If

            Dim myText As String = ""

            ' Non-"B" positions show Text1 and Text2 as two lines. "B" positions show the long
            ' text, converted to plain text if it starts with an RTF header.
            If Pos.PosSaKZ <> "B" Then
                myText = Pos.PosText1

                If Pos.PosText2 <> "" Then
                    myText = myText & vbCrLf & Pos.PosText2
                End If
            Else
                If Pos.PosSaKZ = "B" Then
                    myText = Pos.PosLText

                    If myText.StartsWith("{\rtf") Then
                        myText = clsFunctions.ConvertRtfToText(myText)
                    End If

                End If
            End If

            Grid_Material.SetData(iRowIndex, "Artikeltext", myText, True)

            Grid_Material.SetData(iRowIndex, "KA", Pos.PosKoArt.ToString, True)

            Grid_Material.SetData(iRowIndex, "EP", Pos.PosEP, True)
            Grid_Material.SetData(iRowIndex, "GP", Pos.PosGP, True)

            Grid_Material.SetData(iRowIndex, "PosKeyORG", Pos.PosKeyORG, False)
            Grid_Material.SetData(iRowIndex, "PosSaKZ", Pos.PosSaKZ, False)
            Grid_Material.SetData(iRowIndex, "PosSync", Pos.PosSync, False)
            Grid_Material.SetData(iRowIndex, "PosInfo", Pos.PosInfo, False)

            If Pos.PosLText <> "" Then
                ' This cell is only ever set here, never cleared, when the position has a long
                ' text.
                Grid_Material.SetData(iRowIndex, "PosLT", "vorh.", False)
            End If

            If objSettings.AllgLagerbuchungAktiv = 1 Then
                ' Defaults used when no booking exists: type 30 (shown as "KFZ"), editable,
                ' quantity 0 and no remark.
                Dim iBuchungsArt As Integer = 30
                Dim bSperreLagerArt As Boolean = False
                Dim dBuchungsMenge As Double = 0
                Dim sBuchungsBemerkung As String = ""

                Dim liste As List(Of cls_PositionLager) = clsFunctions.getAuftragPositionLagerinfos(Pos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten)

                ' im Timeout-Fall Leer
                If Not liste Is Nothing Then
                    If liste.Count = 0 Then
                        ' wenn nichts in DB vorhanden --> Default-Einstellungen in Maske verwenden

                    ElseIf liste.Count = 1 Then
                        ' wenn EINE Buchung in DB vorhanden --> diese Einstellungen in Maske verwenden und sperren
                        iBuchungsArt = liste(0).BuchungsArt

                        ' A single booking is locked only when it is type 10 and linked to a site
                        ' storage booking.
                        If iBuchungsArt = 10 And liste(0).BstLagerBuchungID > 0 Then
                            ' wenn Bst.-Lager -> verriegeln dann
                            bSperreLagerArt = True
                        End If

                        dBuchungsMenge = liste(0).BuchungsMenge
                        sBuchungsBemerkung = liste(0).Bemerkung
                    ElseIf liste.Count > 1 Then
                        ' Several bookings show as "gemischt", are always locked, and show the
                        ' summed quantity and every non-empty remark, each followed by a line
                        ' break.
                        iBuchungsArt = 99 ' Code für Entscheidung: zu mehreren Buchungen vorhanden!
                        bSperreLagerArt = True

                        For Each fbuchung As cls_PositionLager In liste
                            dBuchungsMenge = dBuchungsMenge + fbuchung.BuchungsMenge

                            If fbuchung.Bemerkung <> "" Then
                                sBuchungsBemerkung = sBuchungsBemerkung & fbuchung.Bemerkung & vbCrLf
                            End If
                        Next
                    End If

                    ' Type 40 appears only from a single stored booking. Other codes leave the
                    ' "Material aus" cell unchanged.
                    Select Case iBuchungsArt
                        Case 30
                            Grid_Material.SetData(iRowIndex, "Material aus", "KFZ", False)
                        Case 10
                            Grid_Material.SetData(iRowIndex, "Material aus", "Baustellenlager", False)
                        Case 20
                            Grid_Material.SetData(iRowIndex, "Material aus", "Extern", False)
                        Case 40
                            Grid_Material.SetData(iRowIndex, "Material aus", "Hauptlager", False)
                        Case 99
                            Grid_Material.SetData(iRowIndex, "Material aus", "gemischt", False)
                    End Select

                    If bSperreLagerArt Then
                        Grid_Material.SetData(iRowIndex, "LagerReadOnly", 1, False)
                    Else
                        Grid_Material.SetData(iRowIndex, "LagerReadOnly", 0, False)
                    End If

                    Grid_Material.SetData(iRowIndex, "Material mit", dBuchungsMenge, False)
                    Grid_Material.SetData(iRowIndex, "Material Bem", sBuchungsBemerkung, False)
                End If
            End If


        End If

        If objSettings.GridErfAutoSizeCol = 1 Then
            If Grid_Material.Rows.Count > 1 Then
                ' Auto-sizing only runs with the setting switched on and when the grid holds more
                ' than one row.
                Grid_Material.AutoSizeCols()
            End If
        End If
    End Sub



    ' ================================================================================================================================
    ' ================================================================================================================================
    Private Sub Grid_Material_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles Grid_Material.KeyDownEdit
        ' Keydown vor dem Bearbeiten:
        If Not GridComplete Then
            ' Key handling is skipped while the grid is being filled.
            Exit Sub
        End If

        ' PosSaKZ decides the short-text rules. "B" (free text) may have several line breaks,
        ' while other rows allow at most two lines of 40 characters.
        Dim iColIndexPosSaKZ As Integer = Grid_Material.Cols.IndexOf("PosSaKZ")
        Dim TextBox1 As TextBox

        If Grid_Material.Col = Grid_Material.Cols.IndexOf("Artikeltext") Then
            ' beim Artikeltext dürfen "Enter"-Zeichen eingetragen werden -> je nach Sa/SZ-Kz. bis zu 10 abhängig von dezimaler Maßeinheit eingeben!!!
            If e.KeyCode = Keys.Return Then
                ' Enter is turned into a line break in the cell editor and marked handled, so the
                ' grid does not end editing.
                TextBox1 = CType(Grid_Material.Editor, TextBox)
                If Not TextBox1 Is Nothing Then
                    ' For non-"B" rows, a second Enter is ignored once the text already has a line
                    ' break. The key is then not marked handled.
                    If Not Grid_Material.GetData(e.Row, iColIndexPosSaKZ).ToString = "B" Then
                        ' Stichwortbasierenden und Sonderartikel im KurzText nur Enter erlauben, falls noch KEIN Enter im Text enthalten ist
                        If Not TextBox1.Text.Contains(vbNewLine) Then
                            TextBox1.SelectedText = vbNewLine
                            e.Handled = True
                        End If
                    Else
                        ' beim Freitext liegt der KurzText in Text1 und Text2 und beide dürfen ein vbNewLine enthalten -> Logik, wie bei LongText
                        TextBox1.SelectedText = vbNewLine
                        e.Handled = True

                    End If
                End If

            Else
                TextBox1 = CType(Grid_Material.Editor, TextBox)

                If Not TextBox1 Is Nothing Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        If Not Grid_Material.GetData(e.Row, iColIndexPosSaKZ).ToString = "B" Then
                            ' Stichwortbasierenden und Sonderartikel im KurzText nur Enter erlauben, falls noch KEIN Enter im Text enthalten ist
                            If TextBox1.TextLength = 40 And Not TextBox1.Text.Contains(vbNewLine) Then
                                TextBox1.SelectedText = vbNewLine
                                ' 07.04.2021: eliminiere sofortige Eingrenzung auf 2 Zeilen, damit ein Text aus der Zwischesablage vor dem Zusammenfassen nicht abgeschnitten wird

                            ElseIf TextBox1.TextLength >= 80 Or (TextBox1.Text.IndexOf(vbCrLf) > 0 And TextBox1.TextLength - TextBox1.Text.IndexOf(vbCrLf) >= 40) Then

                                MessageBox.Show("Max. 2 x 40 Zeichen im Kurztext erlaubt", "Kurztext Grösse überschritten", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf Grid_Material.Col = Grid_Material.Cols.IndexOf("Artikelnummer") Then
            TextBox1 = CType(Grid_Material.Editor, TextBox)

            If Not TextBox1 Is Nothing Then
                ' Editing and navigation keys stay allowed, so a full number can still be
                ' shortened or left.
                If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And e.KeyCode <> Keys.Tab And e.KeyCode <> Keys.Return Then
                    ' At 15 characters, the editor's MaxLength is fixed and further typed keys are
                    ' suppressed.
                    If TextBox1.TextLength >= 15 Then
                        TextBox1.MaxLength = 15
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Splits text at carriage returns. All pieces but the last are kept unchanged. A last piece of
    ''' 40 or more characters is cut to 40 and followed by an empty entry. Pieces after a CR-LF keep
    ''' the leading line feed.
    ''' </summary>
    Private Function TextSplit(ByVal sText As String) As List(Of String)
        Dim tempText() = sText.Split(vbCr)


        '. Text, das aufgeteilt und am \r Symbol getrennt werden soll.
        Dim iUpperbound As Integer = 0

        iUpperbound = tempText.GetUpperBound(0)


        Dim TextEbene As New List(Of String)

        Dim i As Integer = 0

        For Each Textteil As String In tempText

            If i < iUpperbound Then
                TextEbene.Add(Textteil)
            Else
                If i = iUpperbound Then
                    If Textteil.Length >= 40 Then
                        ' Example: "abc" + vbCr + 45 characters gives "abc", the first 40
                        ' characters, and "".
                        TextEbene.Add(Textteil.Substring(0, 40))
                        TextEbene.Add("")
                    Else
                        TextEbene.Add(Textteil)
                    End If
                End If
            End If

            i += 1
        Next

        Return TextEbene

    End Function
#End Region


End Class
