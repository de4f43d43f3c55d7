' Shows the quantity units from the units database in a grid, displays the selected row in edit
' fields, and writes edits back to the database. Load resolves the database path, opens the
' database through obnNETUnitInput, queries the units, fills one grid row per record, and then
' closes the database again. Each Leave handler reopens the database, writes one value for the
' current row's Bezeichnung, copies it into the grid and closes the database. obnNETUnitInput must
' be assigned before the form loads, because every handler uses it without a check.
Imports C1.Win.C1FlexGrid

Friend Class frmUnits
    Inherits ALVEDOR.Common.Controls.bnNETForm.clsBnNETForm

    ''' <summary>
    ''' Shared access object; it carries the open database and the units recordset between the open,
    ''' query and close steps.
    ''' </summary>
    Friend obnNETUnitInput As bnNETUnitInput
    Private Sub frmUnits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim obnAxNETDbPath As bnAXNETDbPath.clsBnAxNETDbPath
        Dim i As Integer = 0
        Dim j As Integer = 0

        'In den wartemodus umschalten
        Me.Cursor = Cursors.WaitCursor

        'Grid vorbereiten
        Me.C1fgEinheiten.Rows.Count = 1

        'DB-Pfad bereitstellen
        obnAxNETDbPath = New bnAXNETDbPath.clsBnAxNETDbPathClass
        ' If the path cannot be initialised, the cursor is restored and the grid keeps only its
        ' header row.
        If Not obnAxNETDbPath.Init(Common.bnNETBasis.clsBnNETInit.AppPath,
                                   Common.bnNETBasis.clsBnNETInit.LoginInfo,
                                   Common.bnNETBasis.clsBnNETInit.EigeneGrundDaten) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'Einheitendatenbank öffnen
        If Not Me.obnNETUnitInput.dbOpenDatacVer(obnAxNETDbPath.FilePath(bnAXNETDbPath.enuFileName.enuFileNameDAU)) Then
            Me.Cursor = Cursors.Default
            Me.obnNETUnitInput.dbDatacVer = Nothing
            Exit Sub
        End If

        'Einheitenliste aufbauen
        If Not Me.obnNETUnitInput.QueryUnits(True) Then
            Me.Cursor = Cursors.Default
            Me.obnNETUnitInput.rsUnits = Nothing
            Me.obnNETUnitInput.dbDatacVer.CloseDatabase()
            Me.obnNETUnitInput.dbDatacVer = Nothing
            Exit Sub
        End If

        'Einheiten im Fgrid einstellen
        i = 1
        j = 0
        ' Row 0 is the header, so records fill rows 1 to RecordCount; for example, 12 records give
        ' 13 rows.
        Me.C1fgEinheiten.Rows.Count = Me.obnNETUnitInput.rsUnits.RecordCount + 1
        While Not Me.obnNETUnitInput.rsUnits.EOF
            With Me.C1fgEinheiten
                ' Field MengenD5 fills Bezeichnung, MengenNk fills NachkommaStellen and MengenInt
                ' fills Einheiten; these grid column names must exist.
                .SetData(i, .Cols("Bezeichnung").Index, CStr(Me.obnNETUnitInput.rsUnits.Field("MengenD5")))
                .SetData(i, .Cols("NachkommaStellen").Index, CInt(Me.obnNETUnitInput.rsUnits.Field("MengenNk")))
                .SetData(i, .Cols("Einheiten").Index, CStr(Me.obnNETUnitInput.rsUnits.Field("MengenInt")))
            End With
            i += 1
            Me.obnNETUnitInput.rsUnits.MoveNext()
        End While

        'Zeige erste Zeile
        Me.C1fgEinheiten.Row = 1

        'Zeige erste Einheiten
        Me.ShowEinheit()

        'Recordset
        Me.obnNETUnitInput.rsUnits = Nothing

        'Datenbank schliessen
        Me.obnNETUnitInput.dbDatacVer.CloseDatabase()
        ' The database is closed straight after loading, so it stays closed while the form is
        ' shown; the Leave handlers reopen it as needed.
        Me.obnNETUnitInput.dbDatacVer = Nothing

        'Provider freigeben
        obnAxNETDbPath = Nothing

        'Normaler Cursor
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Closes the form without saving anything further; edits are written when each field loses
    ''' focus.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        'Close
        Me.Close()

    End Sub
    ''' <summary>
    ''' Keeps the edit fields in step with the grid's current row.
    ''' </summary>
    Private Sub C1fgEinheiten_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1fgEinheiten.RowColChange

        'Einheit anzeigen
        Me.ShowEinheit()

    End Sub
    ''' <summary>
    ''' Copies the current row into the three edit fields; a Row below 1 means the header or no
    ''' selection, and nothing is shown then.
    ''' </summary>
    Friend Sub ShowEinheit()
        With Me.C1fgEinheiten
            'Seltsam
            If .Row < 1 Then
                Exit Sub
            End If

            'Anzeige der ausgewählten Einheit
            Me.txtBezeichnung.Text = CStr(.GetData(.Row, .Cols("Bezeichnung").Index))
            Me.txtEinheiten.Text = CStr(.GetData(.Row, .Cols("Einheiten").Index))
            ' A cell that cannot be converted to an integer makes CInt throw here.
            Me.C1neNachkommaStellen.Value = CInt(.GetData(.Row, .Cols("NachkommaStellen").Index))
        End With
    End Sub
    ''' <summary>
    ''' Writes the edited unit text for the current row's Bezeichnung and then updates the grid
    ''' cell.
    ''' </summary>
    Private Sub txtEinheiten_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEinheiten.Leave
        Dim obnAxNETDbPath As bnAXNETDbPath.clsBnAxNETDbPath

        With Me.C1fgEinheiten
            'Seltsam
            If .Row < 1 Then
                Exit Sub
            End If

            'DB-Pfad bereitstellen
            obnAxNETDbPath = New bnAXNETDbPath.clsBnAxNETDbPathClass
            If Not obnAxNETDbPath.Init(Common.bnNETBasis.clsBnNETInit.AppPath,
                                       Common.bnNETBasis.clsBnNETInit.LoginInfo,
                                       Common.bnNETBasis.clsBnNETInit.EigeneGrundDaten) Then
                ' If path setup fails, nothing is written and the grid keeps its old value.
                Exit Sub
            End If

            'Einheitendatenbank öffnen
            If Not Me.obnNETUnitInput.dbOpenDatacVer(obnAxNETDbPath.FilePath(bnAXNETDbPath.enuFileName.enuFileNameDAU)) Then
                ' This handler never sets the wait cursor, so restoring the default cursor here
                ' only resets it.
                Me.Cursor = Cursors.Default
                Me.obnNETUnitInput.dbDatacVer = Nothing
                Exit Sub
            End If


            'Einheitzt updaten
            Me.obnNETUnitInput.UpdateMengenEinheiten(CStr(.GetData(.Row, .Cols("Bezeichnung").Index)), Me.txtEinheiten.Text)

            'Grid update
            .SetData(.Row, .Cols("Einheiten").Index, Me.txtEinheiten.Text)

            'Recordset
            Me.obnNETUnitInput.rsUnits = Nothing

            'Datenbank schliessen
            Me.obnNETUnitInput.dbDatacVer.CloseDatabase()
            ' The database is closed again after each single write, as in the Load handler.
            Me.obnNETUnitInput.dbDatacVer = Nothing

            'Provider freigeben
            obnAxNETDbPath = Nothing
        End With
    End Sub
    ''' <summary>
    ''' Writes the decimal places for the current row's Bezeichnung; any pending text in the numeric
    ''' editor is committed first, so a value typed but not confirmed is still saved.
    ''' </summary>
    Private Sub C1neNachkommaStellen_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1neNachkommaStellen.Leave
        Dim obnAxNETDbPath As bnAXNETDbPath.clsBnAxNETDbPath

        With Me.C1fgEinheiten
            'Seltsam
            If .Row < 1 Then
                Exit Sub
            End If

            'DB-Pfad bereitstellen
            obnAxNETDbPath = New bnAXNETDbPath.clsBnAxNETDbPathClass
            If Not obnAxNETDbPath.Init(Common.bnNETBasis.clsBnNETInit.AppPath,
                                       Common.bnNETBasis.clsBnNETInit.LoginInfo,
                                       Common.bnNETBasis.clsBnNETInit.EigeneGrundDaten) Then
                Exit Sub
            End If

            'Einheitendatenbank öffnen
            If Not Me.obnNETUnitInput.dbOpenDatacVer(obnAxNETDbPath.FilePath(bnAXNETDbPath.enuFileName.enuFileNameDAU)) Then
                ' On an open failure the value is not written, and the grid cell keeps its earlier
                ' value.
                Me.Cursor = Cursors.Default
                Me.obnNETUnitInput.dbDatacVer = Nothing
                Exit Sub
            End If

            'Nachkommastellen
            If Me.C1neNachkommaStellen.EditMode Then Me.C1neNachkommaStellen.UpdateValueWithCurrentText()

            'NK updaten
            Me.obnNETUnitInput.UpdateNachkommaStellen(CStr(.GetData(.Row, .Cols("Bezeichnung").Index)), CInt(Me.C1neNachkommaStellen.Value))

            'Grid update
            .SetData(.Row, .Cols("NachkommaStellen").Index, CInt(Me.C1neNachkommaStellen.Value))

            'Recordset
            Me.obnNETUnitInput.rsUnits = Nothing

            'Datenbank schliessen
            Me.obnNETUnitInput.dbDatacVer.CloseDatabase()
            ' Releases the database after the write, so the next Leave handler opens it afresh.
            Me.obnNETUnitInput.dbDatacVer = Nothing

            'Provider freigeben
            obnAxNETDbPath = Nothing
        End With
    End Sub
End Class
