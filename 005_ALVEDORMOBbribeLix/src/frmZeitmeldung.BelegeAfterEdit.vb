' Handles the end of a cell edit in the receipts grid Grid_ArbeitszeitBelege. It first derives
' dependent cells from the edited column: PersonalNr from the name, the wage-type description and
' the sum, and cleared numbers when the order type changes. It then checks order and plant numbers
' against the device cache, asking the server when the cache has no match, and writes remarks into
' the row. Finally it copies the whole row into the stored time record, saves it with
' updateZeitErfassung, refreshes labels and sizing, and marks the form dirty. The shared flag
' GridComplete gates the whole run, and IsDirty is set at its end.
Option Explicit On

Imports System.Timers
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1BarCode
Imports System.Runtime.InteropServices.Marshal
Imports ICSharpCode.SharpZipLib.Tar
Imports C1.Win.C1Command
Imports ICSharpCode.SharpZipLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports TXTextControl.FindFlags
Imports System.Runtime.InteropServices


Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports ALVEDOR.MOB.bnMOBProjektOnline
Imports ALVEDOR.MOB.bnMOBRegieOnline
Imports ALVEDOR.MOB.bnMOBTermineOnline
Imports ALVEDOR.MOB.bnMOBSplash
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.bnMOBTextbausteine
Imports bnMOBText = ALVEDOR.MOB.bnMOBTextbausteine.clsFunctions

