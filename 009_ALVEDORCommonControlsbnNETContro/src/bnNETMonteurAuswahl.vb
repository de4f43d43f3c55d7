' Offers a collapsible multi-select list of active personnel, shown in a C1FlexGrid with a tick
' column "Teiln" and summarised as a semicolon-separated name list in txtKombiPers. One of the
' Init overloads must run first: each one builds m_oInit and calls Monteureladen, which fills both
' the grid and AlleMonteure. The drop-down button, Esc or F4, and a double-click each collapse the
' control and copy the ticked rows into the shared Monteure array. Opening the list again rebuilds
' the ticks from Monteure. Callers read the selection with GetMonteure and can preset or reset it
' with SetMonteure and ClearMonteure.
Imports ALVEDOR.Basics.bnNETDBConnect
Imports ALVEDOR.Basics.bnNETDbConn
Imports ALVEDOR.Basics.bnNETGlobal
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Public Class bnNETMonteurAuswahl
    Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit

    ''' <summary>
    ''' Set by every Init overload from its arguments; the loading code reads its connection setup
    ''' from shared clsBnNETInit members, not from this instance.
    ''' </summary>
    Public m_oInit As ALVEDOR.Common.bnNETBasis.clsBnNETInit

    ''' <summary>
    ''' Set by the first left click into the Teiln column while the list is open and cleared
    ''' whenever the list collapses, so the MouseDown handler forces a tick only once per opening.
    ''' </summary>
    Private bFirstClick As Boolean = False
    ''' <summary>
    ''' One person as shown in the grid, with the personnel number and the name both kept as
    ''' strings.
    ''' </summary>
    Public Structure MonteureStruct
        Dim PersNr As String
        Dim Name As String
    End Structure
    ''' <summary>
    ''' Current selection, grown one element at a time with ReDim Preserve; it is Nothing rather
    ''' than an empty array when nobody is selected.
    ''' </summary>
    Public Monteure() As MonteureStruct
    ''' <summary>
    ''' All active persons from the last load, in name order. ReDim with upper bound RecordCount
    ''' gives one slot more than there are records, so the last element keeps empty fields; for
    ''' example, 3 records give indices 0 to 3.
    ''' </summary>
    Public AlleMonteure() As MonteureStruct
    ''' <summary>
    ''' Loads everyone with no leaving date (Austritt), or one not before today, into the grid and
    ''' AlleMonteure. Any exception or non-zero ldbErr while opening or querying jumps to
    ''' Monteureend and leaves the grid and AlleMonteure as they were. The search button is disabled
    ''' first and is enabled again only when the grid becomes visible.
    ''' </summary>
    Friend Function Monteureladen() As Boolean


        btnSuchen.Enabled = False
        Dim oRs As ALVEDOR.Basics.bnNETDbConn.clsConnRS
        Dim oDb As ALVEDOR.Basics.bnNETDbConn.clsConnDB

        Dim oConnect As ALVEDOR.Basics.bnNETDBConnect.DBConnect
        Dim ldbErr As Short
        Dim lSql As String

        oDb = New ALVEDOR.Basics.bnNETDbConn.clsConnDB
        oRs = New ALVEDOR.Basics.bnNETDbConn.clsConnRS

        oConnect = New ALVEDOR.Basics.bnNETDBConnect.DBConnect
        oConnect.Init(ALVEDOR.Common.bnNETBasis.clsBnNETInit.AppPath, ALVEDOR.Common.bnNETBasis.clsBnNETInit.LoginInfo, ALVEDOR.Common.bnNETBasis.clsBnNETInit.EigeneGrundDaten)

        Try
            ' Failures can arrive either as exceptions or through ldbErr, so both are checked here
            ' and again after the query.
            oDb.OpenDatabase(oConnect.GetDBPfad(DBArten.Personalstamm), ldbErr, True, "", "")

        Catch ex As Exception
            GoTo Monteureend
        End Try
        If ldbErr <> 0 Then
            GoTo Monteureend

        End If
        oRs = New ALVEDOR.Basics.bnNETDbConn.clsConnRS
        oRs.Database = oDb
        ' Builds a date literal with the month first, in #MM/dd/yyyy# form, assembled by hand so
        ' the order does not depend on the current culture.
        lSql = "#" & Format(Today.Date(), "MM") & "/" & Format(Today.Date(), "dd") & "/" & Format(Today.Date(), "yyyy") & "#"
        Try
            oRs.SQL("SELECT Personal.name,personal.PersonalNr FROM Personal where Austritt is NULL or Austritt >= " & lSql & " order by Personal.name", "Getper", ldbErr, 0)
        Catch ex As Exception
            oDb.Dispose()
            GoTo Monteureend
        End Try

        If ldbErr <> 0 Then
            oDb.Dispose()
            GoTo Monteureend
        End If
        Dim i As Integer
        Dim ssRow As C1.Win.C1FlexGrid.Row
        ' Keeps only the header row, so a reload never duplicates entries; data rows start at
        ' index 1, which is why every loop over the grid begins at row 1.
        ssGridKombiPers.Rows.Count = 1
        If oRs.RecordCount > 0 Then

            ReDim AlleMonteure(oRs.RecordCount)
            i = 0
            While Not oRs.EOF()
                ssRow = ssGridKombiPers.Rows.Add()
                ssGridKombiPers.SetData(ssRow.Index, ssGridKombiPers.Cols("PersNr").Index, oRs.Field("PersonalNr"))
                ssGridKombiPers.SetData(ssRow.Index, ssGridKombiPers.Cols("Name").Index, oRs.Field("name"))
                ' i keeps AlleMonteure in step with the grid: array element i holds the person in
                ' grid row i + 1.
                AlleMonteure(i).PersNr = oRs.Field("PersonalNr")
                AlleMonteure(i).Name = oRs.Field("name")
                ssRow = Nothing
                i = i + 1
                oRs.MoveNext(1)
            End While
        End If

        oRs = Nothing
        oDb.Dispose()

        oRs = Nothing
Monteureend:
        Exit Function

    End Function

    ''' <summary>
    ''' Gibt die Monteure zurück, die hier im Fenster ausgewählt worden sind.
    ''' </summary>
    ''' <param name="Monteure1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMonteure(ByRef Monteure1() As MonteureStruct) As Boolean

        Dim row As Integer
        Dim lMonteureTemp As String

        ' Rebuilds the shared Monteure from the rows ticked at this moment, in grid order, and
        ' hands the same array back through Monteure1; with no ticks, Monteure1 becomes Nothing.
        Monteure = Nothing

        lMonteureTemp = ""

        For row = 1 To ssGridKombiPers.Rows.Count - 1
            ' An unset Teiln cell converts to False, so rows that were never ticked are skipped.
            If ssGridKombiPers.GetData(row, "Teiln") Then
                If Monteure Is Nothing Then
                    ReDim Monteure(0)
                Else
                    ' ReDim Preserve with an upper bound equal to the old Length adds exactly one
                    ' element; for example, Length 2 becomes 3 and the new entry is index 2.
                    ReDim Preserve Monteure(Monteure.Length)
                End If
                Monteure(Monteure.Length - 1).PersNr = ssGridKombiPers.GetData(row, "PersNr")
                Monteure(Monteure.Length - 1).Name = ssGridKombiPers.GetData(row, "Name")
            End If
        Next
        Monteure1 = Monteure

    End Function

    ''' <summary>
    ''' Replaces the selection with the persons whose numbers are given. It clears all ticks and the
    ''' text, then, for each number found in AlleMonteure, appends the name to txtKombiPers, adds
    ''' the person to Monteure and ticks the matching grid row. Numbers that are not found are
    ''' skipped. An empty array only clears ticks and text and leaves Monteure as it was.
    ''' </summary>
    Public Function SetMonteure(ByRef PersNr() As String) As Boolean
        Dim row As Integer

        'Alle selektierten löschen!
        txtKombiPers.Text = ""
        For row = 1 To ssGridKombiPers.Rows.Count - 1
            ssGridKombiPers.SetData(ssGridKombiPers.Rows(row).Index, "Teiln", False)
        Next

        If PersNr.Length > 0 Then
            Monteure = Nothing
            If AlleMonteure Is Nothing Then Exit Function
            For intMailTemp As Integer = 0 To PersNr.GetUpperBound(0)
                Dim x As Integer = 0
                Dim bCheck As Boolean = False
                For x = 0 To AlleMonteure.GetUpperBound(0)
                    ' Only the first match counts: Exit For leaves x on that index so the ticking
                    ' step below can use it, guarded by bCheck. For two known numbers the text
                    ' becomes "NameA; NameB".
                    If PersNr(intMailTemp) = AlleMonteure(x).PersNr Then
                        If txtKombiPers.Text = "" Then
                            txtKombiPers.Text = AlleMonteure(x).Name
                        Else
                            txtKombiPers.Text = txtKombiPers.Text & "; " & AlleMonteure(x).Name
                        End If
                        If Monteure Is Nothing Then
                            ReDim Monteure(0)
                        Else
                            ReDim Preserve Monteure(Monteure.Length)
                        End If
                        Monteure(Monteure.Length - 1).PersNr = AlleMonteure(x).PersNr
                        Monteure(Monteure.Length - 1).Name = AlleMonteure(x).Name
                        bCheck = True
                        Exit For
                    End If
                Next

                If bCheck Then
                    For row = 1 To ssGridKombiPers.Rows.Count - 1
                        ' The grid row is matched by name, not by personnel number, so if two
                        ' persons share a name the first such row gets the tick.
                        If CStr(ssGridKombiPers.GetData(ssGridKombiPers.Rows(row).Index, "name")) = AlleMonteure(x).Name Then
                            ssGridKombiPers.SetData(ssGridKombiPers.Rows(row).Index, "Teiln", True)
                            Exit For
                        End If
                    Next
                End If

            Next
        End If

    End Function

    ''' <summary>
    ''' Removes every tick, the shown text and the stored selection; unlike SetMonteure with an
    ''' empty array, it resets Monteure too.
    ''' </summary>
    Public Function ClearMonteure() As Boolean
        Dim row As Integer
        'Alle selektierten löschen!
        txtKombiPers.Text = ""
        For row = 1 To ssGridKombiPers.Rows.Count - 1
            ssGridKombiPers.SetData(ssGridKombiPers.Rows(row).Index, "Teiln", False)
        Next
        Monteure = Nothing
    End Function

    ''' <summary>
    ''' Toggles the list and is also called by KeyDown for Esc and F4. Closing shrinks the control
    ''' to 25 pixels high, hides the grid and rebuilds txtKombiPers and Monteure from the ticked
    ''' rows. Opening clears all ticks, re-ticks the rows whose name is in Monteure and grows the
    ''' control to 200 pixels.
    ''' </summary>
    Private Sub btnbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnbuttonDropDown.Click

        Dim row As Integer
        Dim row2 As Integer
        Dim row3 As Integer

        If ssGridKombiPers.Visible Then
            Size = New Size(Width, 25)
            bFirstClick = False
            ssGridKombiPers.Visible = False

            txtKombiPers.Text = ""
            Monteure = Nothing
            For row = 1 To ssGridKombiPers.Rows.Count - 1
                If ssGridKombiPers.GetData(ssGridKombiPers.Rows(row).Index, "Teiln") Then
                    If txtKombiPers.Text = "" Then
                        txtKombiPers.Text = ssGridKombiPers.GetData(ssGridKombiPers.Rows(row).Index, "name")
                    Else
                        txtKombiPers.Text = txtKombiPers.Text & "; " & CStr(ssGridKombiPers.GetData(ssGridKombiPers.Rows(row).Index, "name"))
                    End If
                    If Monteure Is Nothing Then
                        ReDim Monteure(0)
                    Else
                        ReDim Preserve Monteure(Monteure.Length)
                    End If
                    Monteure(Monteure.Length - 1).PersNr = ssGridKombiPers.GetData(row, "PersNr")
                    Monteure(Monteure.Length - 1).Name = ssGridKombiPers.GetData(row, "Name")
                End If
            Next
        Else
            For row2 = 1 To ssGridKombiPers.Rows.Count - 1
                ssGridKombiPers.SetData(ssGridKombiPers.Rows(row2).Index, "Teiln", False)
            Next
            ' Re-ticking from Monteure makes the grid open showing the last stored selection.
            If Not Monteure Is Nothing Then
                If Monteure.Length > 0 Then
                    Dim x As Integer = 0
                    For x = 0 To Monteure.GetUpperBound(0)
                        For row3 = 1 To ssGridKombiPers.Rows.Count - 1
                            If CStr(ssGridKombiPers.GetData(ssGridKombiPers.Rows(row3).Index, "name")) = Monteure(x).Name Then
                                ssGridKombiPers.SetData(ssGridKombiPers.Rows(row3).Index, "Teiln", True)
                                Exit For
                            End If
                        Next
                    Next
                End If
            End If
            Size = New Size(Width, 200)
            ssGridKombiPers.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Forces a tick on the selected row for the first left click into the Teiln column after the
    ''' list opens; bFirstClick blocks this for later clicks until the list has been closed again.
    ''' </summary>
    Private Sub ssGridKombiPers_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ssGridKombiPers.MouseDown
        If bFirstClick Then
        Else
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If ssGridKombiPers.MouseCol = ssGridKombiPers.Cols("Teiln").Index Then
                    If ssGridKombiPers.Visible Then
                        bFirstClick = True
                        ssGridKombiPers.SetData(ssGridKombiPers.RowSel, "Teiln", True)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ticks the selected row and closes the list, then rebuilds the text and Monteure just as
    ''' closing through the drop-down button does, so one double-click both picks a person and
    ''' confirms the selection.
    ''' </summary>
    Private Sub ssGridKombiPers_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ssGridKombiPers.DoubleClick
        Dim Row As Integer

        If ssGridKombiPers.Visible Then
            ssGridKombiPers.SetData(ssGridKombiPers.RowSel, "Teiln", True)
            bFirstClick = False
            ssGridKombiPers.Visible = False
            Size = New Size(Width, 25)
            txtKombiPers.Text = ""
            Monteure = Nothing
            For Row = 1 To ssGridKombiPers.Rows.Count - 1
                If ssGridKombiPers.GetData(ssGridKombiPers.Rows(Row).Index, "Teiln") Then
                    If txtKombiPers.Text = "" Then
                        txtKombiPers.Text = ssGridKombiPers.GetData(ssGridKombiPers.Rows(Row).Index, "name")
                    Else
                        txtKombiPers.Text = txtKombiPers.Text & "; " & CStr(ssGridKombiPers.GetData(ssGridKombiPers.Rows(Row).Index, "name"))
                    End If
                    If Monteure Is Nothing Then
                        ReDim Monteure(0)
                    Else
                        ReDim Preserve Monteure(Monteure.Length)
                    End If
                    Monteure(Monteure.Length - 1).PersNr = ssGridKombiPers.GetData(Row, "PersNr")
                    Monteure(Monteure.Length - 1).Name = ssGridKombiPers.GetData(Row, "Name")
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Each Init overload builds m_oInit from its own arguments and loads the list; it returns True
    ''' whatever Monteureladen did, because that result is not used.
    ''' </summary>
    Public Function Init(ByVal oInit As ALVEDOR.Common.bnNETBasis.clsBnNETInit) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init
        m_oInit = New ALVEDOR.Common.bnNETBasis.clsBnNETInit(oInit)
        Monteureladen()
        Return True

    End Function
    Public Function Init(ByVal oInit As ALVEDOR.Common.bnNETBasis.clsBnNETInit, ByRef sParam As String) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init
        m_oInit = New ALVEDOR.Common.bnNETBasis.clsBnNETInit(oInit, sParam)
        Monteureladen()
        Return True
    End Function
    Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init
        m_oInit = New ALVEDOR.Common.bnNETBasis.clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten)
        Monteureladen()
        Return True
    End Function

    Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean, ByRef sParam As String) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init
        m_oInit = New ALVEDOR.Common.bnNETBasis.clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten, sParam)
        Monteureladen()
        Return True
    End Function

    ''' <summary>
    ''' Last search term, kept so that F3 can look for the next match.
    ''' </summary>
    Private sSuchbegriff As String
    Private disposedValue As Boolean = False
    ''' <summary>
    ''' Asks for a term and selects the first row from the top whose column 0 contains it, ignoring
    ''' case; only when column 0 has no hit is column 1 searched the same way.
    ''' </summary>
    Private Sub btnSuchen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuchen.Click
        Dim i As Integer
        sSuchbegriff = InputBox("Bitte geben Sie den Suchbegriff ein (Name/PersonalNr)", "Suchen")

        If ssGridKombiPers.Visible = False Then ssGridKombiPers.Visible = True
        For i = 1 To ssGridKombiPers.Rows.Count - 1
            If CStr(ssGridKombiPers.GetData(i, 0)).ToUpper.Contains(sSuchbegriff.ToUpper) Then
                ssGridKombiPers.Select(i, 0)
                ssGridKombiPers.Focus()
                Exit Sub
            End If
        Next

        For i = 1 To ssGridKombiPers.Rows.Count - 1
            If CStr(ssGridKombiPers.GetData(i, 1)).ToUpper.Contains(sSuchbegriff.ToUpper) Then
                ssGridKombiPers.Select(i, 0)
                ssGridKombiPers.Focus()
                Exit Sub
            End If
        Next


    End Sub

    ''' <summary>
    ''' Handles keys for the grid and both buttons, so the shortcuts work wherever focus sits. Space
    ''' toggles the tick of the selected row when column 0 or 1 is selected, Esc and F4 toggle the
    ''' list, F2 starts a new search and F3 finds the next match.
    ''' </summary>
    Private Sub ssGridKombiPers_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ssGridKombiPers.KeyDown, btnSuchen.KeyDown, btnbuttonDropDown.KeyDown
        Dim RowIterator As Integer
        Dim Start As Integer
        Dim bWrapped As Boolean = False

        If e.KeyCode = Keys.Space Then
            If (ssGridKombiPers.ColSel = 1) Or (ssGridKombiPers.ColSel = 0) Then
                If ssGridKombiPers.GetData(ssGridKombiPers.RowSel, "Teiln") Then
                    ssGridKombiPers.SetData(ssGridKombiPers.RowSel, "Teiln", False)
                Else
                    ssGridKombiPers.SetData(ssGridKombiPers.RowSel, "Teiln", True)
                End If
            End If
        End If

        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F4 Then
            btnbutton_Click(e, e)
        End If

        If e.KeyCode = Keys.F2 Then
            btnSuchen_Click(e, e)
        End If

        ' F3 continues from the row after the selection and, unlike the first search, compares
        ' with case sensitivity.
        If e.KeyCode = Keys.F3 Then
            If sSuchbegriff Is Nothing Then Exit Sub
            If ssGridKombiPers.Visible = False Then ssGridKombiPers.Visible = True
