' Builds and filters the position grid of the measurement entry control, and handles the title,
' search, collector and filter controls that feed it. AktualisiereGrid_Positionen turns a list of
' cls_Position into grid rows, hides rows according to the filter checkboxes, and stores the list
' in oPositionenInAnzeige. The checkbox handlers rebuild from that stored list. The title combo
' and the search buttons first choose a new list from oPositionen or a query, then pass it to the
' same method. isGridInitialized is false during a rebuild, and the filter handlers do nothing
' then, so a rebuild cannot start another one.
Imports ALVEDOR.MOB.melriTix

Partial Friend Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The list is stored so that the filter checkboxes can later rebuild from it without querying
    ''' again. Passing Nothing clears the grid and leaves it empty.
    ''' </summary>
    Public Sub AktualisiereGrid_Positionen(ByRef oPositionenAnzeige As List(Of cls_Position))
        oPositionenInAnzeige = oPositionenAnzeige

        ' Redraw stays off until every row is added, filtered and sized. isGridInitialized is
        ' false at the same time, so checkbox events raised meanwhile are ignored.
        Grid_Positionen.Redraw = False
        isGridInitialized = False

        clsFunctions.ClearGrid(Grid_Positionen)
        ' Collects the PosKey of every row that a filter hid. The "U" branch further down looks up
        ' a row's parent key here, so a dependent row disappears together with its parent.
        Dim dTitelTextGruppe = New List(Of String)

        If Not oPositionenAnzeige Is Nothing Then
            ' iRowPos is the grid index of the row just added, starting at 1. The SetData calls
            ' assume that each new row lands at that index, below one row that ClearGrid keeps.
            Dim iRowPos = 1

            For Each oPos In oPositionenAnzeige
                Dim THISROW = Grid_Positionen.Rows.Add

                Select Case oPos.PosSaKZ
                    Case "T"
                        THISROW.StyleNew.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
                    Case "B"
                        THISROW.StyleNew.BackColor = Color.LightYellow
                    Case "P"
                        If Not oPos.PosUNr = "" Then
                            THISROW.StyleNew.BackColor = Color.LightGray
                        End If
                    Case "Z"
                        THISROW.StyleNew.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Italic)
                End Select

                ' The hidden PosKey column is what the collector editor later reads back to match
                ' rows against dPosKeysSammler.
                Grid_Positionen.SetData(iRowPos, "PosKey", oPos.PosKey)

                ' The number joins PosTitel, PosNr and PosUNr with dots and skips empty parts. For
                ' example, Titel "01", Nr "0020" and UNr "" give "01.0020", while UNr "1" gives
                ' "01.0020.1".
                Dim sPosTitelNr = ""
                If oPos.PosTitel <> "" Then
                    If sPosTitelNr <> "" Then sPosTitelNr &= "."
                    sPosTitelNr &= oPos.PosTitel
                End If

                If oPos.PosNr <> "" Then
                    If sPosTitelNr <> "" Then sPosTitelNr &= "."
                    sPosTitelNr &= oPos.PosNr
                End If

                If oPos.PosUNr <> "" Then
                    If sPosTitelNr <> "" Then sPosTitelNr &= "."
                    sPosTitelNr &= oPos.PosUNr
                End If
                Grid_Positionen.SetData(iRowPos, "PosNr", sPosTitelNr)

                Grid_Positionen.SetData(iRowPos, "PosMenge", oPos.PosMenge)
                Grid_Positionen.SetData(iRowPos, "PosEH", oPos.PosEinh)

                ' The display text starts with the number. A "P" row adds quantity and unit, so
                ' "01.0020" with 12.5 and "m" gives "01.0020   (12.5 m) ". Any row with a PosSaNT
                ' above 0 then adds a marker such as "(N3) ".
                Dim sPosText = ""
                sPosText &= sPosTitelNr

                If oPos.PosSaKZ = "P" Then
                    sPosText &= "   (" & oPos.PosMenge.ToString & " " & oPos.PosEinh & ") "
                End If

                If oPos.PosSaNT > 0 Then
                    sPosText &= "(N" & oPos.PosSaNT.ToString & ") "
                End If

                ' A "B" row discards the number and markers built so far and shows only its long
                ' text. If that text is RTF, the plain text is taken from ctrl_RTF after its Rtf
                ' property is assigned.
                If oPos.PosSaKZ = "B" Then
                    If oPos.PosLText.StartsWith("{\rtf") Then
                        ctrl_RTF.Rtf = oPos.PosLText
                        sPosText = ctrl_RTF.Text
                    Else
                        sPosText = oPos.PosLText
                    End If
                Else
                    If oPos.PosSaKZ = "P" Then
                        ' PosSaSZ "E" adds the eventual marker. PosSaSZ "A" adds the
                        ' eventual-without marker when PosZsKZ is "B", otherwise the alternative
                        ' marker. Other values add nothing.
                        Select Case oPos.PosSaSZ
                            Case "E"
                                sPosText &= "E V E N T U A L :"
                            Case "A"
                                If oPos.PosZsKZ = "B" Then
                                    sPosText &= "E V E N T U A L (ohne) :"
                                Else
                                    sPosText &= "A L T E R N A T I V :"
                                End If
                        End Select

                        ' The long text is only used when the Langtext checkbox is set and
                        ' PosLText is not empty. An RTF long text whose plain text comes out empty
                        ' falls back to PosText1 and PosText2, just like the unchecked case. A
                        ' non-RTF long text is appended unchanged.
                        If cb_FilterLangtext.Checked Then
                            If Not oPos.PosLText = "" Then
                                If oPos.PosLText.StartsWith("{\rtf") Then
                                    ctrl_RTF.Rtf = oPos.PosLText
                                    If Not ctrl_RTF.Text = "" Then
                                        If Not sPosText = "" Then sPosText &= vbCrLf
                                        sPosText &= ctrl_RTF.Text
                                    Else
                                        If Not oPos.PosText1 = "" Then
                                            If Not sPosText = "" Then sPosText &= vbCrLf
                                            sPosText &= oPos.PosText1
                                        End If
                                        If Not oPos.PosText2 = "" Then
                                            If Not sPosText = "" Then sPosText &= vbCrLf
                                            sPosText &= oPos.PosText2
                                        End If
                                        ' Before the padding, each appended part was preceded by
                                        ' vbCrLf only when text already existed. So a "P" row
                                        ' whose text is still one line gets a line break and a
                                        ' space here.
                                        If oPos.PosSaKZ = "P" And Not sPosText.Contains(vbCrLf) Then
                                            sPosText &= vbCrLf & " " 'Doppelt, um spezielles Positionsrendering zu erhalten!
                                        End If
                                    End If
                                Else
                                    If Not sPosText = "" Then sPosText &= vbCrLf
                                    sPosText &= oPos.PosLText

                                End If
                            Else
                                If Not oPos.PosText1 = "" Then
                                    If Not sPosText = "" Then sPosText &= vbCrLf
                                    sPosText &= oPos.PosText1
                                End If
                                If Not oPos.PosText2 = "" Then
                                    If Not sPosText = "" Then sPosText &= vbCrLf
                                    sPosText &= oPos.PosText2
                                End If
                                If oPos.PosSaKZ = "P" And Not sPosText.Contains(vbCrLf) Then
                                    sPosText &= vbCrLf & " " 'Doppelt, um spezielles Positionsrendering zu erhalten!
                                End If
                            End If
                        Else
                            If Not oPos.PosText1 = "" Then
                                If Not sPosText = "" Then sPosText &= vbCrLf
                                sPosText &= oPos.PosText1
                            End If
                            If Not oPos.PosText2 = "" Then
                                If Not sPosText = "" Then sPosText &= vbCrLf
                                sPosText &= oPos.PosText2
                            End If
                            If oPos.PosSaKZ = "P" And Not sPosText.Contains(vbCrLf) Then
                                sPosText &= vbCrLf & " " 'Doppelt, um spezielles Positionsrendering zu erhalten!
                            End If
                        End If
                    Else
                        ' Rows other than "B" and "P", such as "T" and "Z", never use the long
                        ' text, whatever the Langtext checkbox says. They show only the number,
                        ' markers and PosText1/PosText2.
                        If Not oPos.PosText1 = "" Then
                            If Not sPosText = "" Then sPosText &= vbCrLf
                            sPosText &= oPos.PosText1
                        End If
                        If Not oPos.PosText2 = "" Then
                            If Not sPosText = "" Then sPosText &= vbCrLf
                            sPosText &= oPos.PosText2
                        End If
                    End If

                End If

                '------------------------------------------------------------------------------------------------------------------------------------------
                If cb_FilterInclZInfo.Checked = True And oPos.PosInfo <> "" Then
                    ' The internal info is added for every kind of row, "B" included, but only
                    ' when its checkbox is set and PosInfo is not empty.
                    sPosText &= vbCrLf
                    sPosText &= "Interne Info: " & vbCrLf & oPos.PosInfo
                End If
                '------------------------------------------------------------------------------------------------------------------------------------------

                Grid_Positionen.SetData(iRowPos, "PosText", sPosText)

                ' These columns are filled for every row first. The Select below then blanks
                ' quantity, unit, prices and time for "T" and "B" rows, so those rows show only
                ' number and text.
                Grid_Positionen.SetData(iRowPos, "PosEP", oPos.PosEP)
                Grid_Positionen.SetData(iRowPos, "PosGP", oPos.PosGP)
                ' The time column joins PosAZt and its unit with one space, for example "1.5 h".
                Grid_Positionen.SetData(iRowPos, "PosZeit", oPos.PosAZt.ToString & " " & oPos.PosAZtEH)
                Grid_Positionen.SetData(iRowPos, "PosNachtrag", oPos.PosSaNT)
                Grid_Positionen.SetData(iRowPos, "PosSaKZ", oPos.PosSaKZ)
                Grid_Positionen.SetData(iRowPos, "PosSaSZ", oPos.PosSaSZ)
                Grid_Positionen.SetData(iRowPos, "PosUNr", oPos.PosUNr)

                Select Case oPos.PosSaKZ
                    Case "T"
                        Grid_Positionen.SetData(iRowPos, "PosMenge", "")
                        Grid_Positionen.SetData(iRowPos, "PosEH", "")
                        Grid_Positionen.SetData(iRowPos, "PosEP", "")
                        Grid_Positionen.SetData(iRowPos, "PosGP", "")
                        Grid_Positionen.SetData(iRowPos, "PosZeit", "")
                    Case "B"
                        Grid_Positionen.SetData(iRowPos, "PosMenge", "")
                        Grid_Positionen.SetData(iRowPos, "PosEH", "")
                        Grid_Positionen.SetData(iRowPos, "PosEP", "")
                        Grid_Positionen.SetData(iRowPos, "PosGP", "")
                        Grid_Positionen.SetData(iRowPos, "PosZeit", "")
                    Case "P"
                    Case "Z"
                End Select

                '*******************************************************************************************
                Dim bRemoved As Boolean = False
                ' The filters are tried in order, and bRemoved lets at most one of them remove the
                ' row. Each removal records the key and lowers iRowPos, so the increment at the
                ' end of the loop leaves the index unchanged for the next row added.
                If bRemoved = False And cb_FilterUPos.Checked = False Then
                    If Not oPos.PosUNr = "" Then
                        Grid_Positionen.Rows.Remove(THISROW)
                        bRemoved = True
                        dTitelTextGruppe.Add(oPos.PosKey)
                        iRowPos -= 1
                    End If
                End If
                ' A PosUNr of exactly "ZZZZZZ" is hidden in every case, even when sub-positions
                ' are shown.
                If bRemoved = False And oPos.PosUNr = "ZZZZZZ" Then
                    Grid_Positionen.Rows.Remove(THISROW)
                    bRemoved = True
                    dTitelTextGruppe.Add(oPos.PosKey)
                    iRowPos -= 1
                End If

                If bRemoved = False And cb_FilterTextpos.Checked = False Then
                    If oPos.PosSaKZ = "B" Then
                        Grid_Positionen.Rows.Remove(THISROW)
                        bRemoved = True
                        dTitelTextGruppe.Add(oPos.PosKey)
                        iRowPos -= 1
                    End If
                End If

                ' With the Nachtrag filter on, only rows whose PosSaNT equals iFilterNachtrag
                ' stay. Rows with no supplement have PosSaNT 0, so they are hidden unless
                ' iFilterNachtrag is 0.
                If bRemoved = False And cb_FilterNachtrag.Checked = True Then
                    If Not oPos.PosSaNT = iFilterNachtrag Then
                        Grid_Positionen.Rows.Remove(THISROW)
                        bRemoved = True
                        dTitelTextGruppe.Add(oPos.PosKey)
                        iRowPos -= 1
                    End If
                End If

                ' With this filter on, "P" rows with PosSaSZ "E" or "A" are hidden, and both
                ' branches of "A" remove the same way. Other kinds of row are never touched by
                ' this filter.
                If bRemoved = False And cb_FilterOhneEA.Checked = True Then
                    If oPos.PosSaKZ = "P" Then
                        Select Case oPos.PosSaSZ
                            Case "E"
                                Grid_Positionen.Rows.Remove(THISROW)
                                bRemoved = True
                                dTitelTextGruppe.Add(oPos.PosKey)
                                iRowPos -= 1
                            Case "A"
                                If oPos.PosZsKZ = "B" Then
                                    'Eventualposition ohne Alternative
                                    Grid_Positionen.Rows.Remove(THISROW)
                                    bRemoved = True
                                    dTitelTextGruppe.Add(oPos.PosKey)
                                    iRowPos -= 1
                                Else
                                    'Alternative
                                    Grid_Positionen.Rows.Remove(THISROW)
                                    bRemoved = True
                                    dTitelTextGruppe.Add(oPos.PosKey)
                                    iRowPos -= 1
                                End If
                            Case "U"
                                ' The parent key is PosKey minus its last dot and the PosUNr that
                                ' follows it. For example, "01.0020.1" with UNr "1" gives
                                ' LastIndexOf 7, removes 2 characters and leaves "01.0020". PosKey
                                ' must contain a dot and end in ".UNr", or Remove throws. The
                                ' parent only counts if it came earlier in the list and was
                                ' already hidden.
                                Dim sPosKeyTitel = oPos.PosKey.Remove(oPos.PosKey.LastIndexOf("."), oPos.PosUNr.Length + 1)
                                If dTitelTextGruppe.Contains(sPosKeyTitel) Then
                                    Grid_Positionen.Rows.Remove(THISROW)
                                    bRemoved = True
                                    dTitelTextGruppe.Add(oPos.PosKey)
                                    iRowPos -= 1
                                End If
                        End Select
                    End If
                End If

                '*******************************************************************************************

                iRowPos += 1

            Next
        End If

        ' The PosText column is capped at 750 pixels before the rows are auto-sized, so row
        ' heights grow to fit long texts that wrap at that width. Sizing the rows first would give
        ' heights for the wider column.
        Grid_Positionen.AutoSizeCols(3)
        If Grid_Positionen.Cols("PosText").Width > 750 Then Grid_Positionen.Cols("PosText").Width = 750
        Grid_Positionen.AutoSizeRows()

        Grid_Positionen.Redraw = True
        ' Filter checkbox handlers respond again only from this point on.
        isGridInitialized = True

    End Sub

    ''' <summary>
    ''' Chooses the list for the selected combo entry and rebuilds the grid from it. It is called
    ''' with Nothing as arguments from the end-of-search handler, which works because the arguments
    ''' are unused.
    ''' </summary>
    Private Sub cb_Titel_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_Titel.SelectedIndexChanged
        If isInitialized Then

            Dim oNewPositionen As List(Of cls_Position) = Nothing

            Select Case cb_Titel.SelectedItem
                ' The "choose" entry leaves oNewPositionen as Nothing, so the grid is emptied.
                Case _01TitelAuswählen

                Case _02TitelAlle
                    oNewPositionen = oPositionen.oPositionen

                Case _03TitelOhne
                    oNewPositionen = oPositionen.oPositionenInTitel("*")

                ' The extra positions come from the order, not from oPositionen. The search query
                ' is used only while a search is active, which means the search text is filled and
                ' the end-of-search button is visible.
                Case _xxZusatzpositionen
                    If Not tb_PositionsSuche.Text = "" And but_PositionsSucheAus.Visible = True Then
                        oNewPositionen = clsFunctions.getAuftragPositionenSuche(oAufmass.Montageauftragsnummer, tb_PositionsSuche.Text, True, 4, iHistory).oPositionen
                    Else
                        oNewPositionen = clsFunctions.getAuftragPositionen(oAufmass.Montageauftragsnummer, 4, iHistory).oPositionen
                    End If


                Case Else
                    ' Any other entry is taken as a title: the text before the first ":" is the
                    ' title key. For example, "03: Heizung" gives "03".
                    Dim sTitelPos = cb_Titel.SelectedItem.Split(":")(0)
                    oNewPositionen = oPositionen.oPositionenInTitel(sTitelPos)

            End Select

            AktualisiereGrid_Positionen(oNewPositionen)
        End If
    End Sub


    ''' <summary>
    ''' Only toggles the flag and swaps the button icon. The flag is not read in this file.
    ''' </summary>
    Private Sub but_PositionMehrfachauswahl_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionMehrfachauswahl.Click
        If bPositionMehrfachauswahl = False Then
            bPositionMehrfachauswahl = True
            but_PositionMehrfachauswahl.Image = My.Resources.element_selection
        Else
            bPositionMehrfachauswahl = False
            but_PositionMehrfachauswahl.Image = My.Resources.elements_selection
        End If
    End Sub

    Private Sub but_PositionAuswahlLeeren_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionAuswahlLeeren.Click
        ' Selecting row and column -1 leaves the grid with no selection.
        Grid_Positionen.Select(-1, -1)
    End Sub

    ''' <summary>
    ''' The dialog gets the current order, project, positions and collector keys. Only when it
    ''' reports a takeover with a key dictionary are the keys stored and the grid cut down to them.
    ''' </summary>
    Private Sub but_PositionSammlerEditor_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionSammlerEditor.Click
        Using x As New frmAufmassPositionsSpeicher(objSettings, objConnector)
            x.InitAufmass(oAufmass, iHistory, oProjekt, oPositionen, dPosKeysSammler)
            x.ShowDialog()
            If x.bÜbernahmeDurchgeführt = True AndAlso Not x.dPosKeysSammler Is Nothing Then
                dPosKeysSammler = x.dPosKeysSammler
                ' Setting index 1 raises SelectedIndexChanged, which rebuilds the grid from the
                ' list for that entry before the loop below trims it. Later filter rebuilds use
                ' that full list again, not the trimmed grid.
                cb_Titel.SelectedIndex = 1
                Grid_Positionen.Redraw = False
                ' The loop walks from the bottom up because removing a row shifts the indices of
                ' the rows below it. It stops at index 1, so row 0 is never checked or removed.
                ' Rows whose key is in the collector stay and are selected.
                For iCount = Grid_Positionen.Rows.Count - 1 To 1 Step -1
                    Dim sPosKey = CType(Grid_Positionen.GetData(iCount, "PosKey"), String)
                    If dPosKeysSammler.ContainsKey(sPosKey) Then
                        Grid_Positionen.Rows(iCount).Selected = True
                    Else
                        Grid_Positionen.Rows(iCount).Selected = False
                        Grid_Positionen.Rows.Remove(iCount)
                    End If
                Next
                Grid_Positionen.Redraw = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Shrinks or grows the grid by 268 pixels each time. The flag keeps the two steps paired, so
    ''' two clicks restore the first height.
    ''' </summary>
    Private Sub but_PositionAnzeigeOption_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionAnzeigeOption.Click
        If bPosAnzeigeMinimiert = False Then
            Dim iGridHeight = Grid_Positionen.Size.Height
            Grid_Positionen.Size = New Size(Grid_Positionen.Size.Width, iGridHeight - 268)
            bPosAnzeigeMinimiert = True
        Else
            Dim iGridHeight = Grid_Positionen.Size.Height
            Grid_Positionen.Size = New Size(Grid_Positionen.Size.Width, iGridHeight + 268)
            bPosAnzeigeMinimiert = False
        End If
    End Sub

    ''' <summary>
    ''' Also toggles the grid height, so a second click on search grows the grid back, and then
    ''' moves the focus to the search box.
    ''' </summary>
    Private Sub but_PositionSuche_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionSuche.Click
        but_PositionAnzeigeOption_Click(Nothing, Nothing)
        tb_PositionsSuche.Focus()
    End Sub

    ''' <summary>
    ''' Enter starts the search. Escape ends it, which does nothing when no search is active.
    ''' </summary>
    Private Sub tb_PositionsSuche_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_PositionsSuche.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            but_PositionsSuche_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.Escape Then
            but_PositionsSucheAus_Click(Nothing, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Replaces oPositionen with the project search result, then picks a list for the current title
    ''' entry the same way as the combo handler, this time from the search result. The
    ''' extra-positions entry always uses the order search, since the text here is never empty.
    ''' </summary>
    Private Sub but_PositionsSuche_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionsSuche.Click
        If isInitialized Then
            If Not tb_PositionsSuche.Text = "" Then
                oPositionen = clsFunctions.getProjektPositionenSucheMitTitel(oAufmass.VorgangsNr, tb_PositionsSuche.Text, True)

                Dim oNewPositionen As List(Of cls_Position) = Nothing

                Select Case cb_Titel.SelectedItem
                    Case _01TitelAuswählen

                    Case _02TitelAlle
                        oNewPositionen = oPositionen.oPositionen

                    Case _03TitelOhne
                        oNewPositionen = oPositionen.oPositionenInTitel("*")

                    Case _xxZusatzpositionen
                        oNewPositionen = clsFunctions.getAuftragPositionenSuche(oAufmass.Montageauftragsnummer, tb_PositionsSuche.Text, True, 4, iHistory).oPositionen
                    Case Else
                        Dim sTitelPos = cb_Titel.SelectedItem.Split(":")(0)
                        oNewPositionen = oPositionen.oPositionenInTitel(sTitelPos)

                End Select

                AktualisiereGrid_Positionen(oNewPositionen)

                ' Showing this button marks the search as active. The combo handler and the
                ' end-of-search handler both test it.
                but_PositionsSucheAus.Visible = True
            Else
                MessageBox.Show("Bitte geben Sie den zu suchenden Text ein (Kurztext oder Artikelnummer)", "Suchtext eingeben", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Visible check makes this a no-op when no search is running, for example when Escape is
    ''' pressed without one. Otherwise the unfiltered project positions are restored and the grid is
    ''' rebuilt for the current title entry.
    ''' </summary>
    Private Sub but_PositionsSucheAus_Click(sender As System.Object, e As System.EventArgs) Handles but_PositionsSucheAus.Click
        If but_PositionsSucheAus.Visible Then
            oPositionen = oPositionenProjekt
            but_PositionsSucheAus.Visible = False

            cb_Titel_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each filter checkbox rebuilds from the list last shown. It does nothing before the control
    ''' is initialized or while a rebuild is in progress.
    ''' </summary>
    Private Sub cb_FilterUPos_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_FilterUPos.CheckedChanged
        If isInitialized And isGridInitialized Then AktualisiereGrid_Positionen(oPositionenInAnzeige)
    End Sub

    Private Sub cb_FilterTextpos_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_FilterTextpos.CheckedChanged
        If isInitialized And isGridInitialized Then AktualisiereGrid_Positionen(oPositionenInAnzeige)
    End Sub

    Private Sub cb_FilterLangtext_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_FilterLangtext.CheckedChanged
        If isInitialized And isGridInitialized Then AktualisiereGrid_Positionen(oPositionenInAnzeige)
    End Sub

    Private Sub cb_FilterOhneEA_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_FilterOhneEA.CheckedChanged
        If isInitialized And isGridInitialized Then AktualisiereGrid_Positionen(oPositionenInAnzeige)
    End Sub

    ''' <summary>
    ''' When unchecked, the filter value goes back to -1 and the checkbox is reset and disabled, so
    ''' it can only be enabled again elsewhere. Setting Checked to False when it is already False
    ''' raises no new event. When checked, the rebuild uses whatever iFilterNachtrag holds.
    ''' </summary>
    Private Sub cb_FilterNachtrag_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_FilterNachtrag.CheckedChanged
        If isInitialized And isGridInitialized Then
            If Not cb_FilterNachtrag.Checked Then
                iFilterNachtrag = -1
                cb_FilterNachtrag.Text = "Nur Nachtrag"
                cb_FilterNachtrag.Checked = False
                cb_FilterNachtrag.Enabled = False
            End If
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
        End If
    End Sub

    Private Sub cb_FilterInclZInfo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_FilterInclZInfo.CheckedChanged
        If isInitialized And isGridInitialized Then AktualisiereGrid_Positionen(oPositionenInAnzeige)
    End Sub

End Class
