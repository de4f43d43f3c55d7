' Rebuilds the LV position grid from a list of cls_Position objects and manages two list filters,
' one by project document and one by article, which switch each other off.
' AktualisiereGrid_LVPositionen clears the grid and adds one row per position. It then builds the
' position number and display text and removes rows that the filter checkboxes exclude. Under each
' main position that stays visible, it inserts one row per stock booking from
' oLVPosMitBstLagerBuchung and writes the booked totals per unit into the parent row. Throughout,
' the running index r has to match the index of the row just added, because every SetData call
' goes through r. setFilterProjektbeleg and setFilterArtikelgruppe only store filter values in
' fields and update the checkbox captions.
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The list is also stored in oPositionenInAnzeige. When bIgnoreAnzeigefilter is True, every
    ''' row-removal block is skipped, so all positions and their bookings are shown whatever the
    ''' checkboxes say.
    ''' </summary>
    Public Sub AktualisiereGrid_LVPositionen(ByRef oPositionenAnzeige As List(Of cls_Position), Optional bIgnoreAnzeigefilter As Boolean = False)
        Dim s As String

        ' The field keeps a reference to the caller's list, not a filtered copy, so it also holds
        ' positions whose rows are removed below.
        oPositionenInAnzeige = oPositionenAnzeige

        Dim dtStart As DateTime = DateTime.Now
        Dim dTotalAnzeigeMenge As Decimal = 0
        Dim dTotalBuchungsMenge As Decimal = 0

        ' Painting stays off during the bulk rebuild and is turned back on only after column and
        ' row sizing at the end.
        Grid_Positionen.Redraw = False
        ' The flag stays False for the whole rebuild and is set to True only as the last step, so
        ' code that reads it can tell the grid contents are incomplete.
        isLVGridInitialized = False
        clsFunctions.ClearGrid(Grid_Positionen)
        lbl_Listeninfo.Text = "-"

        Dim iCntBebuchteHauptpos As Integer = 0
        Dim iCntAufmassWarnungen As Integer = 0

        meBase.bnStatusProgressText = "Aktualisiere Liste"
        meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Marquee
        ' Lets the status bar show the marquee before the loop blocks the UI thread.
        Application.DoEvents()

        ' The "rot" style is looked up by name later to mark Aufmass cells where more was booked
        ' than measured.
        Dim sRowstyleRot As CellStyle = Grid_Positionen.Styles.Add("rot")
        sRowstyleRot.BackColor = Color.Pink
        Dim sRowstyleGruen As CellStyle = Grid_Positionen.Styles.Add("gruen")
        sRowstyleGruen.BackColor = Color.LightGreen
        Dim sRowstyleGelb As CellStyle = Grid_Positionen.Styles.Add("gelb")
        sRowstyleGelb.BackColor = Color.LightYellow

        ' Collects the PosKey of every row hidden by a filter, so that sub-positions of a hidden
        ' parent can be hidden too.
        Dim arrBlendedPositionenKeys As List(Of String) = New List(Of String)
        ' Runs before the loop because each booking row below looks up oMaterialInUnverbaut.
        AktualisiereMaterialInUnverbaut()

        If Not oPositionenAnzeige Is Nothing Then
            ' r is the grid index of the row just added. Every removal lowers it by one and the
            ' step below raises it again, so the next Rows.Add and r stay aligned.
            Dim r As Integer = 1
            For Each oPos As cls_Position In oPositionenAnzeige
                Dim row As Global.C1.Win.C1FlexGrid.Row = Grid_Positionen.Rows.Add
                Dim bIsZusatzposRow As Boolean = False
                Dim bIsWarnungAufmass As Boolean = False

                ' This pass sets only the row appearance. Main positions that have a sub-number
                ' are greyed to set them apart from their parent.
                Select Case oPos.PosSaKZ
                    Case "T" 'Titel
                        row.StyleNew.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
                    Case "B" 'Textposition
                        row.StyleNew.BackColor = Color.LightYellow
                    Case "P" 'Hauptposition
                        If Not oPos.PosUNr = "" Then
                            row.StyleNew.BackColor = Color.LightGray
                        End If
                    Case "Z" 'Zusatzposition
                        row.StyleNew.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Italic)
                    Case Else

                End Select

                Grid_Positionen.SetData(r, "PosKey", oPos.PosKey)

                'Positionsnummer
                Dim strPosNummer As String = ""
                ' Non-empty parts are joined with dots. For example, PosTitel "01", PosNr "0010"
                ' and PosUNr "A" give "01.0010.A", and with an empty title the result is "0010.A".
                ' The same string is the lookup key into oLVPosMitBstLagerBuchung.
                If Not oPos.PosTitel = "" Then
                    If Not strPosNummer = "" Then
                        strPosNummer = strPosNummer & "."
                    End If
                    strPosNummer = strPosNummer & oPos.PosTitel
                End If
                If Not oPos.PosNr = "" Then
                    If Not strPosNummer = "" Then
                        strPosNummer = strPosNummer & "."
                    End If
                    strPosNummer = strPosNummer & oPos.PosNr
                End If
                If Not oPos.PosUNr = "" Then
                    If Not strPosNummer = "" Then
                        strPosNummer = strPosNummer & "."
                    End If
                    strPosNummer = strPosNummer & oPos.PosUNr
                End If
                Grid_Positionen.SetData(r, "PosNr", strPosNummer)

                'Menge und Einheit
                Grid_Positionen.SetData(r, "PosMenge", oPos.PosMenge)
                Grid_Positionen.SetData(r, "PosEH", oPos.PosEinh)

                'Artikelnummer
                Grid_Positionen.SetData(r, "Artikelnummer", oPos.PosArtNr)

                'Text
                s = ""
                ' For text positions, PosLText is shown on its own. RTF content is turned into
                ' plain text by assigning it to ctrl_RTF and reading back its Text.
                If oPos.PosSaKZ = "B" Then
                    If oPos.PosLText.StartsWith("{\rtf") = True Then
                        ctrl_RTF.Rtf = oPos.PosLText
                        s = ctrl_RTF.Text
                    Else
                        s = oPos.PosLText
                    End If

                ElseIf oPos.PosSaKZ = "P" Then
                    ' Eventual and alternative main positions get a spaced-out caption line ahead
                    ' of their text. An alternative with PosZsKZ "B" is labelled as eventual
                    ' "ohne".
                    Select Case oPos.PosSaSZ
                        Case "E"
                            s = "E V E N T U A L :"
                        Case "A"
                            If oPos.PosZsKZ = "B" Then
                                s = "E V E N T U A L (ohne) :"
                            Else
                                s = "A L T E R N A T I V :"
                            End If
                    End Select

                    ' With the long-text checkbox on, a non-empty PosLText is used in place of
                    ' PosText1/PosText2. If the RTF holds no visible text, the short texts are
                    ' used as a fallback, and non-RTF long text is appended unchanged.
                    If cb_FilterLangtext.Checked = True Then
                        If Not oPos.PosLText = "" Then
                            If oPos.PosLText.StartsWith("{\rtf") = True Then
                                ctrl_RTF.Rtf = oPos.PosLText
                                If Not ctrl_RTF.Text = "" Then
                                    If Not s = "" Then
                                        s = s & vbCrLf
                                    End If
                                    s = s & ctrl_RTF.Text
                                Else
                                    If Not oPos.PosText1 = "" Then
                                        If Not s = "" Then
                                            s = s & vbCrLf
                                        End If
                                        s = s & oPos.PosText1
                                    End If
                                    If Not oPos.PosText2 = "" Then
                                        If Not s = "" Then
                                            s = s & vbCrLf
                                        End If
                                        s = s & oPos.PosText2
                                    End If
                                    '20.11.2015: Einzeiliger Rich Text mit CrLf abschließen
                                    If oPos.PosSaKZ = "P" And s.Contains(vbCrLf) = False Then
                                        s = s & vbCrLf & " "
                                    End If
                                End If
                            Else
                                If Not s = "" Then
                                    s = s & vbCrLf
                                End If
                                s = s & oPos.PosLText
                            End If
                        Else
                            If Not oPos.PosText1 = "" Then
                                If Not s = "" Then
                                    s = s & vbCrLf
                                End If
                                s = s & oPos.PosText1
                            End If
                            If Not oPos.PosText2 = "" Then
                                If Not s = "" Then
                                    s = s & vbCrLf
                                End If
                                s = s & oPos.PosText2
                            End If
                            '20.11.2015: Einzeiliger Rich Text mit CrLf abschließen
                            If oPos.PosSaKZ = "P" And s.Contains(vbCrLf) = False Then
                                s = s & vbCrLf & " "
                            End If
                        End If
                    Else
                        If Not oPos.PosText1 = "" Then
                            If Not s = "" Then
                                s = s & vbCrLf
                            End If
                            s = s & oPos.PosText1
                        End If
                        If Not oPos.PosText2 = "" Then
                            If Not s = "" Then
                                s = s & vbCrLf
                            End If
                            s = s & oPos.PosText2
                        End If
                        '20.11.2015: Einzeiliger Rich Text mit CrLf abschließen
                        If oPos.PosSaKZ = "P" And s.Contains(vbCrLf) = False Then
                            s = s & vbCrLf & " "
                        End If
                    End If
                Else
                    ' Titles, additional positions and any other kinds show only PosText1 and
                    ' PosText2, one per line.
                    If Not oPos.PosText1 = "" Then
                        If Not s = "" Then
                            s = s & vbCrLf
                        End If
                        s = s & oPos.PosText1
                    End If
                    If Not oPos.PosText2 = "" Then
                        If Not s = "" Then
                            s = s & vbCrLf
                        End If
                        s = s & oPos.PosText2
                    End If
                End If
                Grid_Positionen.SetData(r, "PosText", s)

                Grid_Positionen.SetData(r, "PosNachtrag", oPos.PosSaNT)

                'Infosymbol zeigen
                If Not oPos.PosInfo = "" Then
                    Grid_Positionen.SetData(r, "PosInfo", "i")
                Else
                    Grid_Positionen.SetData(r, "PosInfo", "")
                End If

                'Aufmaß
                Dim dPosAufmassMenge As Decimal = 0
                ' Aufmass is computed only for rows without a sub-number, and sub-positions show
                ' an empty cell. The value is kept in dPosAufmassMenge for the booking comparison
                ' further down.
                If oPos.PosUNr = "" Then
                    dPosAufmassMenge = Get_Position_Aufmass_Gesamt2(oPos)
                    Grid_Positionen.SetData(r, "Aufmass", dPosAufmassMenge)
                    dTotalAnzeigeMenge = dTotalAnzeigeMenge + dPosAufmassMenge
                Else
                    Grid_Positionen.SetData(r, "Aufmass", "")
                End If

                ' Titles and text positions carry no quantities, so the values written above are
                ' blanked afterwards. The Aufmass total computed above has already been added to
                ' dTotalAnzeigeMenge at this point.
                Select Case oPos.PosSaKZ
                    Case "T" 'Titel
                        Grid_Positionen.SetData(r, "PosMenge", "")
                        Grid_Positionen.SetData(r, "PosEH", "")
                        Grid_Positionen.SetData(r, "PosInfo", "")
                        Grid_Positionen.SetData(r, "Aufmass", "")
                    Case "B" 'Textposition
                        Grid_Positionen.SetData(r, "PosMenge", "")
                        Grid_Positionen.SetData(r, "PosEH", "")
                        Grid_Positionen.SetData(r, "PosInfo", "")
                        Grid_Positionen.SetData(r, "Aufmass", "")
                    Case "P" 'Hauptposition

                    Case "Z" 'Zusatzposition

                    Case Else

                End Select

                If bIgnoreAnzeigefilter = False Then

                    ' Rows whose sub-number is "ZZZZZZ" are always hidden while filters apply,
                    ' regardless of any checkbox.
                    If bIsZusatzposRow = False And oPos.PosUNr = "ZZZZZZ" Then
                        Grid_Positionen.Rows.Remove(row)
                        bIsZusatzposRow = True
                        arrBlendedPositionenKeys.Add(oPos.PosKey)
                        ' Taking r back by one makes the increment after the filters point again
                        ' at the index the next added row will get.
                        r = r - 1
                    End If

                    ' Text positions are hidden unless their checkbox is ticked, which is the
                    ' opposite sense of the other filter checkboxes.
                    If cb_FilterTextpos.Checked = False Then
                        If oPos.PosSaKZ = "B" Then
                            'Textposition
                            Grid_Positionen.Rows.Remove(row)
                            bIsZusatzposRow = True
                            arrBlendedPositionenKeys.Add(oPos.PosKey)
                            r = r - 1
                        End If
                    End If
                    ' Later filters run only while the row is still present, so it is not removed
                    ' again and r is not lowered twice.
                    If bIsZusatzposRow = False Then
                        If cb_FilterUPosAusblenden.Checked = True Then
                            If Not oPos.PosUNr = "" Then
                                'Unterposition
                                Grid_Positionen.Rows.Remove(row)
                                bIsZusatzposRow = True
                                arrBlendedPositionenKeys.Add(oPos.PosKey)
                                r = r - 1
                            End If
                        End If
                    End If

                    If bIsZusatzposRow = False Then
                        ' When checked, eventual and alternative main positions are hidden. The
                        ' alternative branch hides the row both with and without inclusion.
                        If cb_FilterOhneEA.Checked = True Then
                            If oPos.PosSaKZ = "P" Then
                                Select Case oPos.PosSaSZ
                                    Case "E" 'Eventualposition
                                        Grid_Positionen.Rows.Remove(row)
                                        bIsZusatzposRow = True
                                        arrBlendedPositionenKeys.Add(oPos.PosKey)
                                        r = r - 1
                                    Case "A" 'Alternativposition
                                        If oPos.PosZsKZ = "B" Then
                                            'Alternativposition ohne Einbezug
                                            Grid_Positionen.Rows.Remove(row)
                                            bIsZusatzposRow = True
                                            arrBlendedPositionenKeys.Add(oPos.PosKey)
                                            r = r - 1
                                        Else
                                            'Alternativposition mit Einbezug
                                            Grid_Positionen.Rows.Remove(row)
                                            bIsZusatzposRow = True
                                            arrBlendedPositionenKeys.Add(oPos.PosKey)
                                            r = r - 1
                                        End If
                                    Case "U" 'Unterposition
                                        ' Cuts the last dot and the sub-number from the key to get
                                        ' the parent key. For example, "01.0010.A" with PosUNr "A"
                                        ' becomes "01.0010". The row is hidden only if that parent
                                        ' is already in arrBlendedPositionenKeys, which relies on
                                        ' parents coming earlier in the list.
                                        Dim strParentPosKey As String = oPos.PosKey.Remove(oPos.PosKey.LastIndexOf("."), oPos.PosUNr.Length + 1)
                                        If arrBlendedPositionenKeys.Contains(strParentPosKey) = True Then
                                            Grid_Positionen.Rows.Remove(row)
                                            bIsZusatzposRow = True
                                            arrBlendedPositionenKeys.Add(oPos.PosKey)
                                            r = r - 1
                                        End If
                                    Case Else

                                End Select
                            End If
                        End If
                    End If

                End If

                ' Moves to the index of the next row to add. If the row was removed, this only
                ' undoes the earlier decrement.
                r = r + 1
                'NEU 04.07.2017
                If bIsZusatzposRow = False And oPos.PosSaKZ = "P" And oPos.PosUNr = "" Then

                    ' Nothing gives Date.MinValue, so a position with no bookings has a last
                    ' booking date earlier than any date chosen in the date filter.
                    Dim dtLetzteBuchungAm As Date = Nothing
                    Dim lstRowindexBuchungsrows As List(Of Integer) = New List(Of Integer)

                    If Not oLVPosMitBstLagerBuchung Is Nothing Then
                        If oLVPosMitBstLagerBuchung.ContainsKey(strPosNummer) = True Then
                            ' r has already moved past the main row, so r - 1 is the parent row
                            ' that later gets the summary text and the red mark.
                            Dim iLastIndexArtikelZeileUebergeordnet As Integer = r - 1
                            ' Despite its name, this dictionary adds up booked quantity per unit
                            ' of measure. For example, bookings of 5 m, 7.5 m and 3 Stk give m =
                            ' 12.5 and Stk = 3.
                            Dim dictLVArtikelnummer As Dictionary(Of String, Decimal)
                            dictLVArtikelnummer = New Dictionary(Of String, Decimal)
                            For Each objBstLagerBuchung As cls_ProjektBstLagerBuchungUndBeleg In oLVPosMitBstLagerBuchung(strPosNummer)

                                Dim row_Bstbuchung As Global.C1.Win.C1FlexGrid.Row = Grid_Positionen.Rows.Add
                                row_Bstbuchung.StyleNew.BackColor = Color.MintCream

                                ' The "BU-" prefix and the booking ID keep these keys apart from
                                ' position keys in the same column.
                                Grid_Positionen.SetData(r, "PosKey", "BU-" & objBstLagerBuchung.oBuchung.ID.ToString)
                                Grid_Positionen.SetData(r, "PosNr", strPosNummer)
                                'Menge und Einheit
                                Grid_Positionen.SetData(r, "Buchungsmenge", objBstLagerBuchung.oBuchung.Menge)
                                dTotalBuchungsMenge = dTotalBuchungsMenge + objBstLagerBuchung.oBuchung.Menge

                                Grid_Positionen.SetData(r, "Buchungstag", objBstLagerBuchung.oBeleg.BelegDatum)
                                If objBstLagerBuchung.oBeleg.BelegDatum > dtLetzteBuchungAm Then dtLetzteBuchungAm = objBstLagerBuchung.oBeleg.BelegDatum

                                Grid_Positionen.SetData(r, "PosEH", objBstLagerBuchung.oBuchung.MengenEinh)
                                If dictLVArtikelnummer.ContainsKey(objBstLagerBuchung.oBuchung.MengenEinh) = False Then
                                    dictLVArtikelnummer.Add(objBstLagerBuchung.oBuchung.MengenEinh, objBstLagerBuchung.oBuchung.Menge)
                                Else
                                    dictLVArtikelnummer(objBstLagerBuchung.oBuchung.MengenEinh) += objBstLagerBuchung.oBuchung.Menge
                                End If
                                'Artikelnummer
                                Grid_Positionen.SetData(r, "Artikelnummer", objBstLagerBuchung.oBuchung.Katalog & objBstLagerBuchung.oBuchung.ArtNr)
                                ' The lookup key is catalogue plus article number joined without a
                                ' separator, the same form written to the Artikelnummer column.
                                ' Any exception during the lookup is dropped, and the row then
                                ' shows only the two short texts.
                                Dim sTextBuchung As String = objBstLagerBuchung.oBuchung.Kurztext1 & vbCrLf & objBstLagerBuchung.oBuchung.Kurztext2
                                Try
                                    If oMaterialInUnverbaut.ContainsKey(objBstLagerBuchung.oBuchung.Katalog & objBstLagerBuchung.oBuchung.ArtNr) = True Then
                                        Dim oItemUnverbautesMaterial As cls_ProjektBstLagerUnverbautesMaterialItem = oMaterialInUnverbaut(objBstLagerBuchung.oBuchung.Katalog & objBstLagerBuchung.oBuchung.ArtNr)
                                        sTextBuchung = sTextBuchung & vbCrLf & "Unverbaut: " & oItemUnverbautesMaterial.dMengeUnverbaut.ToString & " " & oItemUnverbautesMaterial.oBuchung.MengenEinh
                                    End If
                                Catch ex As Exception

                                End Try
                                Grid_Positionen.SetData(r, "PosText", sTextBuchung)


                                ' Booking row indices are remembered so the date filter below can
                                ' remove them again.
                                lstRowindexBuchungsrows.Add(r)
                                r = r + 1
                            Next
                            If dictLVArtikelnummer.Count > 0 Then
                                Dim sTextBuchungsmenge As String = ""
                                ' Aufmass is compared only when all bookings share one unit. For
                                ' example, Aufmass 10 against 12.5 m booked marks the parent's
                                ' Aufmass cell red and counts one warning. With mixed units, only
                                ' one line per unit is listed.
                                If dictLVArtikelnummer.Count = 1 Then
                                    Dim dBuchungsmenge As Decimal = 0
                                    For Each s_Each2 As String In dictLVArtikelnummer.Keys
                                        ' "N2" formats with two decimals using the current
                                        ' culture's separators.
                                        sTextBuchungsmenge = s_Each2 & ": " & dictLVArtikelnummer(s_Each2).ToString("N2")
                                        dBuchungsmenge = dictLVArtikelnummer(s_Each2)
                                    Next
                                    If dPosAufmassMenge < dBuchungsmenge Then
                                        'gibt eine Kollision
                                        Dim igridColAufmass As Integer = Grid_Positionen.Cols("Aufmass").Index
                                        Dim cellrg As CellRange = Grid_Positionen.GetCellRange(iLastIndexArtikelZeileUebergeordnet, igridColAufmass)
                                        cellrg.Style = Grid_Positionen.Styles("rot")
                                        iCntAufmassWarnungen = iCntAufmassWarnungen + 1
                                        bIsWarnungAufmass = True
                                    End If
                                Else
                                    For Each s_Each2 As String In dictLVArtikelnummer.Keys
                                        If Not sTextBuchungsmenge = "" Then
                                            sTextBuchungsmenge = sTextBuchungsmenge & vbCrLf
                                        End If
                                        sTextBuchungsmenge = sTextBuchungsmenge & s_Each2 & ": " & dictLVArtikelnummer(s_Each2).ToString("N2")
                                    Next
                                End If
                                ' The summary goes into the parent row's Buchungsmenge cell, not
                                ' into the booking rows.
                                Grid_Positionen.SetData(iLastIndexArtikelZeileUebergeordnet, "Buchungsmenge", sTextBuchungsmenge)
                            End If
                            ' Counts every main position that has an entry in the booking
                            ' dictionary, even one whose bookings turn out to be hidden later.
                            iCntBebuchteHauptpos = iCntBebuchteHauptpos + 1
                        End If

                        If bIgnoreAnzeigefilter = False And bIsZusatzposRow = False Then
                            If cb_FilterLetzteBuchungAm.Checked = True Then
                                ' Hides the main position and all its booking rows if its latest
                                ' booking date is before the chosen date. This includes positions
                                ' with no bookings at all, because their date is still MinValue.
                                If dtLetzteBuchungAm < cal_FilterBuchungenNach.Value Then
                                    'ausblenden
                                    If lstRowindexBuchungsrows.Count > 0 Then
                                        ' Rows are removed from the highest index downward, so the
                                        ' indices still to be removed are not shifted by earlier
                                        ' removals.
                                        For i = lstRowindexBuchungsrows.Count - 1 To 0 Step -1
                                            Grid_Positionen.Rows.Remove(lstRowindexBuchungsrows(i))
                                            r = r - 1
                                        Next
                                        ' This undoes the count of booked main positions only when
                                        ' booking rows existed. The warning count is undone
                                        ' separately below.
                                        iCntBebuchteHauptpos = iCntBebuchteHauptpos - 1
                                    End If
                                    Grid_Positionen.Rows.Remove(row)
                                    bIsZusatzposRow = True
                                    arrBlendedPositionenKeys.Add(oPos.PosKey)
                                    If bIsWarnungAufmass = True Then
                                        iCntAufmassWarnungen = iCntAufmassWarnungen - 1
                                    End If
                                    r = r - 1
                                End If
                            End If
                        End If

                    End If

                End If
                'NEU 04.07.2017: Ende
            Next
        End If

        ' The text column is capped at 750 after auto-sizing the columns. Row heights are sized
        ' only after that, so multi-line texts wrap to the capped width.
        Grid_Positionen.AutoSizeCols(3)
        If Grid_Positionen.Cols("PosText").Width > 750 Then
            Grid_Positionen.Cols("PosText").Width = 750
        End If
        Grid_Positionen.AutoSizeRows()

        ' Both counters already exclude positions removed by the booking-date filter, because the
        ' count and the warning are undone there.
        lbl_Listeninfo.Text = iCntBebuchteHauptpos.ToString & " bebuchte Hauptpositionen mit " & iCntAufmassWarnungen.ToString & " Aufmass-Warnungen"

        Grid_Positionen.Redraw = True
        meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
        Application.DoEvents()
        isLVGridInitialized = True
    End Sub

    ''' <summary>
    ''' An empty sProjektBeleg clears the document filter and disables its checkbox. Otherwise the
    ''' filter is set and checked, and any active article filter is switched off, so at most one of
    ''' the two filters is active. sFilterProjektbelegNummer is set to empty in both branches, and
    ''' the number is used only in the caption.
    ''' </summary>
    Private Sub setFilterProjektbeleg(ByVal sProjektBeleg As String, sProjektBelegNummer As String)
        If sProjektBeleg = "" Then

            sFilterProjektbeleg = ""
            sFilterProjektbelegNummer = ""

            cb_Belegfilter.Checked = False
            cb_Belegfilter.Enabled = False
            cb_Belegfilter.Text = "nur Beleg: -"
        Else
            sFilterProjektbeleg = sProjektBeleg
            sFilterProjektbelegNummer = ""

            cb_Belegfilter.Checked = True
            cb_Belegfilter.Enabled = True
            cb_Belegfilter.Text = "nur Beleg: " & sProjektBelegNummer

            If cb_Materialfilter.Checked = True Then
                ' Passing an empty article number takes the clearing branch of
                ' setFilterArtikelgruppe, which does not call back into this method, so there is
                ' no loop between the two filters.
                setFilterArtikelgruppe("", "", Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The article filter is keyed on sArtNr: an empty value clears the filter and disables its
    ''' checkbox, even if a catalogue is given. Otherwise catalogue, number and the Nummer of each
    ''' reference are stored, and an active document filter is switched off.
    ''' </summary>
    Private Sub setFilterArtikelgruppe(ByVal sKatalog As String, sArtNr As String, ByVal lReferenzen As List(Of cls_Referenzen))
        If sArtNr = "" Then

            sFilterMaterialKatalog = ""
            sFilterMaterialArtNr = ""
            sFilterMaterialReferenzen = Nothing

            cb_Materialfilter.Checked = False
            cb_Materialfilter.Enabled = False
            cb_Materialfilter.Text = "nur Artikel: -"

        Else
            sFilterMaterialKatalog = sKatalog
            sFilterMaterialArtNr = sArtNr

            ' A missing or empty reference list is stored as Nothing rather than as an empty list.
            If Not lReferenzen Is Nothing Then
                If lReferenzen.Count > 0 Then
                    sFilterMaterialReferenzen = New List(Of String)
                    For Each item As cls_Referenzen In lReferenzen
                        sFilterMaterialReferenzen.Add(item.Nummer)
                    Next
                Else
                    sFilterMaterialReferenzen = Nothing
                End If
            Else
                sFilterMaterialReferenzen = Nothing
            End If

            cb_Materialfilter.Checked = True
            cb_Materialfilter.Enabled = True

            Dim sMaterialText As String = ""
            sMaterialText = "nur Artikel: " & sKatalog & sArtNr
            If Not lReferenzen Is Nothing Then
                ' The caption counts one reference fewer than the list holds and shows the count
                ' only for two or more references. For example, three references give "(und 2
                ' referenzierte Artikel)".
                If lReferenzen.Count > 1 Then
                    sMaterialText = sMaterialText & " (und " & (lReferenzen.Count - 1).ToString & " referenzierte Artikel)"
                End If
            End If
            cb_Materialfilter.Text = sMaterialText

            If cb_Belegfilter.Checked = True Then
                ' Clearing the document filter with empty arguments does not call back here,
                ' because only its non-empty branch touches the article filter.
                setFilterProjektbeleg("", "")
            End If
        End If
    End Sub

End Class