SafetyJumpF3:
            Start = 1
            If ssGridKombiPers.RowSel < 1 Then
                Start = 1
            Else
                Start = ssGridKombiPers.RowSel + 1
            End If
            ' Example: with 10 data rows (Rows.Count 11) and row 4 selected, rows 5 to 10 are
            ' checked; with row 10 selected, Start runs past the last row and restarts at 1.
            If Start > ssGridKombiPers.Rows.Count - 1 Then Start = 1
            For RowIterator = Start To ssGridKombiPers.Rows.Count - 1
                If CStr(ssGridKombiPers.GetData(Start, 0)).Contains(sSuchbegriff) Then
                    ssGridKombiPers.Select(Start, 0)
                    ssGridKombiPers.Focus()
                    Exit Sub
                End If
                Start = Start + 1
            Next

            ' Column 1 is searched over the same range only after column 0 had no hit there.
            Start = 1
            If ssGridKombiPers.RowSel < 1 Then
                Start = 1
            Else
                Start = ssGridKombiPers.RowSel + 1
            End If
            If Start > ssGridKombiPers.Rows.Count - 1 Then Start = 1
            For RowIterator = Start To ssGridKombiPers.Rows.Count - 1
                If CStr(ssGridKombiPers.GetData(Start, 1)).Contains(sSuchbegriff) Then
                    ssGridKombiPers.Select(Start, 0)
                    ssGridKombiPers.Focus()
                    Exit Sub
                End If
                Start = Start + 1
            Next

            ' Selecting the header row makes RowSel 0, so the single retry through SafetyJumpF3
            ' searches from row 1 and covers the rows above the old selection; bWrapped prevents a
            ' second retry when nothing matches at all.
            ssGridKombiPers.Select(0, 1)
            If Not bWrapped Then
                bWrapped = True
                GoTo SafetyJumpF3
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unticks every data row; txtKombiPers and Monteure change only once the list is closed.
    ''' </summary>
    Private Sub AlleDeselToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AlleDeselToolStripMenuItem.Click

        Dim row As Integer
        For row = 1 To ssGridKombiPers.Rows.Count - 1
            ssGridKombiPers.SetData(ssGridKombiPers.Rows(row).Index, "Teiln", False)
        Next

    End Sub

    ''' <summary>
    ''' Ticks every data row; as with unticking, the text and Monteure follow only when the list
    ''' closes.
    ''' </summary>
    Private Sub AlleMarkierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AlleMarkierenToolStripMenuItem.Click

        Dim row As Integer
        For row = 1 To ssGridKombiPers.Rows.Count - 1
            ssGridKombiPers.SetData(ssGridKombiPers.Rows(row).Index, "Teiln", True)
        Next

    End Sub

    ''' <summary>
    ''' Allows the search button only while the list is shown, which also enables it again after
    ''' Monteureladen disabled it.
    ''' </summary>
    Private Sub ssGridKombiPers_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ssGridKombiPers.VisibleChanged
        If Not (ssGridKombiPers.Visible) Then
            btnSuchen.Enabled = False
        Else
            btnSuchen.Enabled = True
        End If
    End Sub


End Class
