' Handles the worksheet grid Grid_ArbeitszeitBelege and the time grid Grid_Arbeitszeit of
' frmZeitmeldung. A cell button or Enter key on the VorgangsNr or WAnlagenNr column opens a
' project or system selection, chosen by the row's VorgangsArt. A selected number is written into
' the selected row together with an automatic remark, and then Grid_ArbeitszeitBelege_AfterEdit
' runs on that cell. The two selection helpers live in fields only while their selection call
' runs. The command handlers add new time rows with a computed start time, and copy or delete rows
' the user entered.
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices

Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

Imports Janus.Windows.UI.CommandBars
Imports C1.Win.C1Command

Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBProjektOnline
Imports ALVEDOR.MOB.bnMOBWartungOnline


Imports ALVEDOR.MOB.bnMOBTextbausteine

Partial Public Class frmZeitmeldung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Created on demand in the cell button handler, then disposed and reset to Nothing once
    ''' ShowProjektAuswahl returns, so a non-Nothing value means a selection started earlier has not
    ''' returned yet and no second one is opened.
    ''' </summary>
    Private WithEvents objProjektauswahlGridBelege As clsProjektOnline
    ''' <summary>
    ''' Same lifecycle as the project helper; both the VorgangsNr path for WARTUNG rows and the
    ''' WAnlagenNr column share this one field.
    ''' </summary>
    Private WithEvents objAnlagenauswahlGridBelege As clsWartungOnline


#Region "Delegates und Events"

    ''' <summary>
    ''' Dispatches by clicked column. It is also called directly from PreviewKeyDown with sender
    ''' Nothing and the selected cell, so it must not rely on sender.
    ''' </summary>
    Private Sub Grid_ArbeitszeitBelege_CellButtonClick(sender As Object, e As RowColEventArgs) Handles Grid_ArbeitszeitBelege.CellButtonClick
        ' Prüfung, ob die VzÄnderung in einer VorgangsNr Spalte erfolgt ist
        If e.Col = Grid_ArbeitszeitBelege.Cols.IndexOf("VorgangsNr") Then
            'OK, VorgangsNr wurde angepasst
            If Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsArt") IsNot Nothing Then
                ' Matching is case-insensitive, for example "Projekt" hits PROJEKT; a VorgangsArt
                ' matching no case does nothing.
                Select Case Grid_ArbeitszeitBelege.GetData(e.Row, "VorgangsArt").ToString.ToUpper
                    Case "REGIE"
                        ' REGIE rows only get this notice; the number has to be typed by hand.
                        MessageBox.Show("Eine grafische Auswahl einer Regieautragsnummer ist derzeit noch nicht möglich. Sie können die Regieauftragsnummer aber manuell eintragen, diese wird im Anschluss über eine Online-Verbindung auch validiert.", "Keine grafische Auswahl möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Case "PROJEKT"
                        'falls in der Zeitermeldung nur Projekte der aktuellen Gruppe verfügbar sein sollen, das Projektkürzel 

                        Dim sGruppe As String = clsFunctions.getGrdFeld("ZMPersProj").GrdInhalt
                        ' An empty ZMPersProj setting skips the group dialog and goes straight to
                        ' the online project selection below.
                        If sGruppe <> "" Then
                            Using frmZMPersProjekte As New frmZeitmeldungLetzteProjekte(sGruppe)
                                frmZMPersProjekte.ShowDialog()
                                ' If the dialog is closed without taking a project, execution
                                ' falls through to the online selection, so the user still gets a
                                ' full list.
                                If frmZMPersProjekte.bUebernommen Then

                                    ' Wert in die Zelle übertragen 
                                    Grid_ArbeitszeitBelege.SetData(e.Row, "VorgangsNr", frmZMPersProjekte.sUebernahmeProjektNr, False)
                                    ' Runs after VorgangsNr is set, with the same number the
                                    ' online callback passes to this cache routine.
                                    On_ProjektUebernommenGrid_FillProjektCache(frmZMPersProjekte.sUebernahmeProjektNr)

                                    ' Bemerkung setzen 
                                    If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                                        ' Remarks are read and written on RowSel, not on e.Row.
                                        Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(frmZMPersProjekte.sUebernahmeProjektNr), False)

                                    ElseIf Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString = "" Or Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                        Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(frmZMPersProjekte.sUebernahmeProjektNr), False)

                                    End If

                                    ' Nachbearbeitungsroutine , ProjektBenennung, Bemerkung setzen usw. 

                                    Grid_ArbeitszeitBelege_AfterEdit(Nothing, New RowColEventArgs(Grid_ArbeitszeitBelege.RowSel, Grid_ArbeitszeitBelege.ColSel))

                                    ' Leaves before the online project selection, so an accepted
                                    ' group project is never followed by a second dialog.
                                    Exit Sub
                                End If
                            End Using
                        End If
                        ' Only one online project selection at a time; when the field is still
                        ' set, the click does nothing.
                        If objProjektauswahlGridBelege Is Nothing Then
                            objProjektauswahlGridBelege = New clsProjektOnline
                            objProjektauswahlGridBelege.init(objSettings, objConnector)
                            objProjektauswahlGridBelege.ShowProjektAuswahl(clsProjektOnline.Auswahlmodus.Projekte, True)
                            objProjektauswahlGridBelege.DisposeItems()
                            objProjektauswahlGridBelege = Nothing
                        End If

                    Case "WARTUNG"
                        ' For WARTUNG, the system number must come first. With no WAnlagenNr the
                        ' system selection opens; once one is filled, only the notice at the end
                        ' of this branch is shown.
                        If Grid_ArbeitszeitBelege.GetData(e.Row, "WAnlagenNr") Is Nothing OrElse Grid_ArbeitszeitBelege.GetData(e.Row, "WAnlagenNr").ToString = "" Then
                            If objAnlagenauswahlGridBelege Is Nothing Then
                                objAnlagenauswahlGridBelege = New clsWartungOnline
                                objAnlagenauswahlGridBelege.init(objSettings, objConnector)
                                ' bWv2Aktiv picks the V2 variant, which takes an extra empty
                                ' string argument; otherwise the arguments match.
                                If Not bWv2Aktiv Then
                                    objAnlagenauswahlGridBelege.ShowWartungsanlagenAuswahl(bnMOBWartungOnline.clsWartungOnline.Auswahlmodus.Wartungsanlagen, True, "", False)
                                Else
                                    objAnlagenauswahlGridBelege.ShowWartungsanlagenV2Auswahl(bnMOBWartungOnline.clsWartungOnline.Auswahlmodus.Wartungsanlagen, True, "", False, "")
                                End If
                                ' Releasing and clearing the field here lets the next click create
                                ' a fresh helper.
                                objAnlagenauswahlGridBelege.DisposeItems()
                                objAnlagenauswahlGridBelege = Nothing
                            End If

                        Else
                            MessageBox.Show("Eine grafische Auswahl einer Wartungsauftragsnummer ist derzeit noch nicht möglich. Sie können die Wartungsauftragsnummer aber manuell eintragen, diese wird im Anschluss über eine Online-Verbindung auch validiert.", "Keine grafische Auswahl möglich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                        End If

                    ' SONSTIGES rows have no selection; the case only stops them reaching any
                    ' other branch.
                    Case "SONSTIGES"

                End Select
            End If

        ElseIf e.Col = Grid_ArbeitszeitBelege.Cols.IndexOf("WAnlagenNr") Then
            ' WAnlagennummer 
            If objAnlagenauswahlGridBelege Is Nothing Then
                ' The WAnlagenNr column opens the system selection regardless of VorgangsArt,
                ' using the same guard and variant switch as the WARTUNG branch.
                objAnlagenauswahlGridBelege = New clsWartungOnline
                objAnlagenauswahlGridBelege.init(objSettings, objConnector)
                If Not bWv2Aktiv Then
                    objAnlagenauswahlGridBelege.ShowWartungsanlagenAuswahl(bnMOBWartungOnline.clsWartungOnline.Auswahlmodus.Wartungsanlagen, True, "", False)
                Else
                    objAnlagenauswahlGridBelege.ShowWartungsanlagenV2Auswahl(bnMOBWartungOnline.clsWartungOnline.Auswahlmodus.Wartungsanlagen, True, "", False, "")
                End If
                objAnlagenauswahlGridBelege.DisposeItems()
                objAnlagenauswahlGridBelege = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a chosen project into the currently selected row, then fills the cache, sets the
    ''' remark and runs AfterEdit. An empty ProjNr is ignored completely, and the row used is RowSel
    ''' at call time.
    ''' </summary>
    Private Sub On_ProjektUebernommenGridBelege(e As ProjektAuswahlOnlineEventArgs)
        If e.ProjNr <> "" Then
            ' GridComplete is False while the cells are written and is set True again just before
            ' AfterEdit runs.
            GridComplete = False

            ' Wert in die Zelle übertragen 
            Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "VorgangsNr", e.ProjNr, False)
            On_ProjektUebernommenGrid_FillProjektCache(e.ProjNr)

            ' Bemerkung setzen 
            If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(e.ProjNr), False)

            ElseIf Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString = "" Or Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(e.ProjNr), False)

            End If

            ' Set back before AfterEdit so the post-processing runs with the flag True.
            GridComplete = True
            ' Nachbearbeitungsroutine , ProjektBenennung, Bemerkung setzen usw. 

            Grid_ArbeitszeitBelege_AfterEdit(Nothing, New RowColEventArgs(Grid_ArbeitszeitBelege.RowSel, Grid_ArbeitszeitBelege.ColSel))

        End If

    End Sub

    ''' <summary>
    ''' Counterpart for a chosen system. It writes WAnlagenNr and uses the system-based auto remark
    ''' with the same replace rule, but fills no project cache. An empty AnlagenNr is ignored.
    ''' </summary>
    Private Sub On_AnlageUebernommenGridBelege(e As WartungsanlagenAuswahlOnlineEventArgs)
        If e.AnlagenNr <> "" Then
            GridComplete = False

            ' Wert in die Zelle übertragen 
            Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "WAnlagenNr", e.AnlagenNr, False)

            ' Bemerkung setzen 
            If Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen") Is Nothing Then
                Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(e.AnlagenNr), False)

            ElseIf Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString = "" Or Grid_ArbeitszeitBelege.GetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                Grid_ArbeitszeitBelege.SetData(Grid_ArbeitszeitBelege.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(e.AnlagenNr), False)

            End If

            ' Restored before AfterEdit, in the same order as the project callback.
            GridComplete = True
            ' Nachbearbeitungsroutine , ProjektBenennung, Bemerkung setzen usw. 

            Grid_ArbeitszeitBelege_AfterEdit(Nothing, New RowColEventArgs(Grid_ArbeitszeitBelege.RowSel, Grid_ArbeitszeitBelege.ColSel))

        End If

    End Sub

    Private Sub Grid_ArbeitszeitBelege_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_ArbeitszeitBelege.KeyDown

    End Sub
    ''' <summary>
    ''' Enter on the VorgangsNr or WAnlagenNr cell acts like the cell button, but only in
    ''' Personenbezogen mode and for rows above 0. Keys.Enter and Keys.Return are the same key code
    ''' in WinForms, so either test matches.
    ''' </summary>
    Private Sub Grid_ArbeitszeitBelege_PreviewKeyDown(sender As System.Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Grid_ArbeitszeitBelege.PreviewKeyDown
        ' TastenPressInterpretation 
        If Grid_ArbeitszeitBelege.RowSel > 0 And _Aufruf = eAufrufart.Personenbezogen Then
            If Grid_ArbeitszeitBelege.ColSel = Grid_ArbeitszeitBelege.Cols.IndexOf("VorgangsNr") Or Grid_ArbeitszeitBelege.ColSel = Grid_ArbeitszeitBelege.Cols.IndexOf("WAnlagenNr") Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
                    Grid_ArbeitszeitBelege_CellButtonClick(Nothing, New RowColEventArgs(Grid_ArbeitszeitBelege.RowSel, Grid_ArbeitszeitBelege.ColSel))

                End If
            End If
        End If

    End Sub


#End Region
    ''' <summary>
    ''' Neu_AZt_Manuell adds a new time row with a proposed start time. It tries the Bis time of the
    ''' last regular row first, then the user's own regular working-time plan for that weekday, and
    ''' otherwise uses seven hours after the picked day's value.
    ''' </summary>
    Private Sub Cont_Neu_AZt_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Neu_AZt.CommandClick

        Select Case e.Command.Key
            Case "Neu_AZt_Manuell"
                ' Ermitteln der Zeit der letzten Eingabe für den Tag
                Dim dt_Uhrzeit As DateTime = dt_ErfassungTag.Value.AddHours(7)
                Dim bUhrzeitEinsetzen As Boolean = False
                ' idx der letzten regelmäßigen Zeile 
                Dim LetzteZeile As Integer = 2
                If Grid_Arbeitszeit.AllowAddNew = False Then
                    LetzteZeile = 1
                End If

                ' letzte Zeit ermitteln 
                If Grid_Arbeitszeit.Rows.Count > LetzteZeile Then
                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.Rows.Count - LetzteZeile, "Bis") IsNot Nothing Then
                        Dim _dtLetzteZeit As DateTime
                        If DateTime.TryParse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.Rows.Count - LetzteZeile, "Bis").ToString, _dtLetzteZeit) Then
                            ' Angabe Überschreiben 
                            dt_Uhrzeit = New DateTime(dt_Uhrzeit.Year, dt_Uhrzeit.Month, dt_Uhrzeit.Day, _dtLetzteZeit.Hour, _dtLetzteZeit.Minute, 0)
                            bUhrzeitEinsetzen = True
                        End If
                    End If
                End If

                ' 20200727 Hier eine Sonderregelung: Wenn kein Uhrzeit-Datum aus einer letzten Erfassung in der Mobile ermittelt wurde (heißt aus früheren Erfassungen oder am ersten Tag an dem manuell Zeilen gemeldet werden), dann versuche, die Zeit aus dem regulären Plan zu ermitteln. 
                If bUhrzeitEinsetzen = False Then
                    ' Arbeitzzeitregelungen ermitteln 
                    Dim objRaz As cls_RegelArbeitszeit = clsFunctions.getRAZEigene
                    ' Without a regular working-time record, the fallback time stays.
                    If objRaz IsNot Nothing Then
                        Dim sIrgendeinePlanUhrzeit As String = "07:00"

                        ' Every weekday has a case, so the "07:00" initial value is always
                        ' replaced by that day's first plan start. A Nothing plan value makes
                        ' Contains throw, which the Catch swallows, keeping the fallback time.
                        Select Case dt_Uhrzeit.DayOfWeek
                            Case DayOfWeek.Monday
                                sIrgendeinePlanUhrzeit = objRaz.MonVon1
                            Case DayOfWeek.Tuesday
                                sIrgendeinePlanUhrzeit = objRaz.DieVon1
                            Case DayOfWeek.Wednesday
                                sIrgendeinePlanUhrzeit = objRaz.MitVon1
                            Case DayOfWeek.Thursday
                                sIrgendeinePlanUhrzeit = objRaz.DonVon1
                            Case DayOfWeek.Friday
                                sIrgendeinePlanUhrzeit = objRaz.FreVon1
                            Case DayOfWeek.Saturday
                                sIrgendeinePlanUhrzeit = objRaz.SamVon1
                            Case DayOfWeek.Sunday
                                sIrgendeinePlanUhrzeit = objRaz.SonVon1
                        End Select

                        ' sIrgendeinePlanUhrzeit wird Von-Uhrzeit der ersten Zeile 
                        Try
                            ' Plan values without a colon, such as "0730", leave the fallback time
                            ' unchanged.
                            If sIrgendeinePlanUhrzeit.Contains(":") Then
                                Dim sUhrzeitString As String() = sIrgendeinePlanUhrzeit.Split(CChar(":"))
                                Dim shh As String = sUhrzeitString(0)
                                Dim sMM As String = sUhrzeitString(1)

                                ' Integer.TryParse sets its result to 0 on failure, so the 8 and 0
                                ' here never survive a parse attempt. A non-numeric hour ends as 0
                                ' and is then turned into 7 below.
                                Dim iHH As Integer = 8
                                Dim iMM As Integer = 0
                                If Integer.TryParse(shh, iHH) Then
                                    'OK
                                End If
                                If Integer.TryParse(sMM, iMM) Then
                                    'OK
                                End If
                                ' Hour 0 becomes 7. So "00:00" gives 07:00, and "xx:30" gives
                                ' 07:30 because the minutes still parse.
                                If iHH = 0 Then iHH = 7

                                ' Rebuilt from the day's value rather than from dt_Uhrzeit, so the
                                ' seven fallback hours are not added twice. For example, "06:15"
                                ' gives 06:15.
                                dt_Uhrzeit = dt_ErfassungTag.Value.AddHours(iHH)
                                dt_Uhrzeit = dt_Uhrzeit.AddMinutes(iMM)
                            End If
                        Catch

                        End Try

                    End If
                End If


                ' When the additional-personnel list is missing or empty, exactly one row is
                ' added; a non-empty list leads to the branch below.
                If objSettings.PersonalZusätzlich Is Nothing OrElse objSettings.PersonalZusätzlich.Count = 0 Then
                    Dim newRow As Row = Grid_Arbeitszeit.Rows.Add
                    ' The user's own row always gets -1 as the last argument; only rows for
                    ' additional staff receive a person number.
                    Grid_Arbeitszeit_Verarbeitung_NewRow(newRow.Index, dt_Uhrzeit, -1)

                    ' Fokus setzen 
                    Dim colZf As Integer = Grid_Arbeitszeit.Cols.IndexOf("Arbeitszeit")
                    Grid_Arbeitszeit.Select(newRow.Index, colZf)
                    ' Selects the Arbeitszeit cell of the new row and opens its editor as if "0"
                    ' had been typed.
                    Grid_Arbeitszeit.StartEditing(newRow.Index, colZf, "0"c)

                Else
                    ' In Personenbezogen mode additional staff are ignored and only the user's own
                    ' row is added.
                    If _Aufruf = eAufrufart.Personenbezogen Then

                        Dim newRow As Row = Grid_Arbeitszeit.Rows.Add
                        Grid_Arbeitszeit_Verarbeitung_NewRow(newRow.Index, dt_Uhrzeit, -1)

                        ' Fokus setzen 
                        Dim colZf As Integer = Grid_Arbeitszeit.Cols.IndexOf("Arbeitszeit")
                        Grid_Arbeitszeit.Select(newRow.Index, colZf)
                        Grid_Arbeitszeit.StartEditing(newRow.Index, colZf, "0"c)

                    Else
                        ' von den anderen PErsonen jeweils eine Zeile einfügen 
                        Dim newRow As Row = Grid_Arbeitszeit.Rows.Add
                        Grid_Arbeitszeit_Verarbeitung_NewRow(newRow.Index, dt_Uhrzeit, -1)

                        ' Fokus setzen 
                        Dim colZf As Integer = Grid_Arbeitszeit.Cols.IndexOf("Arbeitszeit")


                        ' One extra row per additional person, each with the same start time. Two
                        ' extra persons give three new rows, and focus returns to the user's own
                        ' row.
                        For Each PersNr As Integer In objSettings.PersonalZusätzlich

                            Dim newPersRow As Row = Grid_Arbeitszeit.Rows.Add
                            Grid_Arbeitszeit_Verarbeitung_NewRow(newPersRow.Index, dt_Uhrzeit, PersNr)

                        Next

                        Grid_Arbeitszeit.Select(newRow.Index, colZf)
                        Grid_Arbeitszeit.StartEditing(newRow.Index, colZf, "0"c)

                    End If

                End If


            Case Else
                ' Any other command key leaves the grid unchanged.
                Exit Sub

        End Select

    End Sub
    ''' <summary>
    ''' Copy and delete work only on a selected row that already has an ID and a Herkunft of "0". If
    ''' Herkunft is empty, nothing happens and no message is shown. After copying or deleting, the
    ''' grid is reloaded through aktGrid_Arbeitszeit.
    ''' </summary>
    Private Sub Cont_Bearb_AZt_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Bearb_AZt.CommandClick
        ' Zeilen kopieren 
        Select Case e.Command.Key
            Case "Bea_AZt_Kopieren"
                If Grid_Arbeitszeit.RowSel > 0 Then
                    ' warten bis im Track-Datensatz vorhanden 
                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID") Is Nothing = False Then
                        ' The index is remembered because aktGrid_Arbeitszeit reloads the grid.
                        ' Reselection is by index, so after reloading it selects whichever row now
                        ' sits there.
                        Dim _lastRowSel As Integer = Grid_Arbeitszeit.RowSel

                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Herkunft") Is Nothing = False Then
                            If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Herkunft").ToString = "0" Then
                                ' OK, nur dann kopieren , wenn die Aufzeichnung irgendwie vom Nutzer stammt 
                                ' erst die ID ermitteln
                                Dim objZt As cls_ZeitErfassung = clsFunctions.getZeitErfassung(Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID").ToString))
                                ' The loaded record is reused as the copy: ID -1, and the current
                                ' time and user become its creation data. All other fields stay as
                                ' loaded.
                                objZt.ID = -1
                                objZt.CreateDate = Date.Now
                                objZt.CreateUser = objSettings.ALVEDORUserID

                                ' The grid is reloaded only when the insert reports success; on
                                ' failure the grid stays as it was.
                                If clsFunctions.insertZeitErfassung(objZt) Then
                                    aktGrid_Arbeitszeit(False)
                                End If
                                ' Zeile am Ende nochmal selektieren 
                                Grid_Arbeitszeit.Select(_lastRowSel, -1)
                            Else
                                MessageBox.Show("Sie können nur selbst erfasste Zeilen kopieren.", "Keine selbst erfasste Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If
                        End If

                    Else
                        MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    End If
                Else
                    MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If


            ' Deletion follows the same ID and Herkunft checks as copying.
            ' Grid_Arbeitszeit_SelChange runs afterwards with Nothing arguments on every outcome
            ' of this branch, messages included.
            Case "Bea_AZt_Löschen"
                If Grid_Arbeitszeit.RowSel > 0 Then
                    ' warten bis im Track-Datensatz vorhanden 
                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID") Is Nothing = False Then
                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Herkunft") Is Nothing = False Then
                            If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Herkunft").ToString = "0" Then
                                ' OK, nur dann löschen , wenn die Aufzeichnung irgendwie vom Nutzer stammt 
                                ' erst die ID ermitteln
                                Dim objZt As cls_ZeitErfassung = clsFunctions.getZeitErfassung(Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID").ToString))

                                ' Deletes by the ID of the record loaded from the row's ID, and
                                ' reloads the grid only on success.
                                If clsFunctions.deleteZeitErfassung(objZt.ID) Then
                                    aktGrid_Arbeitszeit(False)
                                End If
                            Else
                                MessageBox.Show("Sie können nur selbst erfasste Zeilen löschen.", "Keine selbst erfasste Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    Else
                        ' Meldungen ausgeben 
                        MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
                ' Grid neu 
                Grid_Arbeitszeit_SelChange(Nothing, Nothing)

            Case Else

        End Select

    End Sub

End Class
