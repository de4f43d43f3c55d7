' Reads and writes demand reports (Bedarfsmeldung rows) and their positions
' (BedarfsmeldungPositionen rows) in a Jet database file located at Path2App_Data &
' FileNamebnMOBBedarfsmeldungen. Each method opens its own OleDb connection, runs one command or
' data adapter, and lets a Using block close the connection. Reads map columns one by one into
' cls_BedarfsMeldung or cls_BedarfsPosition objects, and inserts and updates go through a
' DataAdapter whose CommandBuilder generates the SQL. Deleting a report first deletes its
' positions. Most failures are shown in a message box and turned into False, an empty list or -1,
' but the position reader rethrows and the MAX-ID and ID_Hauptsystem lookups do not catch at all.
Partial Public Class clsFunctions

#Region "Bedarfsmeldungen"

    ''' <summary>
    ''' Collects the IDs of the reports whose MOBStatus is exactly 600 and whose VorgangsArt and
    ''' VorgangsNr match, sorted from the lowest ID up. With no matches, or when the query fails,
    ''' the list is empty or holds only the IDs read before the error.
    ''' </summary>
    Public Shared Function getBedarfsmeldungenIDsAusgeblendetZuVorgang(ByVal iVorgangsArt As Int32, ByVal sVorgangsNr As String) As System.Collections.Generic.List(Of Int32)
        Dim myList As New System.Collections.Generic.List(Of Int32)
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader

        ' The Jet 4.0 OLE DB provider is a 32-bit component, so every method in this class needs
        ' the process to run as 32-bit to open the file.
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim sSQL As String
        ' VorgangsArt is an Int32 and is written straight into the SQL text. The string VorgangsNr
        ' goes through the ? placeholder instead.
        sSQL = "SELECT Bedarfsmeldung.ID " &
            "FROM Bedarfsmeldung " &
            "WHERE Bedarfsmeldung.MOBStatus = 600" &
            " AND Bedarfsmeldung.VorgangsArt = " & iVorgangsArt.ToString & " AND Bedarfsmeldung.VorgangsNr = ? " &
            "ORDER BY Bedarfsmeldung.ID ASC"

        cmd = New OleDb.OleDbCommand(sSQL, mycon)
        ' OleDb binds ? placeholders by their position, and the parameter name is ignored.
        ' If(sVorgangsNr, "") turns Nothing into an empty string, so the placeholder always gets a
        ' value. A missing number therefore matches rows whose VorgangsNr is an empty string, not
        ' rows where it is Null.
        cmd.Parameters.AddWithValue("@VorgangsNr", If(sVorgangsNr, ""))
        Try
            ' Open sits inside the Try, so a missing database file or a locked file also ends in
            ' the message box and an empty list rather than an exception.
            mycon.Open()
            Using mycon
                reader = cmd.ExecuteReader()
                If reader.HasRows Then
                    Do While reader.Read()
                        ' Null IDs are skipped. The value is converted through its text form, so
                        ' any integer column value parses.
                        If Not reader("ID") Is DBNull.Value Then myList.Add(Integer.Parse(reader("ID").ToString()))
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Bedarfsmeldungen. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff",
                MessageBoxButtons.OK, MessageBoxIcon.Error,
                MessageBoxDefaultButton.Button1)
        End Try
        Return myList
    End Function

    ''' <summary>
    ''' Loads one report together with the highest fi_BestellStatus among its positions, returned as
    ''' MaxStatus. The RIGHT JOIN keeps the report even when it has no positions, and MaxStatus is
    ''' then Null.
    ''' </summary>
    Public Shared Function getBedarfsMeldung(ByVal iID As Int32) As cls_BedarfsMeldung
        Dim sMessage As String = ""
        Dim sSQL As String
        sSQL = "SELECT Bedarfsmeldung.ID, Bedarfsmeldung.ID_Hauptsystem, Bedarfsmeldung.Nummer, Bedarfsmeldung.Text2, Bedarfsmeldung.Hinweis, Bedarfsmeldung.ErstelltVon, " &
            "Bedarfsmeldung.ErstelltAm, Bedarfsmeldung.GeändertVon, Bedarfsmeldung.GeändertAm, Bedarfsmeldung.Status, " &
            "Bedarfsmeldung.MOBStatus, Bedarfsmeldung.Sachbearbeiter, Bedarfsmeldung.VorgangsArt, Bedarfsmeldung.VorgangsNr, " &
            "Bedarfsmeldung.WartAuftragsNr, Bedarfsmeldung.Bedarfszeitpunkt, Bedarfsmeldung.BedarfszeitpunktText, " &
            "Bedarfsmeldung.Direktlieferung, Bedarfsmeldung.AbtNr, Bedarfsmeldung.Bemerkung, Bedarfsmeldung.LieferTerminInfo, " &
            "Bedarfsmeldung.LieferAdresse, Bedarfsmeldung.KommissionsAdresse, Bedarfsmeldung.Liefertermin, " &
            "Bedarfsmeldung.Ansprechpartner, Bedarfsmeldung.Herkunft, Bedarfsmeldung.GemeldetAm, Bedarfsmeldung.GemeldetVon, Bedarfsmeldung.GeprueftAm, Bedarfsmeldung.GeprueftVon, Bedarfsmeldung.AbschlussArt, Bedarfsmeldung.Kategorie, " &
            "MAX(BedarfsmeldungPositionen.fi_BestellStatus) As MaxStatus " &
            "FROM BedarfsmeldungPositionen RIGHT JOIN Bedarfsmeldung ON BedarfsmeldungPositionen.fk_IDBedarfsmeldung = Bedarfsmeldung.ID "
        ' iID is an Int32, so its ToString is always a plain number such as 42, giving WHERE
        ' Bedarfsmeldung.ID = 42.
        sSQL = sSQL & "WHERE Bedarfsmeldung.ID = " & iID.ToString & " "
        ' Jet requires every non-aggregated column in the SELECT to appear in GROUP BY as well. A
        ' column added to the SELECT list above must also be added here, or the query fails.
        sSQL = sSQL & "GROUP BY Bedarfsmeldung.ID, " &
            "Bedarfsmeldung.ID_Hauptsystem, Bedarfsmeldung.Nummer, Bedarfsmeldung.Text2, Bedarfsmeldung.Hinweis, Bedarfsmeldung.ErstelltVon, " &
            "Bedarfsmeldung.ErstelltAm, Bedarfsmeldung.GeändertVon, Bedarfsmeldung.GeändertAm, Bedarfsmeldung.Status, " &
            "Bedarfsmeldung.MOBStatus, Bedarfsmeldung.Sachbearbeiter, Bedarfsmeldung.VorgangsArt, Bedarfsmeldung.VorgangsNr, " &
            "Bedarfsmeldung.WartAuftragsNr, Bedarfsmeldung.Bedarfszeitpunkt, Bedarfsmeldung.BedarfszeitpunktText, " &
            "Bedarfsmeldung.Direktlieferung, Bedarfsmeldung.AbtNr, Bedarfsmeldung.Bemerkung, Bedarfsmeldung.LieferTerminInfo, " &
            "Bedarfsmeldung.LieferAdresse, Bedarfsmeldung.KommissionsAdresse, Bedarfsmeldung.Liefertermin, " &
            "Bedarfsmeldung.Ansprechpartner, Bedarfsmeldung.Herkunft, Bedarfsmeldung.GemeldetAm, Bedarfsmeldung.GemeldetVon, Bedarfsmeldung.GeprueftAm, Bedarfsmeldung.GeprueftVon, Bedarfsmeldung.AbschlussArt, Bedarfsmeldung.Kategorie "

        ' Only the first object returned by getBedarfsMeldungenByQuery is used. The filter on ID
        ' and the grouping reduce the result to a single row for a unique ID.
        Return getBedarfsMeldungenByQuery(sSQL, sMessage)(0)
    End Function

    ''' <summary>
    ''' Returns the highest report ID in the table, or -1 when the table is empty. An aggregate
    ''' query always yields one row, and MAX over no rows is Null, so iID keeps its -1. There is no
    ''' Try, so connection or query errors reach the caller.
    ''' </summary>
    Public Shared Function getBedarfsMeldungMAXID() As Int32
        Dim bSuccess As Boolean = False
        Dim iID As Int32 = -1
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand("SELECT MAX(Bedarfsmeldung.ID) As MAXId FROM Bedarfsmeldung", mycon)
        mycon.Open()
        Using mycon
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                If Not reader("MAXId") Is DBNull.Value Then
                    ' TryParse leaves iID at 0 rather than -1 if the text cannot be read as an
                    ' Int32, because TryParse sets its output to 0 on failure.
                    Integer.TryParse(reader("MAXId").ToString, iID)
                End If
            End If
        End Using
        Return iID
    End Function

    ''' <summary>
    ''' Finds the local ID of the report whose ID_Hauptsystem matches, or returns -1 when none does.
    ''' Only the first row read is used, and with no ORDER BY the query does not fix which row comes
    ''' first if several match. Errors are not caught.
    ''' </summary>
    Public Shared Function getBedarfsMeldungIDByIDHauptsystem(ByVal iIDHauptsystem As Int32) As Int32
        Dim bSuccess As Boolean = False
        Dim iID As Int32 = -1
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand("SELECT Bedarfsmeldung.ID As INTId FROM Bedarfsmeldung WHERE Bedarfsmeldung.ID_Hauptsystem = " & iIDHauptsystem.ToString, mycon)
        mycon.Open()
        Using mycon
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                If Not reader("INTId") Is DBNull.Value Then
                    ' As with the MAX query, a value that TryParse cannot read turns iID into 0,
                    ' not -1.
                    Integer.TryParse(reader("INTId").ToString, iID)
                End If
            End If
        End Using
        Return iID
    End Function

    ''' <summary>
    ''' Overwrites every listed column of the stored report with the object's values and returns
    ''' True on success. The ID column is used only to find the row and is never written. If no row
    ''' has that ID, Rows(0) throws, the message box appears and the method returns False.
    ''' </summary>
    Public Shared Function updateBedarfsMeldung(ByVal updBM As cls_BedarfsMeldung) As Boolean
        Dim mycon As OleDb.OleDbConnection
        Dim myDA As OleDb.OleDbDataAdapter
        Dim myDS As New DataSet
        Dim myBuilder As OleDb.OleDbCommandBuilder
        Dim sSqlSelect As String
        Dim bTmp As Boolean = True

        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        ' SELECT * keeps the table's primary key in the adapter's schema. The CommandBuilder needs
        ' that key to generate the WHERE clause of its UPDATE statement.
        sSqlSelect = "SELECT TOP 1 Bedarfsmeldung.* FROM Bedarfsmeldung WHERE Bedarfsmeldung.ID = " & updBM.ID.ToString
        Try
            mycon.Open()
            Using mycon
                myDA = New OleDb.OleDbDataAdapter(sSqlSelect, mycon)
                ' Fill reads the single matching row into myDS.Tables(0) with the row state
                ' Unchanged. Each assignment below turns the state to Modified, and Update writes
                ' only rows in that state.
                myDA.Fill(myDS)

                ' The builder is never used by name, but constructing it attaches it to myDA.
                ' Without it, Update would have no UpdateCommand for the modified row and would
                ' throw.
                myBuilder = New OleDb.OleDbCommandBuilder(myDA)

                With updBM
                    myDS.Tables(0).Rows(0)("ID_Hauptsystem") = .ID_Hauptsystem
                    myDS.Tables(0).Rows(0)("Nummer") = .Nummer
                    ' The property Text is stored in the column Text2, and WAnlagenNr below is
                    ' stored in WartAuftragsNr. insertBedarfsMeldung and the position reader use
                    ' the same pairings, so they must stay consistent with each other.
                    myDS.Tables(0).Rows(0)("Text2") = .Text
                    myDS.Tables(0).Rows(0)("Hinweis") = .Hinweis
                    myDS.Tables(0).Rows(0)("ErstelltVon") = .ErstelltVon
                    myDS.Tables(0).Rows(0)("ErstelltAm") = .ErstelltAm
                    myDS.Tables(0).Rows(0)("GeändertVon") = .GeändertVon
                    myDS.Tables(0).Rows(0)("GeändertAm") = .GeändertAm
                    myDS.Tables(0).Rows(0)("Status") = .Status
                    myDS.Tables(0).Rows(0)("MOBStatus") = .MOBStatus
                    myDS.Tables(0).Rows(0)("Sachbearbeiter") = .Sachbearbeiter
                    myDS.Tables(0).Rows(0)("VorgangsArt") = .VorgangsArt
                    myDS.Tables(0).Rows(0)("VorgangsNr") = .VorgangsNr
                    myDS.Tables(0).Rows(0)("WartAuftragsNr") = .WAnlagenNr
                    myDS.Tables(0).Rows(0)("Bedarfszeitpunkt") = .Bedarfszeitpunkt
                    myDS.Tables(0).Rows(0)("BedarfszeitpunktText") = .BedarfszeitpunktText
                    myDS.Tables(0).Rows(0)("Direktlieferung") = .Direktlieferung
                    myDS.Tables(0).Rows(0)("AbtNr") = .AbtNr
                    myDS.Tables(0).Rows(0)("Bemerkung") = .Bemerkung
                    myDS.Tables(0).Rows(0)("LieferTerminInfo") = .LieferTerminInfo
                    myDS.Tables(0).Rows(0)("LieferAdresse") = .LieferAdresse
                    myDS.Tables(0).Rows(0)("KommissionsAdresse") = .KommissionsAdresse
                    myDS.Tables(0).Rows(0)("Liefertermin") = .Liefertermin
                    myDS.Tables(0).Rows(0)("Ansprechpartner") = .Ansprechpartner
                    myDS.Tables(0).Rows(0)("Herkunft") = .Herkunft
                    myDS.Tables(0).Rows(0)("GemeldetAm") = .GemeldetAm
                    myDS.Tables(0).Rows(0)("GemeldetVon") = .GemeldetVon
                    myDS.Tables(0).Rows(0)("GeprueftAm") = .GeprueftAm
                    myDS.Tables(0).Rows(0)("GeprueftVon") = .GeprueftVon
                    myDS.Tables(0).Rows(0)("AbschlussArt") = .AbschlussArt
                    myDS.Tables(0).Rows(0)("Kategorie") = .Kategorie
                End With

                ' Update sends one UPDATE for the modified row over the open connection.
                ' Constraint or type errors from the database surface here and land in the Catch.
                myDA.Update(myDS)

            End Using
        Catch ex As Exception
            ' ex.ToString is shown here, not ex.Message, so the user sees the exception type and
            ' stack trace as well.
            MessageBox.Show("Fehler beim Update einer Bedarfsmeldung. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB",
                            MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
            bTmp = False
        End Try
        Return bTmp
    End Function

    ''' <summary>
    ''' Adds a new report row built from newBM and returns True on success. The ID is not assigned
    ''' here, so the row is inserted without one from this code.
    ''' </summary>
    Public Shared Function insertBedarfsMeldung(ByVal newBM As cls_BedarfsMeldung) As Boolean
        Dim mycon As OleDb.OleDbConnection
        Dim myDA As OleDb.OleDbDataAdapter
        Dim myDS As New DataSet
        Dim myBuilder As OleDb.OleDbCommandBuilder
        Dim sSqlSelect As String
        Dim bTmp As Boolean = True

        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        ' TOP 1 is enough here, because the select only supplies the table's schema for NewRow and
        ' for the CommandBuilder's INSERT. The one existing row it may load stays Unchanged and is
        ' not written back.
        sSqlSelect = "SELECT TOP 1 Bedarfsmeldung.* FROM Bedarfsmeldung"

        ' The string properties are cut to fixed lengths before the insert, for example a
        ' 50-character Text becomes its first 40 characters. These checks run before the Try, so a
        ' property that is Nothing raises NullReferenceException to the caller instead of showing
        ' the message box.
        If newBM.Nummer.Length > 255 Then newBM.Nummer = newBM.Nummer.Substring(0, 255)
        If newBM.Text.Length > 40 Then newBM.Text = newBM.Text.Substring(0, 40)
        If newBM.Hinweis.Length > 255 Then newBM.Hinweis = newBM.Hinweis.Substring(0, 255)
        If newBM.BedarfszeitpunktText.Length > 20 Then newBM.BedarfszeitpunktText = newBM.BedarfszeitpunktText.Substring(0, 20)
        If newBM.Bemerkung.Length > 40 Then newBM.Bemerkung = newBM.Bemerkung.Substring(0, 40)
        If newBM.LieferTerminInfo.Length > 15 Then newBM.LieferTerminInfo = newBM.LieferTerminInfo.Substring(0, 15)
        If newBM.LieferAdresse.Length > 24 Then newBM.LieferAdresse = newBM.LieferAdresse.Substring(0, 24)
        If newBM.KommissionsAdresse.Length > 24 Then newBM.KommissionsAdresse = newBM.KommissionsAdresse.Substring(0, 24)
        If newBM.Liefertermin.Length > 255 Then newBM.Liefertermin = newBM.Liefertermin.Substring(0, 255)
        If newBM.Ansprechpartner.Length > 255 Then newBM.Ansprechpartner = newBM.Ansprechpartner.Substring(0, 255)

        Try
            mycon.Open()
            Using mycon
                myDA = New OleDb.OleDbDataAdapter(sSqlSelect, mycon)
                myDA.Fill(myDS)

                myBuilder = New OleDb.OleDbCommandBuilder(myDA)

                Dim mR As DataRow
                ' NewRow creates a detached row with the columns of the filled table. It takes
                ' part in Update only after Rows.Add.
                mR = myDS.Tables(0).NewRow

                With newBM
                    mR("ID_Hauptsystem") = .ID_Hauptsystem
                    mR("Nummer") = .Nummer
                    mR("Text2") = .Text
                    mR("Hinweis") = .Hinweis
                    mR("ErstelltVon") = .ErstelltVon
                    mR("ErstelltAm") = .ErstelltAm
                    mR("GeändertVon") = .GeändertVon
                    mR("GeändertAm") = .GeändertAm
                    mR("Status") = .Status
                    mR("MOBStatus") = .MOBStatus
                    mR("Sachbearbeiter") = .Sachbearbeiter
                    mR("VorgangsArt") = .VorgangsArt
                    mR("VorgangsNr") = .VorgangsNr
                    mR("WartAuftragsNr") = .WAnlagenNr
                    mR("Bedarfszeitpunkt") = .Bedarfszeitpunkt
                    mR("BedarfszeitpunktText") = .BedarfszeitpunktText
                    mR("Direktlieferung") = .Direktlieferung
                    mR("AbtNr") = .AbtNr
                    mR("Bemerkung") = .Bemerkung
                    mR("LieferTerminInfo") = .LieferTerminInfo
                    mR("LieferAdresse") = .LieferAdresse
                    mR("KommissionsAdresse") = .KommissionsAdresse
                    mR("Liefertermin") = .Liefertermin
                    mR("Ansprechpartner") = .Ansprechpartner
                    mR("Herkunft") = .Herkunft
                    mR("GemeldetAm") = .GemeldetAm
                    mR("GemeldetVon") = .GemeldetVon
                    mR("GeprueftAm") = .GeprueftAm
                    mR("GeprueftVon") = .GeprueftVon
                    mR("AbschlussArt") = .AbschlussArt
                    mR("Kategorie") = .Kategorie
                End With

                ' Rows.Add marks the row as Added, so Update issues exactly one INSERT generated
                ' by the CommandBuilder.
                myDS.Tables(0).Rows.Add(mR)
                myDA.Update(myDS)

            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen eines Bedarfsmeldung Datensatzes (Div. Feldlängen wurden geprüft)." & vbNewLine & " Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB",
                            MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
            bTmp = False
        End Try
        Return bTmp
    End Function

    ''' <summary>
    ''' Deletes a report together with all of its positions and returns False if either step fails.
    ''' The positions go first, so no position is left pointing at a deleted report. If
    ''' deleteBedarfsPositionen fails, the report itself is left untouched.
    ''' </summary>
    Public Shared Function deleteBedarfsMeldung(ByVal iID As Int32) As Boolean
        Dim bTmp As Boolean = True
        Dim myBM As cls_BedarfsMeldung = New cls_BedarfsMeldung
        ' getBedarfsMeldung runs outside any Try, so its exceptions reach the caller. The ID used
        ' for both deletes comes from the loaded object rather than directly from iID.
        myBM = getBedarfsMeldung(iID)
        If Not deleteBedarfsPositionen(myBM.ID) Then Return False
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand("DELETE FROM Bedarfsmeldung WHERE Bedarfsmeldung.ID = " & myBM.ID.ToString, mycon)
        Try
            mycon.Open()
            Using mycon
                ' The delete runs on its own connection, separate from the earlier position
                ' delete, so the two steps are not combined into one operation.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bTmp = False
        End Try
        Return bTmp
    End Function

    ''' <summary>
    ''' Runs any query and turns each row into a cls_BedarfsPosition. The query must return every
    ''' column read below, or reader("...") throws IndexOutOfRangeException, which is why the
    ''' callers select BedarfsmeldungPositionen.*. A Null column leaves that property at whatever
    ''' value the new object starts with.
    ''' </summary>
    Private Shared Function getBedarfsPositionen(ByVal sQuery As String, ByRef sMessage As String) As System.Collections.Generic.List(Of cls_BedarfsPosition)
        Dim myList As New System.Collections.Generic.List(Of cls_BedarfsPosition)
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader

        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand(sQuery, mycon)
        Try
            mycon.Open()
            Using mycon
                reader = cmd.ExecuteReader()
                If reader.HasRows Then
                    Do While reader.Read()
                        Dim myBP As cls_BedarfsPosition = New cls_BedarfsPosition
                        With myBP

                            If Not reader("ID") Is DBNull.Value Then .ID = Integer.Parse(reader("ID").ToString())
                            If Not reader("fk_IDBedarfsmeldung") Is DBNull.Value Then .fk_IDBedarfsmeldung = Integer.Parse(reader("fk_IDBedarfsmeldung").ToString())
                            If Not reader("Katalog") Is DBNull.Value Then .Katalog = reader("Katalog").ToString()
                            If Not reader("ArtNr") Is DBNull.Value Then .ArtNr = reader("ArtNr").ToString()
                            If Not reader("Kurztext") Is DBNull.Value Then .Kurztext = reader("Kurztext").ToString()
                            If Not reader("Langtext") Is DBNull.Value Then .Langtext = reader("Langtext").ToString()
                            ' Numbers and dates travel through ToString and back through Parse,
                            ' both in the current culture. For example, a Double of 1.5 becomes
                            ' "1,5" under a German culture and parses back to 1.5, so the round
                            ' trip matches as long as the culture stays the same.
                            If Not reader("Rohstoff") Is DBNull.Value Then .Rohstoff = Double.Parse(reader("Rohstoff").ToString())
                            If Not reader("EP") Is DBNull.Value Then .EP = Double.Parse(reader("EP").ToString())
                            If Not reader("EH") Is DBNull.Value Then .EH = reader("EH").ToString
                            If Not reader("PreisEH") Is DBNull.Value Then .PreisEH = Int32.Parse(reader("PreisEH").ToString())
                            If Not reader("Bedarf") Is DBNull.Value Then .Bedarf = Double.Parse(reader("Bedarf").ToString())
                            If Not reader("BestMenge") Is DBNull.Value Then .BestMenge = Double.Parse(reader("BestMenge").ToString())
                            If Not reader("Lagerentnahme") Is DBNull.Value Then .Lagerentnahme = Double.Parse(reader("Lagerentnahme").ToString())
                            If Not reader("BestKatalog") Is DBNull.Value Then .BestKatalog = reader("BestKatalog").ToString()
                            If Not reader("BestArtNr") Is DBNull.Value Then .BestArtNr = reader("BestArtNr").ToString()
                            If Not reader("Lieferant") Is DBNull.Value Then .Lieferant = reader("Lieferant").ToString()
                            If Not reader("Art") Is DBNull.Value Then .Art = reader("Art").ToString()
                            ' Boolean.Parse accepts the "True" or "False" text produced by a
                            ' Boolean column. A numeric yes/no column would make it throw.
                            If Not reader("Direkt") Is DBNull.Value Then .Direkt = Boolean.Parse(reader("Direkt").ToString())
                            If Not reader("VorgangsArt") Is DBNull.Value Then .VorgangsArt = Int32.Parse(reader("VorgangsArt").ToString())
                            If Not reader("VorgangsNr") Is DBNull.Value Then .VorgangsNr = reader("VorgangsNr").ToString()
                            ' The WartAuftragsNr column fills WAnlagenNr, the same pairing the
                            ' report insert and update use.
                            If Not reader("WartAuftragsNr") Is DBNull.Value Then .WAnlagenNr = reader("WartAuftragsNr").ToString()
                            If Not reader("LVPos") Is DBNull.Value Then .LVPos = reader("LVPos").ToString()
                            If Not reader("Liefertermin") Is DBNull.Value Then .Liefertermin = reader("Liefertermin").ToString()
                            If Not reader("BestellKEY") Is DBNull.Value Then .BestellKEY = reader("BestellKEY").ToString()
                            If Not reader("Uebergeben") Is DBNull.Value Then .Uebergeben = Boolean.Parse(reader("Uebergeben").ToString())
                            If Not reader("KA") Is DBNull.Value Then .KA = Int32.Parse(reader("KA").ToString())
                            If Not reader("Kurztext1") Is DBNull.Value Then .Kurztext1 = reader("Kurztext1").ToString()
                            If Not reader("Kurztext2") Is DBNull.Value Then .Kurztext2 = reader("Kurztext2").ToString()
                            If Not reader("ZuschlagSatz") Is DBNull.Value Then .ZuschlagSatz = reader("ZuschlagSatz").ToString()
                            If Not reader("BruttoPreis") Is DBNull.Value Then .BruttoPreis = Decimal.Parse(reader("BruttoPreis").ToString())
                            If Not reader("ZInfo") Is DBNull.Value Then .ZInfo = reader("ZInfo").ToString()
                            If Not reader("LieferTerminInfo") Is DBNull.Value Then .LieferTerminInfo = reader("LieferTerminInfo").ToString()
                            If Not reader("Ansprechpartner") Is DBNull.Value Then .Ansprechpartner = reader("Ansprechpartner").ToString()
                            If Not reader("PositionsTyp") Is DBNull.Value Then .PositionsTyp = Int32.Parse(reader("PositionsTyp").ToString())
                            If Not reader("Rabatt1") Is DBNull.Value Then .Rabatt1 = Double.Parse(reader("Rabatt1").ToString())
                            If Not reader("RabattMemo1") Is DBNull.Value Then .RabattMemo1 = reader("RabattMemo1").ToString()
                            If Not reader("Rabatt2") Is DBNull.Value Then .Rabatt2 = Double.Parse(reader("Rabatt2").ToString())
                            If Not reader("RabattMemo2") Is DBNull.Value Then .RabattMemo2 = reader("RabattMemo2").ToString()
                            If Not reader("Rabatt3") Is DBNull.Value Then .Rabatt3 = Double.Parse(reader("Rabatt3").ToString())
                            If Not reader("RabattMemo3") Is DBNull.Value Then .RabattMemo3 = reader("RabattMemo3").ToString()
                            If Not reader("IDPSPositionen") Is DBNull.Value Then .IDPSPositionen = reader("IDPSPositionen").ToString()
                            If Not reader("OrderIndex") Is DBNull.Value Then .OrderIndex = Integer.Parse(reader("OrderIndex").ToString())
                            If Not reader("Herkunft") Is DBNull.Value Then .Herkunft = Integer.Parse(reader("Herkunft").ToString())
                            If Not reader("IDBstLagerBuchungUebergeben") Is DBNull.Value Then .IDBstLagerBuchungUebergeben = Integer.Parse(reader("IDBstLagerBuchungUebergeben").ToString())
                            If Not reader("PosKeyUebergeben") Is DBNull.Value Then .PosKeyUebergeben = reader("PosKeyUebergeben").ToString()
                            If Not reader("VorgangsArtUebergeben") Is DBNull.Value Then .VorgangsArtUebergeben = Integer.Parse(reader("VorgangsArtUebergeben").ToString())
                            If Not reader("fi_BestellStatus") Is DBNull.Value Then .fi_BestellStatus = Integer.Parse(reader("fi_BestellStatus").ToString())
                            ' DateTime.Parse reads back the culture-formatted text of the date
                            ' column. Under the same culture, the stored date and time are kept.
                            If Not reader("fi_BestellStatusZeitpunkt") Is DBNull.Value Then .fi_BestellStatusZeitpunkt = DateTime.Parse(reader("fi_BestellStatusZeitpunkt").ToString())
                        End With

                        myList.Add((myBP))

                    Loop
                End If
            End Using
        Catch ex As Exception
            ' The message box reports the error here, and then it is thrown again, so callers
            ' never get a partial list.
            MessageBox.Show("Fehler beim Zugriff auf die Bedarfspositionen. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff",
                MessageBoxButtons.OK, MessageBoxIcon.Error,
                MessageBoxDefaultButton.Button1)
            Throw
        End Try
        Return myList
    End Function

    ''' <summary>
    ''' Returns all positions of one report sorted by ascending ID. If the report has no positions,
    ''' the list is empty.
    ''' </summary>
    Public Shared Function getBedarfsPositionen(ByVal fk_IDBM As Int32) As System.Collections.Generic.List(Of cls_BedarfsPosition)
        Dim sMessage As String = ""
        Dim sSQL As String
        sSQL = "SELECT BedarfsmeldungPositionen.* " &
               "FROM BedarfsmeldungPositionen " &
               "WHERE BedarfsmeldungPositionen.fk_IDBedarfsmeldung = " & fk_IDBM.ToString & " " &
               "ORDER BY BedarfsmeldungPositionen.ID ASC"
        Return getBedarfsPositionen(sSQL, sMessage)
    End Function

    Public Shared Function getBedarfsPosition(ByVal ID As Int32) As cls_BedarfsPosition
        Dim sMessage As String = ""
        Dim sSQL As String
        ' The integer ID is written into the SQL text, and TOP 1 limits the result to a single
        ' row.
        sSQL = "SELECT TOP 1 BedarfsmeldungPositionen.* FROM BedarfsmeldungPositionen WHERE BedarfsmeldungPositionen.ID = " & ID.ToString
        ' getBedarfsPositionen shows its own error and throws it again. If no item has this ID,
        ' the list is empty and (0) throws ArgumentOutOfRangeException to the caller.
        Return getBedarfsPositionen(sSQL, sMessage)(0)
    End Function

    ''' <summary>
    ''' Returns the highest position ID, or -1 when the positions table is empty. It follows the
    ''' same rules as getBedarfsMeldungMAXID: a non-parsable value gives 0, and errors are not
    ''' caught.
    ''' </summary>
    Public Shared Function getBedarfsPositionMAXID() As Int32
        Dim bSuccess As Boolean = False
        Dim iID As Int32 = -1
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand("SELECT MAX(BedarfsmeldungPositionen.ID) As MAXId FROM BedarfsmeldungPositionen", mycon)
        mycon.Open()
        Using mycon
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                If Not reader("MAXId") Is DBNull.Value Then
                    Integer.TryParse(reader("MAXId").ToString, iID)
                End If
            End If
        End Using
        Return iID
    End Function

    ''' <summary>
    ''' Deletes one position by its ID. An ID that does not exist deletes nothing and still returns
    ''' True. Only a database error shows the exception text and returns False.
    ''' </summary>
    Public Shared Function deleteBedarfsPosition(ByVal iID As Int32) As Boolean
        Dim bTmp As Boolean = True
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand("DELETE FROM BedarfsmeldungPositionen WHERE BedarfsmeldungPositionen.ID = " & iID.ToString, mycon)
        Try
            mycon.Open()
            Using mycon
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bTmp = False
        End Try
        Return bTmp
    End Function

    ''' <summary>
    ''' Deletes every position whose fk_IDBedarfsmeldung matches, and also returns True when there
    ''' were none. deleteBedarfsMeldung relies on this, because a False from here stops the report
    ''' delete.
    ''' </summary>
    Public Shared Function deleteBedarfsPositionen(ByVal fk_IDBM As Int32) As Boolean
        Dim bTmp As Boolean = True
        Dim mycon As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        mycon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        cmd = New OleDb.OleDbCommand("DELETE FROM BedarfsmeldungPositionen WHERE BedarfsmeldungPositionen.fk_IDBedarfsmeldung = " & fk_IDBM.ToString, mycon)
        Try
            mycon.Open()
            Using mycon
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bTmp = False
        End Try
        Return bTmp
    End Function
#End Region

End Class
