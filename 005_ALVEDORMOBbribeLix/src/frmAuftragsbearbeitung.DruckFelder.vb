' Supplies the report engine with one data record per DefineFields event when an order is printed,
' so the report layout can fill its line fields. The entry handler picks a filler by order type:
' assembly orders send order positions, measurement orders send measurement rows each joined with
' their position, and some types end the data at once. Every filler shares
' myDruckPositionenAktIndex as a cursor across events: each event fills the fields for the row
' under the cursor, then either advances it or sets IsLastRecord and resets it to 0, so the next
' print starts again from the first row.
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm


#Region "besondere Properties"

    'Auftrag

#End Region

#Region "Druck"

    ''' <summary>
    ''' Read cursor kept between DefineFields events. Each call fills fields for the row at this
    ''' index and then moves it on. It is set back to 0 whenever a filler reports the last record,
    ''' so it holds 0 again once a print run has finished normally.
    ''' </summary>
    Friend myDruckPositionenAktIndex As Integer

    ''' <summary>
    ''' Called by the report engine once per record. For Demontage and Kundendienst orders no fields
    ''' are added and IsLastRecord is set at once, so the list part of the report gets no data rows.
    ''' A type not named here leaves IsLastRecord unset.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineFields(sender As Object, e As evrilix.ListLabel25.DefineElementsEventArgs) Handles ll_DruckAuftrag.DefineFields
        If myAuftrag.MontageauftragsART = cls_Auftrag.enumMontageauftragsArt.Montage Then
            ll_DruckAuftrag_DefineFieldsMontageauftrag(sender, e)

        ElseIf myAuftrag.MontageauftragsART = cls_Auftrag.enumMontageauftragsArt.Demontage Then
            e.IsLastRecord = True

        ElseIf myAuftrag.MontageauftragsART = cls_Auftrag.enumMontageauftragsArt.Kundendienst Then
            e.IsLastRecord = True

        ElseIf myAuftrag.MontageauftragsART = cls_Auftrag.enumMontageauftragsArt.Tagesbericht Then
            ll_DruckAuftrag_DefineFieldsTagesbericht(sender, e)

        ElseIf myAuftrag.MontageauftragsART = cls_Auftrag.enumMontageauftragsArt.Aufmass Then
            ll_DruckAuftrag_DefineFieldsAufmass(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Emits one order position per call and skips positions that must not print. Example with
    ''' three printable positions: call 1 prints index 0 and moves the cursor to 1, call 2 prints
    ''' index 1 and moves it to 2, and call 3 prints index 2, finds 2 &gt;= Count-1 and ends the
    ''' run.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineFieldsMontageauftrag(sender As Object, e As evrilix.ListLabel25.DefineElementsEventArgs)
        Dim tmpList As List(Of cls_Position)

        ' With the setting on, positions whose PosSaKZ is "P" and PosSaSZ is "U" are dropped. The
        ' filtered list replaces myPositionen.oPositionen itself, so the change outlasts the print
        ' run and the filter runs again on every record call.
        If objSettings.AbschlussUposAusblendenDruck = 1 Then
            tmpList = New List(Of cls_Position)
            For Each oPos As cls_Position In myPositionen.oPositionen
                If Not (oPos.PosSaKZ = "P" And oPos.PosSaSZ = "U") Then tmpList.Add(oPos)
            Next
            myPositionen.oPositionen = tmpList
        End If

        ' Fields are cleared only in the non-empty branch. Each record therefore starts from a
        ' fresh field set, while the placeholder branch further down adds to whatever the fields
        ' hold.
        If myPositionen.oPositionen.Count > 0 Then
            ll_DruckAuftrag.Fields.Clear()
            If myDruckPositionenAktIndex <= myPositionen.oPositionen.Count - 1 Then


                ' A position with PosSaSZ "D" is passed over by moving the cursor one step. Only
                ' this single row is checked, so a second "D" straight after it would still print.
                If myPositionen.oPositionen(myDruckPositionenAktIndex).PosSaSZ = "D" Then
                    myDruckPositionenAktIndex += 1
                    If myDruckPositionenAktIndex <= myPositionen.oPositionen.Count - 1 Then
                    Else
                        ' When the skip runs past the end, the record is closed with empty fields
                        ' and the cursor is reset. The engine still receives this final event, but
                        ' no position values are set on it.
                        e.IsLastRecord = True
                        myDruckPositionenAktIndex = 0
                        ll_DruckAuftrag.Fields.Clear()
                        Exit Sub
                    End If
                End If

                Dim PosKeyORG As String
                ' Rows with PosSaKZ "B" and PosTexKZ "2" or "3" are stepped over one after
                ' another. If they run to the end of the list, the run ends the same way as the
                ' "D" skip.
                While myPositionen.oPositionen(myDruckPositionenAktIndex).PosSaKZ = "B" And (myPositionen.oPositionen(myDruckPositionenAktIndex).PosTexKZ = "2" Or myPositionen.oPositionen(myDruckPositionenAktIndex).PosTexKZ = "3")
                    myDruckPositionenAktIndex += 1
                    If myDruckPositionenAktIndex <= myPositionen.oPositionen.Count - 1 Then
                    Else
                        e.IsLastRecord = True
                        myDruckPositionenAktIndex = 0
                        ll_DruckAuftrag.Fields.Clear()
                        Exit Sub
                    End If
                End While
                ' The Leerzeile field shows PosKeyORG with its first 15 characters cut off when
                ' the key is longer than 15. For example, a 20-character key leaves its last 5
                ' characters. An empty key gives a single space, so the field is never empty.
                If myPositionen.oPositionen(myDruckPositionenAktIndex).PosKeyORG <> "" Then
                    PosKeyORG = myPositionen.oPositionen(myDruckPositionenAktIndex).PosKeyORG
                    If PosKeyORG.Length > 15 Then
                        PosKeyORG = PosKeyORG.Remove(0, 15)
                    End If
                    ll_DruckAuftrag.Fields.Add("Leerzeile", PosKeyORG)
                Else
                    ll_DruckAuftrag.Fields.Add("Leerzeile", " ")
                End If

                ll_DruckAuftrag.Fields.Add("PosArtNr", myPositionen.oPositionen(myDruckPositionenAktIndex).PosArtNr)
                ll_DruckAuftrag.Fields.Add("PosEinh", myPositionen.oPositionen(myDruckPositionenAktIndex).PosEinh)
                ll_DruckAuftrag.Fields.Add("PosInfoText", myPositionen.oPositionen(myDruckPositionenAktIndex).PosInfo)
                Dim PosLText As String
                ' Ist LText ein RTF?
                PosLText = myPositionen.oPositionen(myDruckPositionenAktIndex).PosLText
                ' The long text can be stored as RTF. Text that starts with the RTF header is
                ' turned into plain text before it is handed to the report, and other text passes
                ' unchanged.
                If PosLText.StartsWith("{\rtf") Then
                    PosLText = clsFunctions.ConvertRtfToText(PosLText)
                End If
                ll_DruckAuftrag.Fields.Add("PosLText", PosLText)
                ll_DruckAuftrag.Fields.Add("PosAufmMenge", myPositionen.oPositionen(myDruckPositionenAktIndex).PosAufmMenge)
                ll_DruckAuftrag.Fields.Add("PosMenge", myPositionen.oPositionen(myDruckPositionenAktIndex).PosMenge)
                ll_DruckAuftrag.Fields.Add("PosText1", myPositionen.oPositionen(myDruckPositionenAktIndex).PosText1)
                ll_DruckAuftrag.Fields.Add("PosText2", myPositionen.oPositionen(myDruckPositionenAktIndex).PosText2)
                ll_DruckAuftrag.Fields.Add("PosTitel", myPositionen.oPositionen(myDruckPositionenAktIndex).PosTitel)
                ll_DruckAuftrag.Fields.Add("PosNr", myPositionen.oPositionen(myDruckPositionenAktIndex).PosNr)
                ll_DruckAuftrag.Fields.Add("PosUNr", myPositionen.oPositionen(myDruckPositionenAktIndex).PosUNr)
                ' The report field PosArt carries the PosSaSZ code. The placeholder record below
                ' uses "B" for this field.
                ll_DruckAuftrag.Fields.Add("PosArt", myPositionen.oPositionen(myDruckPositionenAktIndex).PosSaSZ)
                ll_DruckAuftrag.Fields.Add("PosEP", myPositionen.oPositionen(myDruckPositionenAktIndex).PosEP)
                ll_DruckAuftrag.Fields.Add("PosGP", myPositionen.oPositionen(myDruckPositionenAktIndex).PosGP)
                ' PosLVNr receives the full PosKeyORG, while Leerzeile above holds the shortened
                ' form.
                ll_DruckAuftrag.Fields.Add("PosLVNr", myPositionen.oPositionen(myDruckPositionenAktIndex).PosKeyORG)
                ll_DruckAuftrag.Fields.Add("PosArbeitszeit", myPositionen.oPositionen(myDruckPositionenAktIndex).PosAZt.ToString)
            End If

            ' The run ends after the last index. In design mode it ends after the first record, so
            ' the designer sees a single sample row.
            If myDruckPositionenAktIndex >= myPositionen.oPositionen.Count - 1 Or e.IsDesignMode Then
                e.IsLastRecord = True
                myDruckPositionenAktIndex = 0
            Else
                myDruckPositionenAktIndex += 1
            End If
        Else
            ' With no positions, one placeholder record saying "keine Positionen enthalten" is
            ' sent, so the layout still has every field defined, and the data ends at once.
            ll_DruckAuftrag.Fields.Add("Leerzeile", " ")
            ll_DruckAuftrag.Fields.Add("PosArtNr", "-")
            ll_DruckAuftrag.Fields.Add("PosEinh", "-")
            ll_DruckAuftrag.Fields.Add("PosInfoText", "")
            ll_DruckAuftrag.Fields.Add("PosLText", "keine Positionen enthalten")
            ll_DruckAuftrag.Fields.Add("PosAufmMenge", 0)
            ll_DruckAuftrag.Fields.Add("PosMenge", 0)
            ll_DruckAuftrag.Fields.Add("PosText1", "keine Positionen enthalten")
            ll_DruckAuftrag.Fields.Add("PosText2", "")
            ll_DruckAuftrag.Fields.Add("PosTitel", "")
            ll_DruckAuftrag.Fields.Add("PosNr", "-")
            ll_DruckAuftrag.Fields.Add("PosUNr", "")
            ll_DruckAuftrag.Fields.Add("PosArt", "B")
            ll_DruckAuftrag.Fields.Add("PosEP", 0)
            ll_DruckAuftrag.Fields.Add("PosGP", 0)
            ll_DruckAuftrag.Fields.Add("PosLVNr", "")
            ll_DruckAuftrag.Fields.Add("PosArbeitszeit", "0")
            e.IsLastRecord = True
            myDruckPositionenAktIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Emits one measurement row per call, together with the fields of the position it refers to.
    ''' This uses the same cursor and end-of-data logic as the position filler, applied to
    ''' myAufmasszeilen.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineFieldsAufmass(sender As Object, e As evrilix.ListLabel25.DefineElementsEventArgs)

        If myAufmasszeilen.Count > 0 Then
            ll_DruckAuftrag.Fields.Clear()
            If myDruckPositionenAktIndex <= myAufmasszeilen.Count - 1 Then

                ' Rows whose HeaderMK is not "A" cause one step forward. As with the position
                ' skip, only the current row is checked, and running past the end closes the data
                ' with an empty record.
                If myAufmasszeilen(myDruckPositionenAktIndex).HeaderMK <> "A" Then
                    myDruckPositionenAktIndex += 1
                    If myDruckPositionenAktIndex <= myAufmasszeilen.Count - 1 Then
                    Else
                        e.IsLastRecord = True
                        myDruckPositionenAktIndex = 0
                        ll_DruckAuftrag.Fields.Clear()
                        Exit Sub
                    End If
                End If

                ll_DruckAuftrag.Fields.Add("Aufmasszeile.ID", myAufmasszeilen(myDruckPositionenAktIndex).ID.ToString)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.AufmassKey", myAufmasszeilen(myDruckPositionenAktIndex).AufmassKey)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.ProjektNr", myAufmasszeilen(myDruckPositionenAktIndex).ProjektNr)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Nummer", myAufmasszeilen(myDruckPositionenAktIndex).Nummer.ToString)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Blatt", myAufmasszeilen(myDruckPositionenAktIndex).Blatt.ToString)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.ZwBlatt", myAufmasszeilen(myDruckPositionenAktIndex).ZwBlatt.ToString)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.MengenMultiplikator", myAufmasszeilen(myDruckPositionenAktIndex).Menge.ToString)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.ErgebnisPosAufmMenge", myAufmasszeilen(myDruckPositionenAktIndex).Ergebnis)
                ' Both dates are formatted as day.month.two-digit-year hours:minutes strings. The
                ' placeholder record instead passes Date.Now as a date value.
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.ErstDatum", myAufmasszeilen(myDruckPositionenAktIndex).ErstDatum.ToString("dd.MM.yy HH:mm"))
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.AendDatum", myAufmasszeilen(myDruckPositionenAktIndex).AendDatum.ToString("dd.MM.yy HH:mm"))
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Summe", myAufmasszeilen(myDruckPositionenAktIndex).Summe.ToString)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.PosKey", myAufmasszeilen(myDruckPositionenAktIndex).PosKey)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Zeile", myAufmasszeilen(myDruckPositionenAktIndex).Zeile)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.HeaderMK", myAufmasszeilen(myDruckPositionenAktIndex).HeaderMK)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.PosAnzeige", myAufmasszeilen(myDruckPositionenAktIndex).PosAnzeige)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Titel", myAufmasszeilen(myDruckPositionenAktIndex).Titel)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Pos", myAufmasszeilen(myDruckPositionenAktIndex).Position)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.UPosition", myAufmasszeilen(myDruckPositionenAktIndex).UPosition)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Erlaeuterung", myAufmasszeilen(myDruckPositionenAktIndex).Erlaeuterung)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Rechenansatz", myAufmasszeilen(myDruckPositionenAktIndex).RechenAnsatz)
                ' Formel is always sent empty, so the layout can reference it even though no value
                ' is supplied.
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Formel", "")
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.TextNrKey", myAufmasszeilen(myDruckPositionenAktIndex).TextNrKey)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.TextNr", myAufmasszeilen(myDruckPositionenAktIndex).TextNr)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.LText", myAufmasszeilen(myDruckPositionenAktIndex).Text)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Kennung", myAufmasszeilen(myDruckPositionenAktIndex).Kennung)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.BearbeiterErst", myAufmasszeilen(myDruckPositionenAktIndex).BearbeiterErst)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.BearbeiterAend", myAufmasszeilen(myDruckPositionenAktIndex).BearbeiterAend)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.Grunddaten", myAufmasszeilen(myDruckPositionenAktIndex).Grunddaten)
                ll_DruckAuftrag.Fields.Add("Aufmasszeile.ZeileInt", myAufmasszeilen(myDruckPositionenAktIndex).ZeileInt)

                Dim tmpPos As cls_Position = Nothing
                ' The position is first looked up in myLVPos by the row's PosKey and cloned, so
                ' changes to tmpPos do not reach the stored position. The lookup is run twice,
                ' once for the test and once for the clone.
                If myLVPos.getPositionByKey(myAufmasszeilen(myDruckPositionenAktIndex).PosKey) IsNot Nothing Then
                    tmpPos = myLVPos.getPositionByKey(myAufmasszeilen(myDruckPositionenAktIndex).PosKey).Clone
                Else
                    Try
                        ' If myLVPos has no match, the position is fetched by key, order type and
                        ' iHistoryDaten. Any exception here, including calling Clone on a missing
                        ' result, is caught and replaced by a placeholder position.
                        tmpPos = clsFunctions.getAuftragPosition(myAufmasszeilen(myDruckPositionenAktIndex).PosKey, myAuftrag.MontageauftragsART, iHistoryDaten).Clone
                    Catch
                        ' The placeholder marks the position as not found and keeps the PosKey in
                        ' PosText2, so the printed row still shows which key failed to resolve.
                        ' Its unit is "k.A.".
                        tmpPos = New cls_Position(cls_Position.enPosArt.Zusatzposition)
                        tmpPos.PosKey = myAufmasszeilen(myDruckPositionenAktIndex).PosKey
                        tmpPos.PosText1 = "Zusatzposition - nicht gefunden"
                        tmpPos.PosText2 = myAufmasszeilen(myDruckPositionenAktIndex).PosKey
                        tmpPos.PosEinh = "k.A."
                    End Try
                End If
                ' This builds the same placeholder for any path that leaves tmpPos as Nothing, so
                ' the Position fields below never read from a null object.
                If tmpPos Is Nothing Then
                    tmpPos = New cls_Position(cls_Position.enPosArt.Zusatzposition)
                    tmpPos.PosKey = myAufmasszeilen(myDruckPositionenAktIndex).PosKey
                    tmpPos.PosText1 = "Zusatzposition - nicht gefunden"
                    tmpPos.PosText2 = myAufmasszeilen(myDruckPositionenAktIndex).PosKey
                    tmpPos.PosEinh = "k.A."
                End If

                ' Position fields use a "Position." prefix to keep them apart from the
                ' measurement-row fields on the same record. PosArt is fixed to "B" here no matter
                ' what kind of position tmpPos is.
                ll_DruckAuftrag.Fields.Add("Position.Leerzeile", " ")
                ll_DruckAuftrag.Fields.Add("Position.PosArtNr", tmpPos.PosArtNr)
                ll_DruckAuftrag.Fields.Add("Position.PosEinh", tmpPos.PosEinh)
                ll_DruckAuftrag.Fields.Add("Position.PosInfoText", tmpPos.PosInfo)
                ll_DruckAuftrag.Fields.Add("Position.PosLText", tmpPos.PosLText)
                ll_DruckAuftrag.Fields.Add("Position.PosAufmMenge", tmpPos.PosAufmMenge)
                ll_DruckAuftrag.Fields.Add("Position.PosMenge", tmpPos.PosMenge)
                ll_DruckAuftrag.Fields.Add("Position.PosText1", tmpPos.PosText1)
                ll_DruckAuftrag.Fields.Add("Position.PosText2", tmpPos.PosText2)
                ll_DruckAuftrag.Fields.Add("Position.PosTitel", tmpPos.PosTitel)
                ll_DruckAuftrag.Fields.Add("Position.PosNr", tmpPos.PosNr)
                ll_DruckAuftrag.Fields.Add("Position.PosUNr", tmpPos.PosUNr)
                ll_DruckAuftrag.Fields.Add("Position.PosArt", "B")
                ll_DruckAuftrag.Fields.Add("Position.PosEP", tmpPos.PosEP)
                ll_DruckAuftrag.Fields.Add("Position.PosGP", tmpPos.PosGP)
                ll_DruckAuftrag.Fields.Add("Position.PosLVNr", tmpPos.PosKeyORG)
                ll_DruckAuftrag.Fields.Add("Position.PosArbeitszeit", tmpPos.PosAZt.ToString)

            End If

            ' This uses the same end rule as the position filler: the data ends at the last row or
            ' after one row in design mode, and the cursor is reset to 0.
            If myDruckPositionenAktIndex >= myAufmasszeilen.Count - 1 Or e.IsDesignMode Then
                e.IsLastRecord = True
                myDruckPositionenAktIndex = 0
            Else
                myDruckPositionenAktIndex += 1
            End If
        Else
            ' With no measurement rows, one placeholder record fills every Aufmasszeile and
            ' Position field so the layout finds all names it uses. Numeric fields get 0, and text
            ' fields get empty strings.
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.ID", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.AufmassKey", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.ProjektNr", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Nummer", 0)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Blatt", 0)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.ZwBlatt", 0)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.MengenMultiplikator", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.ErgebnisPosAufmMenge", 0)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.ErstDatum", Date.Now)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.AendDatum", Date.Now)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Summe", 0)
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.PosKey", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Zeile", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.HeaderMK", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.PosAnzeige", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Titel", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Pos", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.UPosition", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Erlaeuterung", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Rechenansatz", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Formel", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.TextNrKey", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.TextNr", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.LText", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Kennung", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.BearbeiterErst", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.BearbeiterAend", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.Grunddaten", "")
            ll_DruckAuftrag.Fields.Add("Aufmasszeile.ZeileInt", 0)

            ll_DruckAuftrag.Fields.Add("Position.Leerzeile", " ")
            ll_DruckAuftrag.Fields.Add("Position.PosArtNr", "-")
            ll_DruckAuftrag.Fields.Add("Position.PosEinh", "-")
            ll_DruckAuftrag.Fields.Add("Position.PosInfoText", "")
            ' This uses the same "keine Positionen enthalten" wording as the empty case of the
            ' position filler.
            ll_DruckAuftrag.Fields.Add("Position.PosLText", "keine Positionen enthalten")
            ll_DruckAuftrag.Fields.Add("Position.PosAufmMenge", 0)
            ll_DruckAuftrag.Fields.Add("Position.PosMenge", 0)
            ll_DruckAuftrag.Fields.Add("Position.PosText1", "keine Positionen enthalten")
            ll_DruckAuftrag.Fields.Add("Position.PosText2", "")
            ll_DruckAuftrag.Fields.Add("Position.PosTitel", "")
            ll_DruckAuftrag.Fields.Add("Position.PosNr", "-")
            ll_DruckAuftrag.Fields.Add("Position.PosUNr", "")
            ll_DruckAuftrag.Fields.Add("Position.PosArt", "B")
            ll_DruckAuftrag.Fields.Add("Position.PosEP", 0)
            ll_DruckAuftrag.Fields.Add("Position.PosGP", 0)
            ll_DruckAuftrag.Fields.Add("Position.PosLVNr", "")
            ll_DruckAuftrag.Fields.Add("Position.PosArbeitszeit", "0")
            ' The placeholder is the only record, and the cursor is reset so a later print starts
            ' from the first row.
            e.IsLastRecord = True
            myDruckPositionenAktIndex = 0
        End If

    End Sub

#End Region
End Class
