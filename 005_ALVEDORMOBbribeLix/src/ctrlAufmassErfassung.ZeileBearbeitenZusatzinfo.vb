' Handles the row buttons of the measurement entry control: switching a selected measurement row
' into edit mode and back, a placeholder photo button, toggling the tablet input helper window and
' configuring its extra-text buttons from settings, and resolving the extra-text combo box into a
' row's text number and text. The caption of gb_Erfassung doubles as the mode state: "Erfassung"
' means entry and "Bearbeiten" means a row is being edited, and but_ZeileBearbeiten_Click toggles
' between them. Entering edit mode copies the loaded row into tb_Rechenansatz, num_Multiplikator,
' Grid_Erlaeuterungen and cb_Zusatztext, and locks the navigation controls until the mode is left.
' doZusatzinfoGenerator reads cb_Zusatztext back and looks up known entries through getZusatzinfo,
' so the combo item format "number:text" has to match in both directions.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBButtons
Imports C1.Win.C1FlexGrid

Partial Friend Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

#Region "![Zeilen-Grids]"

    ''' <summary>
    ''' Toggles edit mode for the row selected in the active tab (0 = Grid_Zeilen, 1 =
    ''' Grid_ZeilenErl). The mode is decided only by comparing the gb_Erfassung caption with the
    ''' literal strings, so changing that caption text elsewhere breaks the toggle.
    ''' Grid_Zeilen_Selecting is raised before any grid or control changes and lowered only after
    ''' the Select Case, including after the call to Grid_Positionen_SelChange.
    ''' </summary>
    Private Sub but_ZeileBearbeiten_Click(sender As Object, e As EventArgs) Handles but_ZeileBearbeiten.Click
        Grid_Zeilen_Selecting = True
        Select Case TabControl_ZeilenGrids.SelectedIndex
            Case = 0
                If Grid_Zeilen.Rows.Count > 0 Then
                    If Not Grid_Zeilen.RowSel < 0 Then
                        If gb_Erfassung.Text = "Erfassung" Then
                            ' The ID column of the selected row is parsed as an integer; a cell
                            ' that does not hold an integer text makes Integer.Parse throw, and
                            ' this parse sits outside any Try.
                            Dim iZeileId As Integer = Integer.Parse(Grid_Zeilen.GetData(Grid_Zeilen.RowSel, "ID").ToString)
                            Dim aZeile As cls_ProjektAufmass = getAuftragAufmassZeileByID(iZeileId, 4, iHistory)
                            If aZeile Is Nothing = False Then
                                ' Edit mode is entered only when a row came back and its ID equals
                                ' the requested one; otherwise nothing on the form changes.
                                If aZeile.ID = iZeileId Then
                                    gb_Erfassung.Text = "Bearbeiten"
                                    ' Remembers which row is being edited; leaving edit mode in
                                    ' this branch resets it to -1.
                                    iLastZeilenIdBearbeitung = iZeileId
                                    '
                                    tb_Rechenansatz.Text = aZeile.RechenAnsatz
                                    num_Multiplikator.Value = aZeile.Menge
                                    Try
                                        ' An empty explanation selects the first data cell, which
                                        ' is column 1 of row 0 in the horizontal layout and row 1
                                        ' of column 0 in the vertical layout. Index 0 on the other
                                        ' axis is skipped because it holds no explanation.
                                        If aZeile.Erlaeuterung = "" Then
                                            If bErläuterungenVertikal = False Then
                                                Grid_Erlaeuterungen.Select(0, 1)
                                            Else
                                                If bErläuterungenVertikal = True Then
                                                    Grid_Erlaeuterungen.Select(1, 0)
                                                End If
                                            End If
                                        Else
                                            'Erläuterung
                                            If bErläuterungenVertikal = False Then
                                                ' Horizontal layout: explanations sit in row 0 and
                                                ' are compared by exact, case-sensitive text with
                                                ' the row's explanation. The first match is
                                                ' selected; if none matches, the previous selection
                                                ' stays. Any exception in this block is swallowed so
                                                ' that edit mode still opens.
                                                For iErl = 1 To Grid_Erlaeuterungen.Cols.Count
                                                    If Grid_Erlaeuterungen.GetData(0, iErl) Is Nothing = False Then
                                                        If Grid_Erlaeuterungen.GetData(0, iErl).ToString <> "" Then
                                                            If Grid_Erlaeuterungen.GetData(0, iErl).ToString = aZeile.Erlaeuterung Then
                                                                Grid_Erlaeuterungen.Select(0, iErl)
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                If bErläuterungenVertikal = True Then
                                                    ' Vertical layout: the same search as above, but
                                                    ' down column 0 from row 1.
                                                    For iErl = 1 To Grid_Erlaeuterungen.Rows.Count
                                                        If Grid_Erlaeuterungen.GetData(iErl, 0) Is Nothing = False Then
                                                            If Grid_Erlaeuterungen.GetData(iErl, 0).ToString <> "" Then
                                                                If Grid_Erlaeuterungen.GetData(iErl, 0).ToString = aZeile.Erlaeuterung Then
                                                                    Grid_Erlaeuterungen.Select(iErl, 0)
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If

                                    Catch

                                    End Try
                                    Try
                                        ' Combo items are expected as "number:text". The number is
                                        ' matched with the colon appended, so TextNr "1" selects
                                        ' "1: ..." but not "12: ...". An empty TextNr selects
                                        ' index 0, the entry treated as no extra text. Without a
                                        ' match, the selection is left unchanged.
                                        If aZeile.TextNr = "" Then
                                            cb_Zusatztext.SelectedIndex = 0
                                        Else
                                            Dim iSeldex As Integer = 0
                                            For Each sItem As String In cb_Zusatztext.Items
                                                If sItem.StartsWith(aZeile.TextNr & ":") Then
                                                    cb_Zusatztext.SelectedIndex = iSeldex
                                                    Exit For
                                                End If
                                                iSeldex += 1
                                            Next
                                        End If

                                    Catch

                                    End Try
                                    ' ---------
                                    cb_Titel.Enabled = False
                                    ' Position, title, row grids, tabs, photo and delete are
                                    ' locked so that the selection cannot move away from the row
                                    ' being edited. but_Übernahme is enabled only while in this
                                    ' mode.
                                    Grid_Positionen.Enabled = False
                                    Grid_Zeilen.Enabled = False
                                    Grid_ZeilenErl.Enabled = False
                                    TabControl_ZeilenGrids.Enabled = False
                                    but_ZeileFoto.Enabled = False
                                    but_ZeileLöschen.Enabled = False
                                    '
                                    lbl_Hinweis.ForeColor = System.Drawing.Color.Blue
                                    lbl_Hinweis.Text = "Aufmasszeile zu Pos. " & aZeile.PosAnzeige & " in Bearbeitung"
                                    but_Übernahme.Enabled = True
                                    '
                                    tb_Rechenansatz.SelectAll()
                                    ' The calculation text is preselected so that typing replaces
                                    ' it at once.
                                    tb_Rechenansatz.Focus()
                                End If
                            End If

                        Else
                            ' Pressing the button again while editing leaves edit mode. This
                            ' re-enables title, grids and tabs, clears the hint and disables
                            ' but_Übernahme. but_ZeileFoto and but_ZeileLöschen are not touched
                            ' here.
                            If gb_Erfassung.Text = "Bearbeiten" Then
                                gb_Erfassung.Text = "Erfassung"
                                iLastZeilenIdBearbeitung = -1
                                cb_Titel.Enabled = True

                                ' Grid_Positionen_SelChange is called directly with Nothing for
                                ' sender and event arguments, so the form is rebuilt from the
                                ' current position selection rather than from the row that was
                                ' edited.
                                Grid_Positionen.Enabled = True
                                Grid_Zeilen.Enabled = True
                                Grid_ZeilenErl.Enabled = True
                                TabControl_ZeilenGrids.Enabled = True
                                '
                                lbl_Hinweis.ForeColor = System.Drawing.Color.Black
                                lbl_Hinweis.Text = ""
                                but_Übernahme.Enabled = False
                                '
                                Call Grid_Positionen_SelChange(Nothing, Nothing)
                            End If
                        End If
                    End If
                End If
            ' Same flow as case 0, reading the row ID from Grid_ZeilenErl. In contrast to case 0,
            ' this branch neither sets nor resets iLastZeilenIdBearbeitung.
            Case = 1
                If Grid_ZeilenErl.Rows.Count > 0 Then
                    If Not Grid_ZeilenErl.RowSel < 0 Then
                        If gb_Erfassung.Text = "Erfassung" Then
                            ' Parsed the same way as in case 0; a non-integer ID throws here too.
                            Dim iZeileId As Integer = Integer.Parse(Grid_ZeilenErl.GetData(Grid_ZeilenErl.RowSel, "ID").ToString)
                            Dim aZeile As cls_ProjektAufmass = getAuftragAufmassZeileByID(iZeileId, 4, iHistory)
                            If aZeile Is Nothing = False Then
                                If aZeile.ID = iZeileId Then
                                    gb_Erfassung.Text = "Bearbeiten"
                                    '
                                    tb_Rechenansatz.Text = aZeile.RechenAnsatz
                                    num_Multiplikator.Value = aZeile.Menge
                                    Try
                                        ' Explanation preselection identical to case 0, including
                                        ' swallowing any exception.
                                        If aZeile.Erlaeuterung = "" Then
                                            If bErläuterungenVertikal = False Then
                                                Grid_Erlaeuterungen.Select(0, 1)
                                            Else
                                                If bErläuterungenVertikal = True Then
                                                    Grid_Erlaeuterungen.Select(1, 0)
                                                End If
                                            End If
                                        Else
                                            'Erläuterung
                                            If bErläuterungenVertikal = False Then
                                                For iErl = 1 To Grid_Erlaeuterungen.Cols.Count
                                                    If Grid_Erlaeuterungen.GetData(0, iErl) Is Nothing = False Then
                                                        If Grid_Erlaeuterungen.GetData(0, iErl).ToString <> "" Then
                                                            If Grid_Erlaeuterungen.GetData(0, iErl).ToString = aZeile.Erlaeuterung Then
                                                                Grid_Erlaeuterungen.Select(0, iErl)
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                If bErläuterungenVertikal = True Then
                                                    For iErl = 1 To Grid_Erlaeuterungen.Rows.Count
                                                        If Grid_Erlaeuterungen.GetData(iErl, 0) Is Nothing = False Then
                                                            If Grid_Erlaeuterungen.GetData(iErl, 0).ToString <> "" Then
                                                                If Grid_Erlaeuterungen.GetData(iErl, 0).ToString = aZeile.Erlaeuterung Then
                                                                    Grid_Erlaeuterungen.Select(iErl, 0)
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    Catch

                                    End Try
                                    Try
                                        ' Extra-text preselection identical to case 0: the prefix
                                        ' match uses "TextNr:" and index 0 means none.
                                        If aZeile.TextNr = "" Then
                                            cb_Zusatztext.SelectedIndex = 0
                                        Else
                                            Dim iSeldex As Integer = 0
                                            For Each sItem As String In cb_Zusatztext.Items
                                                If sItem.StartsWith(aZeile.TextNr & ":") Then
                                                    cb_Zusatztext.SelectedIndex = iSeldex
                                                    Exit For
                                                End If
                                                iSeldex += 1
                                            Next
                                        End If

                                    Catch

                                    End Try
                                    ' Locks the same controls as case 0 while the row is being
                                    ' edited.
                                    cb_Titel.Enabled = False
                                    Grid_Positionen.Enabled = False
                                    Grid_Zeilen.Enabled = False
                                    Grid_ZeilenErl.Enabled = False
                                    TabControl_ZeilenGrids.Enabled = False
                                    but_ZeileFoto.Enabled = False
                                    but_ZeileLöschen.Enabled = False
                                    '
                                    lbl_Hinweis.ForeColor = System.Drawing.Color.Blue
                                    lbl_Hinweis.Text = "Aufmasszeile zu Pos. " & aZeile.PosAnzeige & " in Bearbeitung"
                                    but_Übernahme.Enabled = True
                                    '
                                    tb_Rechenansatz.SelectAll()
                                    tb_Rechenansatz.Focus()
                                End If
                            End If
                        Else
                            ' Leaves edit mode the same way as case 0, without touching
                            ' iLastZeilenIdBearbeitung.
                            If gb_Erfassung.Text = "Bearbeiten" Then
                                gb_Erfassung.Text = "Erfassung"
                                cb_Titel.Enabled = True
                                Grid_Positionen.Enabled = True
                                Grid_Zeilen.Enabled = True
                                Grid_ZeilenErl.Enabled = True
                                TabControl_ZeilenGrids.Enabled = True
                                '
                                lbl_Hinweis.ForeColor = System.Drawing.Color.Black
                                lbl_Hinweis.Text = ""
                                but_Übernahme.Enabled = False
                                '
                                Call Grid_Positionen_SelChange(Nothing, Nothing)
                            End If
                        End If
                    End If
                End If
        End Select
        '
        Grid_Zeilen_Selecting = False
    End Sub

    ''' <summary>
    ''' Only shows an information message; no row or photo data is read or changed.
    ''' </summary>
    Private Sub but_ZeileFoto_Click(sender As Object, e As EventArgs) Handles but_ZeileFoto.Click
        MessageBox.Show("Die Foto-Funktion mit Verknüpfung einer Aufmass-Zeile ist in Vorbereitung. Sie können aber jetzt schon Fotos generell zum Aufmass machen.", "In Vorbereitung", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region
    ''' <summary>
    ''' Toggles the input helper window. A new instance is created when none exists yet or when the
    ''' existing one is not visible, for example after it was closed, so a hidden form is replaced
    ''' rather than shown again. A visible helper is closed.
    ''' </summary>
    Private Sub but_Eingabehilfe_Click(sender As Object, e As EventArgs) Handles but_Eingabehilfe.Click
        If oEingabehilfe Is Nothing Then
            oEingabehilfe = New frmAufmassTabletEingabehilfe
            Call oEingabehilfeSetSettings(oEingabehilfe)
            oEingabehilfe.Show()
        Else
            If oEingabehilfe.Visible = False Then
                ' Only on this re-creation path does focus go back to tb_Rechenansatz with its
                ' text selected.
                oEingabehilfe = New frmAufmassTabletEingabehilfe
                Call oEingabehilfeSetSettings(oEingabehilfe)
                oEingabehilfe.Show()
                tb_Rechenansatz.Focus()
                tb_Rechenansatz.SelectAll()
            Else
                oEingabehilfe.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the three extra-text buttons and their label together, based on
    ''' PROAUFM_ZusatztextAllgemein. 0 always hides them and 2 always shows them. 1 defers to
    ''' PROAUFM_ZusatztextPersoenlich, while -1 defers to PROAUFM_MultiplikatorPersoenlich; in both
    ''' cases a personal value of 0 hides them. Any other general value leaves the visibility as the
    ''' form has it.
    ''' </summary>
    Private Sub oEingabehilfeSetSettings(ByRef myEingabehilfe As frmAufmassTabletEingabehilfe)
        Select Case objSettings.PROAUFM_ZusatztextAllgemein
            Case = -1
                If objSettings.PROAUFM_MultiplikatorPersoenlich = 0 Then
                    myEingabehilfe.but_ZuAb1.Visible = False
                    myEingabehilfe.but_ZuAuf1.Visible = False
                    myEingabehilfe.but_ZuAufA.Visible = False
                    myEingabehilfe.lbl_Zusatz.Visible = False
                Else
                    myEingabehilfe.but_ZuAb1.Visible = True
                    myEingabehilfe.but_ZuAuf1.Visible = True
                    myEingabehilfe.but_ZuAufA.Visible = True
                    myEingabehilfe.lbl_Zusatz.Visible = True
                End If
            Case = 0
                myEingabehilfe.but_ZuAb1.Visible = False
                myEingabehilfe.but_ZuAuf1.Visible = False
                myEingabehilfe.but_ZuAufA.Visible = False
                myEingabehilfe.lbl_Zusatz.Visible = False
            Case = 1
                If objSettings.PROAUFM_ZusatztextPersoenlich = 0 Then
                    myEingabehilfe.but_ZuAb1.Visible = False
                    myEingabehilfe.but_ZuAuf1.Visible = False
                    myEingabehilfe.but_ZuAufA.Visible = False
                    myEingabehilfe.lbl_Zusatz.Visible = False
                Else
                    myEingabehilfe.but_ZuAb1.Visible = True
                    myEingabehilfe.but_ZuAuf1.Visible = True
                    myEingabehilfe.but_ZuAufA.Visible = True
                    myEingabehilfe.lbl_Zusatz.Visible = True
                End If
            Case = 2
                myEingabehilfe.but_ZuAb1.Visible = True
                myEingabehilfe.but_ZuAuf1.Visible = True
                myEingabehilfe.but_ZuAufA.Visible = True
                myEingabehilfe.lbl_Zusatz.Visible = True
        End Select
    End Sub

#Region "![Tabcontrol für Zeilen-Grids]"

    ''' <summary>
    ''' The delete, edit and photo buttons are enabled together only when the grid of the newly
    ''' selected tab has a selection (RowSel not negative).
    ''' </summary>
    Private Sub TabControl_ZeilenGrids_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_ZeilenGrids.SelectedIndexChanged
        Select Case TabControl_ZeilenGrids.SelectedIndex
            Case = 0
                If Grid_Zeilen.RowSel < 0 = False Then
                    but_ZeileLöschen.Enabled = True
                    but_ZeileBearbeiten.Enabled = True
                    but_ZeileFoto.Enabled = True
                Else
                    but_ZeileLöschen.Enabled = False
                    but_ZeileBearbeiten.Enabled = False
                    but_ZeileFoto.Enabled = False
                End If
            Case = 1
                If Grid_ZeilenErl.RowSel < 0 = False Then
                    but_ZeileLöschen.Enabled = True
                    but_ZeileBearbeiten.Enabled = True
                    but_ZeileFoto.Enabled = True
                Else
                    but_ZeileLöschen.Enabled = False
                    but_ZeileBearbeiten.Enabled = False
                    but_ZeileFoto.Enabled = False
                End If
        End Select
    End Sub

#End Region

#Region "![Zusatzinfo]"
    ''' <summary>
    ''' Linear search of lZusatzinfos for an exact, case-sensitive number match; the first match
    ''' wins. This method never returns Nothing. When the list is Nothing or has no match, it
    ''' returns a freshly created object, and callers detect that miss by comparing its
    ''' ZusatzinfoNummer with an empty string.
    ''' </summary>
    Private Function getZusatzinfo(ByVal sTextNr As String) As cls_ProjektAufmassZusatzinfo
        Dim oRück As New cls_ProjektAufmassZusatzinfo

        If lZusatzinfos Is Nothing = False Then
            For Each e As cls_ProjektAufmassZusatzinfo In lZusatzinfos
                If e.ZusatzinfoNummer = sTextNr Then
                    oRück = e
                    Exit For
                End If
            Next
        End If
        Return oRück
    End Function
    ''' <summary>
    ''' Writes TextNrKey, TextNr and Text of the row from cb_Zusatztext. Every "no extra text" path
    ''' calls getAuftragAufmassTextNrKey with an empty number and -1 for the three numeric
    ''' arguments, and clears TextNr and Text. A known entry passes the row's Nummer, Blatt and
    ''' ZwBlatt.
    ''' </summary>
    Private Sub doZusatzinfoGenerator(ByRef aZeile As cls_ProjektAufmass)
        ' In list mode only existing items can be chosen, and index 0 (or no selection) means no
        ' extra text.
        If cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDownList Then
            If cb_Zusatztext.SelectedIndex > 0 Then
                ' The number is everything before the first colon of the item. An item whose
                ' number is no longer in lZusatzinfos clears the row's extra text rather than
                ' keeping the old one.
                Dim s As String = cb_Zusatztext.SelectedItem.ToString.Split(":"c)(0)
                Dim a As cls_ProjektAufmassZusatzinfo = getZusatzinfo(s)
                If a.ZusatzinfoNummer = "" Then
                    'Keine Zusatzinfo verwenden
                    aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, "", -1, -1, -1)
                    aZeile.TextNr = ""
                    aZeile.Text = ""
                Else
                    aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, a.ZusatzinfoNummer, aZeile.Nummer, aZeile.Blatt, aZeile.ZwBlatt)
                    aZeile.TextNr = a.ZusatzinfoNummer
                    aZeile.Text = a.Zusatzinfo
                End If
            Else
                'Keine Zusatzinfo verwenden
                aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, "", -1, -1, -1)
                aZeile.TextNr = ""
                aZeile.Text = ""
            End If
        Else
            'Eigener Zusatzinfotext-Wert verwenden
            Dim sZusatzinfoText As String = cb_Zusatztext.Text
            ' In editable mode, the configured empty-display text, compared case-insensitively,
            ' means no extra text.
            If sZusatzinfoText.ToUpper = _ZusatzinfosLeer.ToUpper Then
                'Leerdarstellung
                aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, "", -1, -1, -1)
                aZeile.TextNr = ""
                aZeile.Text = ""
            Else
                ' Text containing a colon is first tried as "number:text". If the part before the
                ' first colon is a known number, that entry is used exactly as in list mode and
                ' the method returns.
                If sZusatzinfoText.Contains(":") Then
                    Dim si As String = sZusatzinfoText.Split(":"c)(0)
                    Dim a As cls_ProjektAufmassZusatzinfo = getZusatzinfo(si)
                    If a.ZusatzinfoNummer <> "" Then
                        aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, a.ZusatzinfoNummer, aZeile.Nummer, aZeile.Blatt, aZeile.ZwBlatt)
                        aZeile.TextNr = a.ZusatzinfoNummer
                        aZeile.Text = a.Zusatzinfo
                        Exit Sub
                    Else
                        If a.ZusatzinfoNummer = "" Then
                            ' An unknown prefix without "~" means the colon belongs to the user's
                            ' own text. That text is not stored: the row's extra text is cleared
                            ' and the method returns.
                            If si.StartsWith("~") = False Then
                                'Doppelpunkt, ist aber kein Nummernkreis-Prefix - also ist Doppelpunkt ein "normaler Inhalt"!
                                'Keine Zusatzinfo verwenden
                                aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, "", -1, -1, -1)
                                aZeile.TextNr = ""
                                aZeile.Text = ""
                                Exit Sub
                            Else
                                If si.StartsWith("~") = True Then
                                    ' An unknown "~" prefix is stripped together with its colon,
                                    ' and every remaining colon is removed, so the rest continues
                                    ' as free text. Example: "~1a2b3c4d-:Kabel: neu" becomes "
                                    ' neu", because Replace removes "~1a2b3c4d-:" and also
                                    ' "Kabel:" would only lose its colon, giving "Kabel neu" if
                                    ' the prefix was the only other part.
                                    sZusatzinfoText = sZusatzinfoText.Replace(si & ":", "")
                                    sZusatzinfoText = sZusatzinfoText.Replace(":", "")
                                End If
                            End If
                        End If
                    End If
                End If
                ' Colon-free text becomes a new free-text entry for this row.
                If sZusatzinfoText.Contains(":") = False Then
                    'ohne Doppelpunkt, also OK als Freitext
                    Dim a As New cls_ProjektAufmassZusatzinfo
                    'Zusatzinfo eintragen
                    Dim sZusatzinfoNr As String = Guid.NewGuid.ToString
                    ' The number is "~" plus the first 9 characters of a new GUID in its default
                    ' string form, which are 8 hex digits and a hyphen, for example "~1a2b3c4d-".
                    ' The leading "~" is what the colon branch above recognises as a free-text
                    ' number when the text is read back.
                    a.ZusatzinfoNummer = "~" & sZusatzinfoNr.Substring(0, 9)
                    ' Apostrophes are removed from the stored text. The entry is marked as
                    ' specific to this row's Aufmass number, but only its number and text are
                    ' copied to the row; the object itself is not added to lZusatzinfos here.
                    a.Zusatzinfo = sZusatzinfoText.Replace("'", "")
                    a.AufmassNrGueltig = aZeile.Nummer
                    a.AufmassNrSpezifisch = True
                    '
                    aZeile.TextNrKey = getAuftragAufmassTextNrKey(aZeile.ProjektNr, a.ZusatzinfoNummer, aZeile.Nummer, aZeile.Blatt, aZeile.ZwBlatt)
                    aZeile.TextNr = a.ZusatzinfoNummer
                    aZeile.Text = a.Zusatzinfo
                Else
                    'Keine Zusatzinfo verwenden
                End If
            End If
        End If
    End Sub

#End Region

End Class