Partial Public Class frmZeitmeldung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "XYZ"

    ''' <summary>
    ''' Each block below is keyed on Grid_ArbeitszeitBelege.Col, the grid's current column, rather
    ''' than on e.Col, while e.Row names the row. The blocks run in a fixed order, so values they
    ''' derive (PersonalNr, LohnartBez, Summe, cleared numbers) are already in the row when the save
    ''' at the end reads it.
    ''' </summary>
    Private Sub Grid_ArbeitszeitBelege_AfterEdit(sender As Object, e As RowColEventArgs) Handles Grid_ArbeitszeitBelege.AfterEdit

        ' GridComplete is False for the whole run, so a nested AfterEdit raised while this one is
        ' still working does nothing. The Finally sets it back to True even when a step throws;
        ' without that, the handler would ignore every later edit.
        If GridComplete Then
            GridComplete = False
            Try

            ' Column indices are looked up by name on each call instead of being fixed numbers, so
            ' reordering grid columns does not break the tests below. IndexOf gives -1 for a
            ' column name that does not exist.
            Dim intColName As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("Name")
            Dim intColPersonalNr As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("PersonalNr")
            Dim intColLohnart As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("Lohnart")
            Dim intColKA As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("KA")
            Dim intColAnzahl As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("Anzahl")
            Dim intColErmBetrag As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("ErmBetrag")
            Dim intColVorgangsArt As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("VorgangsArt")
            Dim intColVorgangsNr As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("VorgangsNr")
            Dim intColWAnlagenNr As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("WAnlagenNr")
            Dim intColBemerkungen As Integer = Grid_ArbeitszeitBelege.Cols.IndexOf("Bemerkungen")

            ' Choosing a name fills PersonalNr from the employee record that getMonteur returns
            ' for the name text. An empty name cell (Nothing) leaves PersonalNr as it was.
            If (Grid_ArbeitszeitBelege.Col = intColName) And (Not Grid_ArbeitszeitBelege.GetData(e.Row, "Name") Is Nothing) Then
                Dim intPersonalNr As Integer = getMonteur(Grid_ArbeitszeitBelege.GetData(e.Row, "Name").ToString()).PersonalNr
                Grid_ArbeitszeitBelege.SetData(e.Row, "PersonalNr", intPersonalNr, False)
            End If

            ' A Lohnart cell may hold only the code, or the code followed by a tab and a
            ' description. Only the text before the first tab is the code, with spaces trimmed.
            ' Example: "120<tab>Überstunden" gives "120"; " 130 " gives "130".
            If (Grid_ArbeitszeitBelege.Col = intColLohnart) And Not (Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart") Is Nothing) Then
                Dim strLohnartExtract As String = ""
                If Not (Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart") Is Nothing) Then
                    Dim strLohnartFromGrid As String = Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart").ToString()
                    If strLohnartFromGrid.Contains(vbTab) Then
                        'ich muss das array ersten eintrag nehmen !!!
                        strLohnartExtract = strLohnartFromGrid.Split(CType(vbTab, Char))(0).Trim()
                    Else
                        strLohnartExtract = strLohnartFromGrid.Trim()
                    End If
                End If

                ' The code must be one of the entries in LAAuswahlTempBelege; otherwise the cell
                ' and the code are both reset to that list's first entry. Example: with the list
                ' 100, 200, an entry of "300" becomes "100". A non-numeric code makes
                ' Integer.Parse throw, and an empty list makes the index 0 throw. The empty Catch
                ' swallows both, and the typed text stays in the cell.
                If strLohnartExtract <> "" Then
                    Try
                        If Not LAAuswahlTempBelege.Contains(Integer.Parse(strLohnartExtract)) Then
                            Grid_ArbeitszeitBelege.SetData(e.Row, "Lohnart", LAAuswahlTempBelege(0).ToString())
                            strLohnartExtract = LAAuswahlTempBelege(0).ToString()
                        End If
                    Catch
                    End Try
                End If

                ' LohnartBez is built from the code as it stands after the reset above, so the
                ' description belongs to the code now shown in Lohnart.
                Grid_ArbeitszeitBelege.SetData(e.Row, "LohnartBez", getLohnartBezeichnung(strLohnartExtract), False)
            End If

            ' Summe is recomputed when the count, the unit amount or the wage type changes.
            ' Because this block runs after the Lohnart block, it already sees a wage type that
            ' was reset to the list's first entry.
            If (Grid_ArbeitszeitBelege.Col = intColAnzahl) Or (Grid_ArbeitszeitBelege.Col = intColErmBetrag) Or (Grid_ArbeitszeitBelege.Col = intColLohnart) Then
                Dim strLohnartExtract As String = ""
                If Not (Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart") Is Nothing) Then
                    Dim strLohnartFromGrid As String = Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart").ToString()
                    If strLohnartFromGrid.Contains(vbTab) Then
                        'ich muss das array ersten eintrag nehmen !!!
                        strLohnartExtract = strLohnartFromGrid.Split(CType(vbTab, Char))(0).Trim()
                    Else
                        strLohnartExtract = strLohnartFromGrid.Trim()
                    End If
                End If
                ' A processing flag of "2" from getLohnartVerarbMerker puts the marker text in
                ' both ErmBetrag and Summe instead of a computed amount. A blank or missing
                ' Lohnart is passed to the lookup as an empty code.
                If getLohnartVerarbMerker(strLohnartExtract) = "2" Then
                    'fix
                    Grid_ArbeitszeitBelege.SetData(e.Row, "ErmBetrag", "fix", False)
                    Grid_ArbeitszeitBelege.SetData(e.Row, "Summe", "fix", False)
                Else
                    ' In the numeric case, a leftover marker text (for example after switching
                    ' away from a flag-2 wage type) and text that does not parse both count as 0,
                    ' because TryParse leaves 0 on failure. Example: ErmBetrag 12.5 and Anzahl 3
                    ' give Summe 37.5, while Anzahl "abc" gives Summe 0. Parsing follows the
                    ' current culture's number format.
                    Dim decErmBetrag As Decimal = 0
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "ErmBetrag") Is Nothing Then
                        If Grid_ArbeitszeitBelege.GetData(e.Row, "ErmBetrag").ToString().ToUpper() = "FIX" Then
                            decErmBetrag = 0
                        Else
                            Decimal.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "ErmBetrag").ToString(), decErmBetrag)
                        End If
                    End If
                    Dim decAnzahl As Decimal = 0
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Anzahl") Is Nothing Then Decimal.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "Anzahl").ToString(), decAnzahl)
                    ' ErmBetrag is written back as a number, which replaces any marker text,
                    ' before Summe is set to unit amount times count.
                    Grid_ArbeitszeitBelege.SetData(e.Row, "ErmBetrag", decErmBetrag, True)
                    Grid_ArbeitszeitBelege.SetData(e.Row, "Summe", decErmBetrag * decAnzahl, True)
                End If

            End If

            ' A new order type makes the old order and plant numbers meaningless, so both are
            ' blanked. A remark starting with "- " is dropped as well, while other remark text is
            ' kept. Nothing is cleared while the order-number cell is still Nothing.
            If (Grid_ArbeitszeitBelege.Col = intColVorgangsArt) Then
                If (Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsArt) Is Nothing) Then
                    If (Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr) Is Nothing) Then
                        Grid_ArbeitszeitBelege.SetData(e.Row, intColVorgangsNr, "", False)
                        Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, "", False)
                        If (Not Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen) Is Nothing) Then
                            If (Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen).ToString().StartsWith("- ")) Then
                                Grid_ArbeitszeitBelege.SetData(e.Row, intColBemerkungen, "", False)
                            End If
                        End If

                    End If
                End If
            End If

            ' A non-empty order number is checked according to VorgangsArt. bSyncDone records
            ' whether any branch accepted it; the check after the Select rejects the number if
            ' none did.
            If (Grid_ArbeitszeitBelege.Col = intColVorgangsNr) Then
                If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr) Is Nothing Then
                    If Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString() <> "" Then

                        Dim bSyncDone As Boolean = False

                        Select Case Convert.ToString(Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsArt")).ToUpper()
                            ' Regie: the number is accepted when getRegieauftrag finds a cached
                            ' order whose ProjNr equals the entered text, ignoring case. A lookup
                            ' that returns a different order does not count.
                            Case "REGIE"
                                'AuftragsNr decoden und prüfen, ob SyncCache zur ProjektNr vorhanden ist
                                Dim strVorgangsNummer As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString() 'AuftragsNr from Grid Regie incl. ProjektNr
                                Dim objRegieauftrag As cls_Regieauftrag = getRegieauftrag(strVorgangsNummer)

                                Dim is_valid As Boolean = False
                                If Not objRegieauftrag Is Nothing Then 'ProjektCache on Device
                                    If strVorgangsNummer.ToUpper = objRegieauftrag.ProjNr.ToUpper Then
                                        is_valid = True
                                    End If
                                End If

                                ' If the device cache has no match, clsRegieOnline loads the order
                                ' from the server and the same cache lookup runs again, so
                                ' acceptance still rests on the cached record. A failed init or
                                ' load leaves is_valid False.
                                If Not is_valid Then 'ProjektCache on Server??
                                    'On Server
                                    Dim projOnline As New clsRegieOnline
                                    If projOnline.init(objSettings, objConnector) Then
                                        If projOnline.loadRegieauftragOnline(strVorgangsNummer, False, Me) Then
                                            objRegieauftrag = getRegieauftrag(strVorgangsNummer)
                                            If Not objRegieauftrag Is Nothing Then 'ProjektCache on Device
                                                If strVorgangsNummer.ToUpper = objRegieauftrag.ProjNr.ToUpper Then
                                                    is_valid = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' Remarks are read and written on RowSel, the selected row, not on
                                ' e.Row. A remark is replaced by the generated one only when it is
                                ' Nothing, empty or starts with "-", so text the user typed is
                                ' kept.
                                If is_valid Then

                                    bSyncDone = True

                                    If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                        Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(strVorgangsNummer), False)
                                    Else
                                        If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString() = "" Or
                                            Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString().StartsWith("-") Then
                                            Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(strVorgangsNummer), False)
                                        End If
                                    End If


                                End If

                            ' Projekt follows the same pattern: look in the cache, load from the
                            ' server, look in the cache again. It uses getProjekt,
                            ' clsProjektOnline and a case-insensitive comparison with ProjNr.
                            Case "PROJEKT"
                                'AuftragsNr decoden und prüfen, ob SyncCache zur ProjektNr vorhanden ist
                                Dim strVorgangsNummer As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString()
                                Dim objProjekt As cls_Projekt = getProjekt(strVorgangsNummer)
                                Dim is_valid As Boolean = False
                                If Not objProjekt Is Nothing Then
                                    If strVorgangsNummer.ToUpper = objProjekt.ProjNr.ToUpper Then
                                        is_valid = True
                                    End If
                                End If

                                If Not is_valid Then
                                    Dim projOnline As New clsProjektOnline
                                    If projOnline.init(objSettings, objConnector) Then
                                        If projOnline.loadProjektOnline(strVorgangsNummer, False, Me) Then
                                            objProjekt = getProjekt(strVorgangsNummer)
                                            If Not objProjekt Is Nothing Then
                                                If strVorgangsNummer.ToUpper = objProjekt.ProjNr.ToUpper Then
                                                    is_valid = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                If is_valid Then

                                    bSyncDone = True

                                    ' After acceptance, On_ProjektUebernommenGrid_FillProjektCache
                                    ' runs with the number before the remark is built from it.
                                    On_ProjektUebernommenGrid_FillProjektCache(strVorgangsNummer)

                                    If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                        Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(strVorgangsNummer), False)
                                    Else
                                        If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString() = "" Or
                                            Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString().StartsWith("-") Then
                                            Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(strVorgangsNummer), False)
                                        End If
                                    End If

                                End If

                            ' WARTUNG depends on bWv2Aktiv. When it is False, the number is a
                            ' maintenance order matched on AuftragsNr. When it is True, the number
                            ' is checked as a Regie order matched on ProjNr, and its plant comes
                            ' from AnlagenNummer.
                            Case "WARTUNG"

                                If Not bWv2Aktiv Then
                                    'AuftragsNr decoden und prüfen, ob SyncCache zur ProjektNr vorhanden ist
                                    Dim strWartungsauftragsNummer As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString()

                                    ' Same pattern as above: a cache lookup by getWartAuftrag, a
                                    ' case-insensitive comparison with AuftragsNr, then a single
                                    ' online reload by WartungsauftragNachladenEinzeln and another
                                    ' lookup.
                                    Dim objWartungsauftrag As cls_WartungAuftrag = getWartAuftrag(strWartungsauftragsNummer)
                                    Dim is_valid As Boolean = False
                                    If Not objWartungsauftrag Is Nothing Then 'ProjektCache on Device
                                        If strWartungsauftragsNummer.ToUpper = objWartungsauftrag.AuftragsNr.ToUpper Then
                                            is_valid = True
                                        End If
                                    End If

                                    If Not is_valid Then 'ProjektCache on Server??
                                        'On Server
                                        Dim projOnline As New clsWartungOnline
                                        If projOnline.init(objSettings, objConnector) Then
                                            If projOnline.WartungsauftragNachladenEinzeln(strWartungsauftragsNummer, False, Me) Then
                                                objWartungsauftrag = getWartAuftrag(strWartungsauftragsNummer)
                                                If Not objWartungsauftrag Is Nothing Then 'ProjektCache on Device
                                                    If strWartungsauftragsNummer.ToUpper = objWartungsauftrag.AuftragsNr.ToUpper Then
                                                        is_valid = True
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                    If is_valid Then

                                        bSyncDone = True

                                        ' An accepted order decides the plant. An empty plant cell
                                        ' takes the order's AnlagenNr. A different plant (compared
                                        ' ignoring case) is reported in a message and then
                                        ' overwritten, so afterwards the row's order and plant
                                        ' agree.
                                        If Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr) Is Nothing OrElse Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString() = "" Then
                                            Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, objWartungsauftrag.AnlagenNr, False)
                                        Else
                                            If Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString().ToUpper <> objWartungsauftrag.AnlagenNr.ToUpper Then
                                                MessageBox.Show("Das Feld Wartungs-Anlagennummer enthält bereits eine Angabe ('" & Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString() & "'), die aber nicht mit der Anlagennummer des eingetragenen Auftrages ('" & objWartungsauftrag.AnlagenNr & "') übereinstimmt. Um konsistente Eingaben zu gewährleisten wird die bisher eingetragene Anlagennummer nun überschrieben.",
                                                                        "Anlagen-Nummer überschreiben", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, objWartungsauftrag.AnlagenNr, False)
                                            End If
                                        End If

                                        ' For maintenance orders the generated remark is built
                                        ' from both the order number and the plant number, under
                                        ' the same rule of replacing only a missing, empty or
                                        ' "-"-prefixed remark.
                                        If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                            Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_WAuftragUebernommenGrid_GetAutoBemerkung(objWartungsauftrag.AuftragsNr, objWartungsauftrag.AnlagenNr), False)
                                        Else
                                            If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString() = "" Or
                                                Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString().StartsWith("-") Then
                                                Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_WAuftragUebernommenGrid_GetAutoBemerkung(objWartungsauftrag.AuftragsNr, objWartungsauftrag.AnlagenNr), False)
                                            End If
                                        End If

                                    End If

                                Else
                                    'AuftragsNr decoden und prüfen, ob SyncCache zur ProjektNr vorhanden ist
                                    Dim strRegieauftragsNummer As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString()
                                    ' Regie-based maintenance orders use the same cache, server
                                    ' and cache check as the REGIE case, and the plant and remark
                                    ' handling that follows mirrors the branch above with
                                    ' AnlagenNummer.
                                    Dim objRegieauftrag As cls_Regieauftrag = getRegieauftrag(strRegieauftragsNummer)

                                    Dim is_valid As Boolean = False
                                    If Not objRegieauftrag Is Nothing Then 'ProjektCache on Device
                                        If strRegieauftragsNummer.ToUpper = objRegieauftrag.ProjNr.ToUpper Then
                                            is_valid = True
                                        End If
                                    End If

                                    If Not is_valid Then 'ProjektCache on Server??
                                        'On Server
                                        Dim projOnline As New clsRegieOnline
                                        If projOnline.init(objSettings, objConnector) Then
                                            If projOnline.loadRegieauftragOnline(strRegieauftragsNummer, False, Me) Then
                                                objRegieauftrag = getRegieauftrag(strRegieauftragsNummer)
                                                If Not objRegieauftrag Is Nothing Then 'ProjektCache on Device
                                                    If strRegieauftragsNummer.ToUpper = objRegieauftrag.ProjNr.ToUpper Then
                                                        is_valid = True
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                    If is_valid Then

                                        bSyncDone = True

                                        'zuerst Wartungsanlagennummer nachtragen
                                        If Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr) Is Nothing OrElse Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString() = "" Then
                                            Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, objRegieauftrag.AnlagenNummer, False)
                                        Else
                                            If Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString().ToUpper <> objRegieauftrag.AnlagenNummer.ToUpper Then
                                                MessageBox.Show("Das Feld Wartungs-Anlagennummer enthält bereits eine Angabe ('" & Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString() & "'), die aber nicht mit der Anlagennummer des eingetragenen Auftrages ('" & objRegieauftrag.AnlagenNummer & "') übereinstimmt. Um konsistente Eingaben zu gewährleisten wird die bisher eingetragene Anlagennummer nun überschrieben.",
                                                                        "Anlagen-Nummer überschreiben", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, objRegieauftrag.AnlagenNummer, False)
                                            End If
                                        End If

                                        If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                            Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(strRegieauftragsNummer), False)
                                        Else
                                            If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString() = "" Or
                                                Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString().StartsWith("-") Then
                                                Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(strRegieauftragsNummer), False)
                                            End If
                                        End If

                                    End If


                                End If

                            ' SONSTIGES and any other type accept no number: bSyncDone stays
                            ' False, so the check below rejects and clears any non-empty entry.
                            Case "SONSTIGES"

                            Case Else

                        End Select


                        ' A rejected number is removed together with the plant number and any
                        ' remark starting with "- ". The row therefore holds no unchecked order
                        ' number when it is saved below.
                        If Not bSyncDone Then
                            MessageBox.Show("Die eingegebene Vorgangs-Nummer konnte nicht validiert werden. Bitte verwenden Sie ggf. die Vorgangs-Suche (Onlinezugriff) um die korrekte Vorgangsnummer zu erhalten.", "Validierung gescheitert", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Grid_ArbeitszeitBelege.SetData(e.Row, intColVorgangsNr, "", False)
                            Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, "", False)
                            If (Not Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen) Is Nothing) Then
                                If (Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen).ToString().StartsWith("- ")) Then
                                    Grid_ArbeitszeitBelege.SetData(e.Row, intColBemerkungen, "", False)
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            ' Plant-number edits are checked in the same way. An empty cell goes to the Else
            ' branch further down, where it counts as valid.
            If (Grid_ArbeitszeitBelege.Col = intColWAnlagenNr) Then
                If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr) Is Nothing Then

                    Dim is_valid As Boolean = False

                    Dim wartungsNr As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString()

                    If Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString() <> "" Then

                        ' Without bWv2Aktiv, plants come from getWartungsanlage and
                        ' WartungsanlageNachladenEinzeln. With it, they come from getW2Anlage and
                        ' W2AnlageNachladenEinzeln, both called with -1 as an extra argument.
                        ' Either way a match means a case-insensitive equal AnlagenNr.
                        If Not bWv2Aktiv Then
                            Dim objWartungsanlage As cls_Wartungsanlage = getWartungsanlage(wartungsNr)
                            is_valid = False
                            If Not objWartungsanlage Is Nothing Then 'ProjektCache on Device
                                If wartungsNr.ToUpper = objWartungsanlage.AnlagenNr.ToUpper Then
                                    is_valid = True
                                End If
                            End If

                            If Not is_valid Then 'ProjektCache on Server??
                                'On Server
                                Dim projOnline As New clsWartungOnline
                                If projOnline.init(objSettings, objConnector) Then
                                    If projOnline.WartungsanlageNachladenEinzeln(wartungsNr, Me) Then
                                        objWartungsanlage = getWartungsanlage(wartungsNr)
                                        If Not objWartungsanlage Is Nothing Then 'ProjektCache on Device
                                            If wartungsNr.ToUpper = objWartungsanlage.AnlagenNr.ToUpper Then
                                                is_valid = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If is_valid Then

                                ' A valid plant is checked against an order number already in the
                                ' row. If that order is in the cache and its plant differs, the
                                ' order number is removed after a message. An order that is not
                                ' found in the cache is left alone.
                                If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr) Is Nothing Then
                                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString() = "" Then
                                        Dim wartungsAuftragsNrOrigin As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString()
                                        Dim myObjWartAuftrag As cls_WartungAuftrag = getWartAuftrag(wartungsAuftragsNrOrigin)
                                        If Not myObjWartAuftrag Is Nothing Then
                                            If wartungsAuftragsNrOrigin.ToUpper = myObjWartAuftrag.AuftragsNr.ToUpper Then
                                                If myObjWartAuftrag.AnlagenNr.ToUpper = wartungsNr.ToUpper Then
                                                    'Nothing to do here
                                                Else
                                                    MessageBox.Show("Die bereits eingetragene Wartungsauftragsnummer '" & Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString() & "' passt nun nicht mehr zur neu eingetragenen Wartungsanlagennummer '" & wartungsNr & "'. Die Auftragsnummer wird daher entfernt",
                                                         "Validierung nicht erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                    Grid_ArbeitszeitBelege.SetData(e.Row, "VorgangsNr", "", False)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' The generated remark here comes from the plant number alone,
                                ' under the same rule: replace only a missing, empty or
                                ' "-"-prefixed remark.
                                If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                    Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(objWartungsanlage.AnlagenNr), False)
                                Else
                                    If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString() = "" Or
                                        Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString().StartsWith("-") Then
                                        Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(objWartungsanlage.AnlagenNr), False)
                                    End If
                                End If

                            End If

                        Else
                            Dim objW2Anlage As cls_W2Anlage = getW2Anlage(wartungsNr, -1)
                            is_valid = False
                            If Not objW2Anlage Is Nothing Then 'ProjektCache on Device
                                If wartungsNr.ToUpper = objW2Anlage.AnlagenNr.ToUpper Then
                                    is_valid = True
                                End If
                            End If

                            If Not is_valid Then 'ProjektCache on Server??
                                'On Server
                                Dim projOnline As New clsWartungOnline
                                If projOnline.init(objSettings, objConnector) Then
                                    If projOnline.W2AnlageNachladenEinzeln(wartungsNr, Me, -1) Then
                                        objW2Anlage = getW2Anlage(wartungsNr, -1)
                                        If Not objW2Anlage Is Nothing Then 'ProjektCache on Device
                                            If wartungsNr.ToUpper = objW2Anlage.AnlagenNr.ToUpper Then
                                                is_valid = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If is_valid Then

                                ' As in the other branch, an existing order number whose cached
                                ' Regie order has a different AnlagenNummer is removed. An order
                                ' that getRegieauftrag does not find stays in the cell.
                                If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr) Is Nothing Then
                                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString() = "" Then
                                        Dim wartungsAuftragsNrOrigin As String = Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString()
                                        Dim myObjWartAuftrag As cls_Regieauftrag = getRegieauftrag(wartungsAuftragsNrOrigin)
                                        If Not myObjWartAuftrag Is Nothing Then
                                            ' In this branch the existing order number is compared
                                            ' against the order's ProjNr, and its plant
                                            ' against AnlagenNummer.
                                            If wartungsAuftragsNrOrigin.ToUpper = myObjWartAuftrag.ProjNr.ToUpper Then
                                                If myObjWartAuftrag.AnlagenNummer.ToUpper = wartungsNr.ToUpper Then
                                                    'Nothing to do here
                                                Else
                                                    MessageBox.Show("Die bereits eingetragene Wartungsauftragsnummer '" & Grid_ArbeitszeitBelege.GetData(e.Row, intColVorgangsNr).ToString() & "' passt nun nicht mehr zur neu eingetragenen Wartungsanlagennummer '" & wartungsNr & "'. Die Auftragsnummer wird daher entfernt",
                                                         "Validierung nicht erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                    Grid_ArbeitszeitBelege.SetData(e.Row, "VorgangsNr", "", False)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' The remark is built from the W2 plant's number, with the same
                                ' rule for keeping user text.
                                If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                    Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(objW2Anlage.AnlagenNr), False)
                                Else
                                    If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString() = "" Or
                                        Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString().StartsWith("-") Then
                                        Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(objW2Anlage.AnlagenNr), False)
                                    End If

                                End If

                            End If

                        End If
                    Else
                        ' Clearing the plant number counts as valid on every row. For WARTUNG with
                        ' an order-number cell that is not Nothing, the order number and any remark
                        ' starting with "- " are cleared too.
                        If Grid_ArbeitszeitBelege.GetData(e.Row, intColWAnlagenNr).ToString() = "" Then
                            If Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsArt").ToString().ToUpper = "WARTUNG" And
                                    Not Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsNr") Is Nothing Then

                                Grid_ArbeitszeitBelege.SetData(e.Row, "VorgangsNr", "", False)

                                If Not Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen) Is Nothing Then
                                    If Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen).ToString().StartsWith("- ") Then
                                        Grid_ArbeitszeitBelege.SetData(e.Row, intColBemerkungen, "", False)
                                    End If
                                End If

                            End If
                            is_valid = True

                        End If

                    End If

                    ' A plant number found neither in the cache nor on the server is cleared
                    ' together with the order number and any remark starting with "- ".
                    If Not is_valid Then
                        MessageBox.Show("Die eingegebene Anlagen-Nummer konnte nicht validiert werden. Bitte verwenden Sie ggf. die Anlagen-Suche (Onlinezugriff) um die korrekte Anlagennummer zu erhalten.", "Validierung gescheitert", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Grid_ArbeitszeitBelege.SetData(e.Row, intColVorgangsNr, "", False)
                        Grid_ArbeitszeitBelege.SetData(e.Row, intColWAnlagenNr, "", False)
                        If (Not Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen) Is Nothing) Then
                            If (Grid_ArbeitszeitBelege.GetData(e.Row, intColBemerkungen).ToString().StartsWith("- ")) Then
                                Grid_ArbeitszeitBelege.SetData(e.Row, intColBemerkungen, "", False)
                            End If
                        End If
                    End If

                End If

            End If

            ' Saving: the row's ID cell selects the stored time record, the mapped columns are
            ' copied into it, and updateZeitErfassung writes it. This runs after an edit in any
            ' column, including edits whose numbers were just rejected and cleared above.
            If Not Grid_ArbeitszeitBelege.GetData(e.Row, "ID") Is Nothing Then 'muss gefüllt sein!
                ' There is no Catch in this method. If the ID text does not parse, Integer.Parse
                ' throws, and the exception leaves the handler after the Finally has restored
                ' GridComplete.
                Dim objZeiterfassung As cls_ZeitErfassung = getZeitErfassung(Integer.Parse(Grid_ArbeitszeitBelege.GetData(e.Row, "ID").ToString()))
                ' A fetched record with an ID that is not positive stops the save with a message;
                ' the grid keeps the values that were entered.
                If objZeiterfassung.ID > 0 Then 'muss gefüllt sein!

                    ' Each TryParse writes straight into the record through a ByRef argument. A
                    ' cell that does not parse therefore sets the field to the type's default
                    ' (Date.MinValue for Datum, 0 for numbers) instead of keeping the stored
                    ' value. A cell that is Nothing leaves its field unchanged.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Datum") Is Nothing Then Date.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "Datum").ToString(), objZeiterfassung.Datum)
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "PersonalNr") Is Nothing Then Integer.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "PersonalNr").ToString(), objZeiterfassung.PersonalNr)
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Name") Is Nothing Then objZeiterfassung.Name = Grid_ArbeitszeitBelege.GetData(e.Row, "Name").ToString()
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Anzahl") Is Nothing Then Decimal.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "Anzahl").ToString(), objZeiterfassung.StdBzwAnzahl)
                    ' The marker text in ErmBetrag is stored as 0, the same value the Summe
                    ' calculation uses for it.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "ErmBetrag") Is Nothing Then
                        If Grid_ArbeitszeitBelege.GetData(e.Row, "ErmBetrag").ToString().ToUpper() = "FIX" Then
                            objZeiterfassung.ErmBetrag = 0
                        Else
                            Decimal.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "ErmBetrag").ToString(), objZeiterfassung.ErmBetrag)
                        End If
                    End If
                    ' Only the numeric code before the first tab is stored as Lohnart, so a
                    ' tab-separated description is never written.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart") Is Nothing Then
                        Dim strLohnart As String = Grid_ArbeitszeitBelege.GetData(e.Row, "Lohnart").ToString()
                        Dim strLohnartExtract As String = ""
                        If strLohnart.Contains(vbTab) Then
                            'ich muss das array ersten eintrag nehmen !!!
                            strLohnartExtract = strLohnart.Split(CType(vbTab, Char))(0).Trim()
                        Else
                            strLohnartExtract = strLohnart.Trim()
                        End If
                        Integer.TryParse(strLohnartExtract, objZeiterfassung.Lohnart)
                    End If
                    ' The remark is cut to its first 253 characters; a 300-character remark keeps
                    ' characters 1 to 253.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "Bemerkungen") Is Nothing Then
                        objZeiterfassung.Bemerkung = Grid_ArbeitszeitBelege.GetData(e.Row, "Bemerkungen").ToString()
                        If objZeiterfassung.Bemerkung.Length > 253 Then
                            objZeiterfassung.Bemerkung = objZeiterfassung.Bemerkung.Substring(0, 253)
                        End If
                    End If
                    ' KA uses Integer.TryParse, like the fields above. Non-numeric text stores 0.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "KA") Is Nothing Then Integer.TryParse(Grid_ArbeitszeitBelege.GetData(e.Row, "KA").ToString(), objZeiterfassung.KoArt)
                    ' Order types are stored as numbers: REGIE 0, PROJEKT 1, WARTUNG 2, SONSTIGES
                    ' 3. Any other text leaves the record's previous VorgangsArt in place.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsArt") Is Nothing Then
                        Select Case (Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsArt").ToString().ToUpper())
                            Case "REGIE"
                                objZeiterfassung.VorgangsArt = 0
                            Case "PROJEKT"
                                objZeiterfassung.VorgangsArt = 1
                            Case "WARTUNG"
                                objZeiterfassung.VorgangsArt = 2
                            Case "SONSTIGES"
                                objZeiterfassung.VorgangsArt = 3
                        End Select
                    End If
                    ' VorgangsNr and WAnlagenNr are each cut to 60 characters before saving.
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsNr") Is Nothing Then
                        objZeiterfassung.VorgangsNr = Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsNr").ToString()
                        If objZeiterfassung.VorgangsNr.Length > 60 Then
                            objZeiterfassung.VorgangsNr = objZeiterfassung.VorgangsNr.Substring(0, 60)
                        End If
                    End If
                    If Not Grid_ArbeitszeitBelege.GetData(e.Row, "WAnlagenNr") Is Nothing Then
                        ' The plant cell is converted with CType rather than ToString, so a value
                        ' that is not a string goes through VB's string conversion.
                        objZeiterfassung.WAnlagenNr = CType(Grid_ArbeitszeitBelege.GetData(e.Row, "WAnlagenNr"), String)
                        If objZeiterfassung.WAnlagenNr.Length > 60 Then
                            objZeiterfassung.WAnlagenNr = objZeiterfassung.WAnlagenNr.Substring(0, 60)
                        End If
                    End If

                    ' Every save stamps the current user from objSettings and the local time as
                    ' the last edit.
                    objZeiterfassung.EditUser = objSettings.ALVEDORUserID
                    objZeiterfassung.EditDate = Date.Now

                    ' A failed update only shows a message. The grid is not rolled back, so it can
                    ' then differ from the stored record.
                    If Not updateZeitErfassung(objZeiterfassung) Then
                        MessageBox.Show("Die Zeile konnte in der Datenbank nicht aktualisiert werden. Bitte prüfen Sie die Eingaben.",
                                               "Update-Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                Else 'ID<=0
                    MessageBox.Show("Der Beleg-Datensatz konnte nicht aktualisiert werden (ID <= 0)")
                End If
            Else 'keine ID
                MessageBox.Show("Der Beleg-Datensatz konnte nicht aktualisiert werden (ID nicht gefunden)")
            End If

            ' aktLblSumme and aktLblAnzBelege run after the save, so they see the row as it was
            ' just edited.
            aktLblSumme()
            aktLblAnzBelege()

            ' Automatic sizing is controlled by settings values equal to 1. Columns are sized only
            ' when the grid has more than one row, a count that includes the fixed rows.
            If objSettings.GridErfAutoSizeCol = 1 And Grid_ArbeitszeitBelege.Rows.Count > 1 Then
                Grid_ArbeitszeitBelege.AutoSizeCols()
            End If

            If objSettings.GridErfAutoSizeRow = 1 Then
                Grid_ArbeitszeitBelege.AutoSizeRows()
            End If

            ' IsDirty is set after every handled edit, even when a number was rejected or the save
            ' failed.
            IsDirty = True

            Finally
                ' Restores the gate that was cleared at the start, on every path out of the Try,
                ' including a thrown exception.
                GridComplete = True
            End Try
        End If

    End Sub

#End Region


End Class
