' Controls how the time-entry grids of the time-report form are edited and how a project, order
' number or maintenance installation is picked for a row. Cell buttons and the Enter key in the
' number columns branch on VorgangsArt. They open either a recent-projects dialog built from the
' ZMPersProj cache or an online selection object. Chosen values are applied by the On_…Uebernommen
' methods, which write the number, refresh that cache, fill an automatic remark and then call
' Grid_Arbeitszeit_AfterEdit. GridComplete is shared state: while it is False the edit and
' selection handlers do nothing. bTabZeitenTimepickerExtAkt blocks SelChange while the time
' pickers are being set from the grid.
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBProjektOnline
Imports ALVEDOR.MOB.bnMOBWartungOnline

Partial Public Class frmZeitmeldung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Member"

    ''' <summary>
    ''' Both selection fields are created only for one selection call in
    ''' Grid_Arbeitszeit_CellButtonClick and are set back to Nothing right after it. While assigned,
    ''' WithEvents lets this form handle the object's events.
    ''' </summary>
    Private WithEvents objProjektauswahlGrid As clsProjektOnline
    Private WithEvents objAnlagenauswahlGrid As clsWartungOnline

#End Region

#Region "Arbeitszeit_Grid"

    Private Sub Grid_Arbeitszeit_BeforeEdit(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.BeforeEdit
        ' While GridComplete is False, no column is locked.
        If Not GridComplete Then Exit Sub

        ' IndexOf yields -1 for a column the grid lacks. Because e.Col is never -1, such a column
        ' is simply never locked.
        Dim iColVorgangsArt As Integer = Grid_Arbeitszeit.Cols.IndexOf("VorgangsArt")
        Dim iColVorgangsNr As Integer = Grid_Arbeitszeit.Cols.IndexOf("VorgangsNr")
        Dim iColPersonalNr As Integer = Grid_Arbeitszeit.Cols.IndexOf("PersonalNr")
        Dim iColName As Integer = Grid_Arbeitszeit.Cols.IndexOf("Name")
        Dim iColLohnart As Integer = Grid_Arbeitszeit.Cols.IndexOf("Lohnart")

        If _Aufruf = eAufrufart.Vorgangsbezogen Then
            If e.Col = iColVorgangsArt Or e.Col = iColVorgangsNr Then e.Cancel = True
        End If
        If _Aufruf = eAufrufart.Personenbezogen Then
            If e.Col = iColPersonalNr Or e.Col = iColName Then e.Cancel = True
        End If

    End Sub

    Private Sub Grid_Arbeitszeit_CellButtonClick(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.CellButtonClick

        ' Only the VorgangsNr and WAnlagenNr columns open a selection; other cell buttons do
        ' nothing here.
        If e.Col = Grid_Arbeitszeit.Cols.IndexOf("VorgangsNr") Then
            If Not Grid_Arbeitszeit.GetData(e.Row, "VorgangsArt") Is Nothing Then
                ' The VorgangsArt text is compared in upper case, so it matches regardless of how
                ' it is cased.
                Select Case Grid_Arbeitszeit.GetData(e.Row, "VorgangsArt").ToString.ToUpper
                    Case "REGIE"
                        MessageBox.Show("Eine grafische Auswahl einer Regieauftragsnummer ist derzeit noch nicht möglich. Sie können die Regieauftragsnummer aber manuell eintragen, diese wird im Anschluss über eine Online-Verbindung auch validiert.", "Keine grafische Auswahl möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Case "PROJEKT"

                        ' ZMPersProj holds recently used projects. When it is empty, the dialog is
                        ' skipped and the online project selection opens directly.
                        Dim sCache As String = getGrdFeld("ZMPersProj").GrdInhalt
                        If sCache <> "" Then
                            Using frmProjekte As New frmZeitmeldungLetzteProjekte(sCache)
                                frmProjekte.ShowDialog()

                                ' A confirmed choice is applied and the method exits. If the
                                ' dialog closes without a project being taken, control falls
                                ' through to the online project selection below.
                                If frmProjekte.bUebernommen Then

                                    Grid_Arbeitszeit.SetData(e.Row, "VorgangsNr", frmProjekte.sUebernahmeProjektNr)
                                    On_ProjektUebernommenGrid_FillProjektCache(frmProjekte.sUebernahmeProjektNr)
                                    ' The remark is overwritten only when it is empty or starts
                                    ' with "-", the prefix every auto-remark gets. Text the user
                                    ' typed is kept, while an earlier auto-remark is replaced.
                                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(frmProjekte.sUebernahmeProjektNr))
                                    Else
                                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(frmProjekte.sUebernahmeProjektNr))
                                        End If
                                    End If

                                    ' Runs the AfterEdit handler for the selected cell, so a
                                    ' picked project goes through the same handler as a manual
                                    ' edit.
                                    Grid_Arbeitszeit_AfterEdit(Nothing, New RowColEventArgs(Grid_Arbeitszeit.RowSel, Grid_Arbeitszeit.ColSel))
                                    Exit Sub
                                End If
                            End Using
                        End If

                        ' The Is Nothing check prevents a second selection while one is assigned.
                        ' The instance is disposed and released as soon as ShowProjektAuswahl
                        ' returns.
                        If objProjektauswahlGrid Is Nothing Then
                            objProjektauswahlGrid = New bnMOBProjektOnline.clsProjektOnline
                            objProjektauswahlGrid.init(objSettings, objConnector)
                            objProjektauswahlGrid.ShowProjektAuswahl(bnMOBProjektOnline.clsProjektOnline.Auswahlmodus.Single, True)
                            objProjektauswahlGrid.DisposeItems()
                            objProjektauswahlGrid = Nothing
                        End If

                    Case "WARTUNG"

                        ' With no installation chosen yet, the installation selection opens. Once
                        ' WAnlagenNr is filled, only a notice appears, since a maintenance order
                        ' number cannot be picked graphically.
                        If Grid_Arbeitszeit.GetData(e.Row, "WAnlagenNr") Is Nothing OrElse Grid_Arbeitszeit.GetData(e.Row, "WAnlagenNr").ToString = "" Then

                            If objAnlagenauswahlGrid Is Nothing Then
                                objAnlagenauswahlGrid = New clsWartungOnline
                                objAnlagenauswahlGrid.init(objSettings, objConnector)
                                ' bWv2Aktiv switches between the classic and the V2 installation
                                ' selection. The same flag decides which lookup
                                ' On_AnlageUebernommenGrid_GetAutoBemerkung uses.
                                If bWv2Aktiv = False Then
                                    objAnlagenauswahlGrid.ShowWartungsanlagenAuswahl(clsWartungOnline.Auswahlmodus.Single, True, "", False)
                                Else
                                    'Abfrage auf modifiziertem Aufruf für Auswahl über alle Anlagen des Kunden und aller gemeldeten Anlagen
                                    objAnlagenauswahlGrid.ShowWartungsanlagenV2Auswahl(clsWartungOnline.Auswahlmodus.Single, True, "", False, "")
                                End If
                                objAnlagenauswahlGrid.DisposeItems()
                                objAnlagenauswahlGrid = Nothing
                            End If

                        Else
                            MessageBox.Show("Eine grafische Auswahl einer Wartungsauftragsnummer ist derzeit noch nicht möglich. Sie können die Wartungsauftragsnummer aber manuell eintragen, diese wird im Anschluss über eine Online-Verbindung auch validiert.", "Keine grafische Auswahl möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If

                    ' This activity type gets no selection.
                    Case "SONSTIGES"

                End Select
            End If

        ElseIf e.Col = Grid_Arbeitszeit.Cols.IndexOf("WAnlagenNr") Then

            ' Opens the same installation selection as the WARTUNG branch, but regardless of
            ' whether WAnlagenNr already holds a value.
            If objAnlagenauswahlGrid Is Nothing Then
                objAnlagenauswahlGrid = New clsWartungOnline
                objAnlagenauswahlGrid.init(objSettings, objConnector)
                If bWv2Aktiv = False Then
                    objAnlagenauswahlGrid.ShowWartungsanlagenAuswahl(clsWartungOnline.Auswahlmodus.Single, True, "", False)
                Else
                    'Abfrage auf modifiziertem Aufruf für Auswahl über alle Anlagen des Kunden und aller gemeldeten Anlagen
                    objAnlagenauswahlGrid.ShowWartungsanlagenV2Auswahl(clsWartungOnline.Auswahlmodus.Single, True, "", False, "")
                End If

                objAnlagenauswahlGrid.DisposeItems()
                objAnlagenauswahlGrid = Nothing
            End If

        End If

    End Sub

    Private Sub Grid_Arbeitszeit_SelChange(sender As Object, e As EventArgs) Handles Grid_Arbeitszeit.SelChange
        If GridComplete = False Then Exit Sub
        If bTabZeitenTimepickerExtAkt = True Then Exit Sub 'Timepicker des Erfassungshilfe-Frames sind auf Struktur des Grids ausgerichtet, wenn sich das Grid ändert durch die eigene Aktualisierung bei der Zeitänderung, sind Fehler möglich

        ' RowSel is negative when no row is selected.
        If Grid_Arbeitszeit.RowSel < 0 Then Exit Sub
        ' The entry helper is enabled only for editable rows that already have a Von value.
        ' Otherwise it is disabled and the pickers keep their previous times.
        If Grid_Arbeitszeit.Rows(Grid_Arbeitszeit.RowSel).AllowEditing = True Then
            gb_ArbeitszeitErfassungshilfe.Enabled = True
        Else
            gb_ArbeitszeitErfassungshilfe.Enabled = False
            Exit Sub
        End If
        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Von") Is Nothing Then
            gb_ArbeitszeitErfassungshilfe.Enabled = False
            Exit Sub
        End If

        ' Set while the pickers are moved, so any SelChange raised meanwhile exits at the guard
        ' above. It is reset at the end.
        bTabZeitenTimepickerExtAkt = True
        Dim iColVon As Integer = Grid_Arbeitszeit.Cols.IndexOf("Von")
        Dim iColBis As Integer = Grid_Arbeitszeit.Cols.IndexOf("Bis")

        ' Defaults to today, but a failed TryParse overwrites the ByRef argument with
        ' Date.MinValue. An unparsable Von or Bis therefore sets its picker to 00:00, while a
        ' missing Bis leaves that picker unchanged.
        Dim dateVON As Date = Date.Today
        Dim dateBIS As Date = Date.Today

        If Not Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Von") Is Nothing Then
            Date.TryParse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Von").ToString, dateVON)
            time_VON.SetTime(dateVON.Hour, dateVON.Minute)
        End If
        If Not Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bis") Is Nothing Then
            Date.TryParse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bis").ToString, dateBIS)
            time_BIS.SetTime(dateBIS.Hour, dateBIS.Minute)
        End If
        bTabZeitenTimepickerExtAkt = False

    End Sub

    ''' <summary>
    ''' Applies a project from the online selection to the selected row. An empty ProjNr means
    ''' nothing was chosen, and the row stays unchanged.
    ''' </summary>
    Private Sub On_ProjektUebernommenGrid(e As ProjektAuswahlOnlineEventArgs)
        If e.ProjNr = "" Then Exit Sub

        ' GridComplete is cleared during the writes so the grid's own handlers stay idle. It is
        ' set again before AfterEdit runs, so that call sees a complete grid.
        GridComplete = False
        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "VorgangsNr", e.ProjNr)
        On_ProjektUebernommenGrid_FillProjektCache(e.ProjNr)
        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(e.ProjNr))
        Else
            If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(e.ProjNr))
            End If
        End If
        GridComplete = True
        Grid_Arbeitszeit_AfterEdit(Nothing, New RowColEventArgs(Grid_Arbeitszeit.RowSel, Grid_Arbeitszeit.ColSel))
    End Sub

    ''' <summary>
    ''' Follows the same steps as the project case, but for an installation number and without
    ''' touching the recent-projects cache.
    ''' </summary>
    Private Sub On_AnlageUebernommenGrid(e As bnMOBWartungOnline.WartungsanlagenAuswahlOnlineEventArgs)
        If e.AnlagenNr = "" Then Exit Sub

        GridComplete = False
        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "WAnlagenNr", e.AnlagenNr)
        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(e.AnlagenNr))
        Else
            If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(e.AnlagenNr))
            End If
        End If
        GridComplete = True
        Grid_Arbeitszeit_AfterEdit(Nothing, New RowColEventArgs(Grid_Arbeitszeit.RowSel, Grid_Arbeitszeit.ColSel))
    End Sub

    ''' <summary>
    ''' Keeps ZMPersProj as a newest-first list of at most ten entries "ProjNr|Bezeichnung|Adresse",
    ''' joined by "#". Parsing keeps the first occurrence of each number and drops parts with fewer
    ''' than three fields. Any fields beyond the third are also dropped.
    ''' </summary>
    Private Sub On_ProjektUebernommenGrid_FillProjektCache(sProjNr As String)
        Dim sCache As String = getGrdFeld("ZMPersProj").GrdInhalt
        'Anfügen
        Dim dctAdd As New Dictionary(Of String, String)
        For Each sPart As String In sCache.Split("#"c)
            Dim sField As String() = sPart.Split("|"c)
            If sField.Length >= 3 Then
                If Not dctAdd.ContainsKey(sField(0)) Then
                    dctAdd.Add(sField(0), sField(1) & "|" & sField(2))
                End If
            End If
        Next
        ' The chosen project is removed here and re-added at the front below. Picking an already
        ' listed project moves it to the top instead of duplicating it.
        If dctAdd.ContainsKey(sProjNr) Then dctAdd.Remove(sProjNr)

        'Fügt genau 2 Elemente an: ProjBez, Adresse
        Dim sProjDetail As String = ""
        Dim objProj As cls_Projekt = clsFunctions.getProjekt(sProjNr)
        If Not objProj Is Nothing Then
            ' "|" and "#" are stripped because they are the field and entry separators. Left in,
            ' they would split one entry on the next parse.
            sProjDetail &= objProj.ProjBezeichnung.Replace("|", "").Replace("#", "") & "|"
            Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objProj.ProjAdr)
            If Not objAdr Is Nothing Then
                sProjDetail &= objAdr.Name.Replace("|", "").Replace("#", "") & ", " &
                            objAdr.Strasse.Replace("|", "").Replace("#", "") & ", " &
                            objAdr.PLZ.Replace("|", "").Replace("#", "") & " " &
                            objAdr.Ort.Replace("|", "").Replace("#", "")
                objAdr = Nothing
            Else
                ' "k.A." keeps each entry at exactly three fields, so it still passes the length
                ' check on the next parse. A missing address gives "Bezeichnung|k.A."; a missing
                ' project gives "k.A.|k.A.".
                sProjDetail &= "k.A."
            End If
            objProj = Nothing
        Else
            sProjDetail &= "k.A.|k.A."
        End If

        Dim dctFinal As New Dictionary(Of String, String)
        dctFinal.Add(sProjNr, sProjDetail)
        ' The chosen project takes the first slot, and i counts the older entries, of which only
        ' the first nine are kept. Example: cache "A|a|x#B|b|y" and a new pick of B gives "B|<new
        ' details>#A|a|x".
        Dim i As Integer = 1
        For Each sKey As String In dctAdd.Keys
            If i <= 9 Then
                dctFinal.Add(sKey, dctAdd.Item(sKey))
            End If
            i += 1
        Next
        'Baut neu auf
        Dim sValue As String = ""
        For Each sKey As String In dctFinal.Keys
            If sValue <> "" Then sValue &= "#"
            sValue &= sKey & "|" & dctFinal.Item(sKey)
        Next
        setGrdFeld("ZMPersProj", sValue)
    End Sub

    ''' <summary>
    ''' Builds "- Name, Strasse, PLZ Ort" from the project's address. Without an address record it
    ''' appends the raw ProjAdr value, and for an unknown project it returns just "- ". The leading
    ''' "-" lets a later pick overwrite this text.
    ''' </summary>
    Private Function On_ProjektUebernommenGrid_GetAutoBemerkung(sProjNr As String) As String
        Dim sAutoBemerkung As String = "- "
        Dim objProj As cls_Projekt = clsFunctions.getProjekt(sProjNr)
        If Not objProj Is Nothing Then
            Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objProj.ProjAdr)
            If Not objAdr Is Nothing Then
                sAutoBemerkung &= objAdr.Name & ", " & objAdr.Strasse & ", " & objAdr.PLZ & " " & objAdr.Ort
                objAdr = Nothing
            Else
                sAutoBemerkung &= objProj.ProjAdr
            End If
            objProj = Nothing
        End If
        Return sAutoBemerkung.Replace("'", "")
    End Function

    ''' <summary>
    ''' Uses the same remark format for an installation. bWv2Aktiv selects whether it is looked up
    ''' as a classic installation or through getW2Anlage with -1 as second argument.
    ''' </summary>
    Private Function On_AnlageUebernommenGrid_GetAutoBemerkung(sAnlagenNr As String) As String
        Dim sAutoBemerkung As String = "- "

        If bWv2Aktiv = False Then
            Dim objAnla As cls_Wartungsanlage = clsFunctions.getWartungsanlage(sAnlagenNr)
            If Not objAnla Is Nothing Then
                Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objAnla.AnlagenAdr)
                If Not objAdr Is Nothing Then
                    sAutoBemerkung &= objAdr.Name & ", " & objAdr.Strasse & ", " & objAdr.PLZ & " " & objAdr.Ort
                    objAdr = Nothing
                Else
                    sAutoBemerkung &= objAnla.AnlagenAdr
                End If
                objAnla = Nothing
            End If
        Else
            Dim objW2Anla As cls_W2Anlage = clsFunctions.getW2Anlage(sAnlagenNr, -1)
            If Not objW2Anla Is Nothing Then
                Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objW2Anla.AdresseAnlage)
                If Not objAdr Is Nothing Then
                    sAutoBemerkung &= objAdr.Name & ", " & objAdr.Strasse & ", " & objAdr.PLZ & " " & objAdr.Ort
                    objAdr = Nothing
                Else
                    sAutoBemerkung &= objW2Anla.AdresseAnlage
                End If
                objW2Anla = Nothing
            End If
        End If

        Return sAutoBemerkung.Replace("'", "")
    End Function

    ''' <summary>
    ''' Produces the same remark as On_AnlageUebernommenGrid_GetAutoBemerkung, built only from the
    ''' installation number.
    ''' </summary>
    Private Function On_WAuftragUebernommenGrid_GetAutoBemerkung(sAuftragsNr As String, sAnlagenNr As String) As String
        Dim sAutoBemerkung As String = "- "

        If bWv2Aktiv = False Then
            Dim objAnla As cls_Wartungsanlage = clsFunctions.getWartungsanlage(sAnlagenNr)
            If Not objAnla Is Nothing Then
                Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objAnla.AnlagenAdr)
                If Not objAdr Is Nothing Then
                    sAutoBemerkung &= objAdr.Name & ", " & objAdr.Strasse & ", " & objAdr.PLZ & " " & objAdr.Ort
                    objAdr = Nothing
                Else
                    sAutoBemerkung &= objAnla.AnlagenAdr
                End If
                objAnla = Nothing
            End If
        Else
            Dim objW2Anla As cls_W2Anlage = clsFunctions.getW2Anlage(sAnlagenNr, -1)
            If Not objW2Anla Is Nothing Then
                Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objW2Anla.AdresseAnlage)
                If Not objAdr Is Nothing Then
                    sAutoBemerkung &= objAdr.Name & ", " & objAdr.Strasse & ", " & objAdr.PLZ & " " & objAdr.Ort
                    objAdr = Nothing
                Else
                    sAutoBemerkung &= objW2Anla.AdresseAnlage
                End If
                objW2Anla = Nothing
            End If
        End If
        Return sAutoBemerkung.Replace("'", "")
    End Function

    ''' <summary>
    ''' Builds the remark for a Regie order from the order's address, in the same "- Name, Strasse,
    ''' PLZ Ort" format with the raw ProjAdr as fallback.
    ''' </summary>
    Private Function On_RegieUebernommenGrid_GetAutoBemerkung(sProjNr As String) As String
        Dim sAutoBemerkung As String = "- "
        Dim objProj As cls_Regieauftrag = clsFunctions.getRegieauftrag(sProjNr)
        If Not objProj Is Nothing Then
            Dim objAdr As cls_Adresse = clsFunctions.getAdresse(objProj.ProjAdr)
            If Not objAdr Is Nothing Then
                sAutoBemerkung &= objAdr.Name & ", " & objAdr.Strasse & ", " & objAdr.PLZ & " " & objAdr.Ort
                objAdr = Nothing
            Else
                sAutoBemerkung &= objProj.ProjAdr
            End If
            objProj = Nothing
        End If
        Return sAutoBemerkung.Replace("'", "")
    End Function

    Private Sub Grid_Arbeitszeit_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_Arbeitszeit.KeyDown

    End Sub

    Private Sub Grid_Arbeitszeit_PreviewKeyDown(sender As Object, e As Windows.Forms.PreviewKeyDownEventArgs) Handles Grid_Arbeitszeit.PreviewKeyDown

        ' RowSel > 0 skips row 0 and the no-selection case. Only in Personenbezogen mode does
        ' Enter in VorgangsNr or WAnlagenNr open the same selection as the cell button.
        If Grid_Arbeitszeit.RowSel > 0 Then
            If _Aufruf = eAufrufart.Personenbezogen Then
                If Grid_Arbeitszeit.ColSel = Grid_Arbeitszeit.Cols.IndexOf("VorgangsNr") Or
                   Grid_Arbeitszeit.ColSel = Grid_Arbeitszeit.Cols.IndexOf("WAnlagenNr") Then
                    If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
                        Grid_Arbeitszeit_CellButtonClick(Nothing, New RowColEventArgs(Grid_Arbeitszeit.RowSel, Grid_Arbeitszeit.ColSel))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same column locks as Grid_Arbeitszeit_BeforeEdit. In addition, ErmBetrag can be
    ''' edited only when the wage type's processing marker is in _LohnartenBetrag and is not "2".
    ''' </summary>
    Private Sub Grid_ArbeitszeitBelege_BeforeEdit(sender As Object, e As RowColEventArgs) Handles Grid_ArbeitszeitBelege.BeforeEdit
        If GridComplete = False Then Exit Sub

        Dim iColVorgangsArt As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("VorgangsArt")
        Dim iColVorgangsNr As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("VorgangsNr")
        Dim iColPersonalNr As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("PersonalNr")
        Dim iColName As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("Name")
        Dim iColErmBetrag As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("ErmBetrag")

        If _Aufruf = eAufrufart.Vorgangsbezogen Then
            If e.Col = iColVorgangsArt Or e.Col = iColVorgangsNr Then e.Cancel = True
        End If
        If _Aufruf = eAufrufart.Personenbezogen Then
            If e.Col = iColPersonalNr Or e.Col = iColName Then e.Cancel = True
        End If

        If e.Col = iColErmBetrag Then
            'Zurücksetzen für den Lohnart= -1-Fall (Kunde/Unbekannt/Regie)
            Dim sLohnart As String = CStr(-1)
            ' If the row has no Lohnart, the amount stays editable, because sLohnart keeps -1 and
            ' is never looked up.
            If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart") Is Nothing Then
                sLohnart = Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart").ToString
                ' Lohnart may hold "code<Tab>text", and only the trimmed code before the tab is
                ' looked up. For example, "100<Tab>text" is looked up as "100".
                If sLohnart.Contains(vbTab) Then sLohnart = sLohnart.Split(CChar(vbTab))(0).Trim
                'Abbruch der Edit, wenn der Timetype nicht für Betragseingabe vorgesehen ist
                If _LohnartenBetrag.Contains(getLohnartVerarbMerker(sLohnart)) Then
                    'nur bei Typ Betrag Edit zulassen
                    Select Case getLohnartVerarbMerker(sLohnart)
                        Case "2" '"Stunden,Tag"
                            e.Cancel = True
                    End Select
                Else
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

#End Region


End Class
