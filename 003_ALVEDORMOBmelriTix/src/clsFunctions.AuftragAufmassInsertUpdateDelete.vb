' These functions read and write rows of the MontAuftragAufmass table in a Jet/Access database
' file that each call picks from an order kind and a history flag. Inserts and updates load the
' table, or one row by ID, into a DataSet through an OleDbDataAdapter; an OleDbCommandBuilder
' derives the write commands, and Update sends the changes. Deletes run direct DELETE statements.
' Two builders produce fixed-width sort keys, and a MAX query supplies the highest line number.
' The copy routine chains lookups, renumbering and the batch insert, and every failure is shown in
' a message box and returned as False, or as 0 for the MAX query.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization

Partial Public Class clsFunctions

#Region "Aufmasse"

    ''' <summary>
    ''' Adds every object in lAufmasse as a new row and writes them all with one adapter Update. The
    ''' database file is picked by the same kind/history rule used by every method here. An empty
    ''' list adds no rows, so Update has nothing to send and the result is True.
    ''' </summary>
    Public Shared Function insertAuftragAufmasse(ByVal iMontageauftragsID As Integer, ByVal lAufmasse As List(Of cls_ProjektAufmass),
                                            ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Despite its name, myerror is the success flag: it starts True and turns False only in
        ' the Catch block.
        Dim myerror As Boolean = True
        Dim strMDB As String

        ' The file starts as the order database and is overridden in turn: history 1 picks the
        ' order history file, kind 3 picks the daily-report files and kind 4 picks the Aufmass
        ' files, each with its own history variant. For example, kind 4 with history 1 ends at
        ' FileNamebnMOBAufmasseHistory. Any other kind keeps the order file, and only a history
        ' value of exactly 1 counts.
        strMDB = FileNamebnMOBAuftraege

        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte

            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse

            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        ' The Jet 4.0 OLE DB provider is available only to 32-bit processes, so this connection
        ' string ties the program to that platform.
        Dim db As OleDbConnection =
            New OleDbConnection(
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" &
                Path2App_Data & strMDB)

        Dim dataset As DataSet = New DataSet()
        Dim adapter1 As OleDbDataAdapter

        Dim sSql As String
        ' sStep records how far the method got, so the message box can say at which step an
        ' exception occurred.
        Dim sStep = "0"

        ' The SELECT supplies the schema for NewRow, and it is the statement from which the
        ' command builder derives its INSERT. Fill also loads every existing row, although only
        ' the added rows are written back.
        sSql = "SELECT MontAuftragAufmass.* " &
        "FROM MontAuftragAufmass"

        Try
            db.Open()
            sStep = "1"

            ' Using closes and disposes the connection when the block ends, including when an
            ' exception leaves it.
            Using db
                sStep = "2"
                adapter1 = New OleDbDataAdapter(sSql, db)
                sStep = "3"
                adapter1.Fill(dataset)
                sStep = "4"
                ' cb1 is never read, but creating it attaches it to adapter1; without it, Update
                ' has no INSERT command and fails.
                Dim cb1 As OleDbCommandBuilder = New OleDbCommandBuilder(adapter1)
                sStep = "5"

                For Each oAufmass As cls_ProjektAufmass In lAufmasse
                    Dim newRow1 As DataRow = dataset.Tables(0).NewRow()
                    sStep = "6"

                    ' ID is copied from the object, so the caller supplies the key value that is
                    ' stored in the ID column.
                    newRow1("ID") = oAufmass.ID
                    newRow1("fk_MontAuftragID") = oAufmass.fk_MontAuftragID
                    newRow1("AufmassKey") = oAufmass.AufmassKey
                    newRow1("ProjektNr") = oAufmass.ProjektNr
                    newRow1("Nummer") = oAufmass.Nummer
                    newRow1("Blatt") = oAufmass.Blatt
                    newRow1("ZwBlatt") = oAufmass.ZwBlatt
                    newRow1("Menge") = oAufmass.Menge
                    newRow1("Ergebnis") = oAufmass.Ergebnis
                    newRow1("ErstDatum") = oAufmass.ErstDatum
                    newRow1("AendDatum") = oAufmass.AendDatum
                    newRow1("Summe") = oAufmass.Summe
                    newRow1("PosKey") = oAufmass.PosKey
                    newRow1("Zeile") = oAufmass.Zeile
                    newRow1("HeaderMK") = oAufmass.HeaderMK
                    newRow1("PosAnzeige") = oAufmass.PosAnzeige
                    newRow1("Titel") = oAufmass.Titel
                    newRow1("Pos") = oAufmass.Position
                    newRow1("UPosition") = oAufmass.UPosition
                    newRow1("Erlaeuterung") = oAufmass.Erlaeuterung
                    newRow1("RechenAnsatz") = oAufmass.RechenAnsatz
                    newRow1("Formel") = oAufmass.Formel
                    newRow1("TextNrKey") = oAufmass.TextNrKey
                    newRow1("TextNr") = oAufmass.TextNr
                    newRow1("LText") = oAufmass.Text
                    newRow1("Kennung") = oAufmass.Kennung
                    newRow1("BearbeiterErst") = oAufmass.BearbeiterErst
                    newRow1("BearbeiterAend") = oAufmass.BearbeiterAend
                    newRow1("Grunddaten") = oAufmass.Grunddaten
                    newRow1("ZeileInt") = oAufmass.ZeileInt

                    sStep = "6"
                    ' Rows.Add marks the row as Added, which is the state Update turns into an
                    ' INSERT.
                    dataset.Tables(0).Rows.Add(newRow1)
                    sStep = "7"
                Next

                ' Update sends one INSERT per added row with no transaction around them, so if one
                ' fails, the rows sent before it stay in the table.
                adapter1.Update(dataset)
                sStep = "8"
            End Using
        Catch ex As Exception
            ' The exception is shown instead of thrown, and the caller learns of the failure only
            ' through the False result.
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            myerror = False
        End Try

        Return myerror
    End Function

    ''' <summary>
    ''' Inserts a single object by the same route as insertAuftragAufmasse: it fills the table, adds
    ''' one row and calls Update once.
    ''' </summary>
    Public Shared Function insertAuftragAufmass(ByVal iMontageauftragsID As Integer, ByVal zAufmass As cls_ProjektAufmass,
                                            ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim myerror As Boolean = True
        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege

        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte

            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse

            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection =
            New OleDbConnection(
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" &
                Path2App_Data & strMDB)

        Dim dataset As DataSet = New DataSet()
        Dim adapter1 As OleDbDataAdapter

        Dim sSql As String
        Dim sStep = "0"

        sSql = "SELECT MontAuftragAufmass.* " &
        "FROM MontAuftragAufmass"

        Try
            db.Open()
            sStep = "1"

            Using db
                sStep = "2"
                adapter1 = New OleDbDataAdapter(sSql, db)
                sStep = "3"
                adapter1.Fill(dataset)
                sStep = "4"
                Dim cb1 As OleDbCommandBuilder = New OleDbCommandBuilder(adapter1)
                sStep = "5"

                ' The new row gets its columns from the schema loaded by Fill and holds no data
                ' until the assignments below.
                Dim newRow1 As DataRow = dataset.Tables(0).NewRow()
                sStep = "6"

                newRow1("ID") = zAufmass.ID
                newRow1("fk_MontAuftragID") = zAufmass.fk_MontAuftragID
                newRow1("AufmassKey") = zAufmass.AufmassKey
                newRow1("ProjektNr") = zAufmass.ProjektNr
                newRow1("Nummer") = zAufmass.Nummer
                newRow1("Blatt") = zAufmass.Blatt
                newRow1("ZwBlatt") = zAufmass.ZwBlatt
                newRow1("Menge") = zAufmass.Menge
                newRow1("Ergebnis") = zAufmass.Ergebnis
                newRow1("ErstDatum") = zAufmass.ErstDatum
                newRow1("AendDatum") = zAufmass.AendDatum
                newRow1("Summe") = zAufmass.Summe
                newRow1("PosKey") = zAufmass.PosKey
                newRow1("Zeile") = zAufmass.Zeile
                newRow1("HeaderMK") = zAufmass.HeaderMK
                newRow1("PosAnzeige") = zAufmass.PosAnzeige
                newRow1("Titel") = zAufmass.Titel
                newRow1("Pos") = zAufmass.Position
                newRow1("UPosition") = zAufmass.UPosition
                newRow1("Erlaeuterung") = zAufmass.Erlaeuterung
                newRow1("RechenAnsatz") = zAufmass.RechenAnsatz
                newRow1("Formel") = zAufmass.Formel
                newRow1("TextNrKey") = zAufmass.TextNrKey
                newRow1("TextNr") = zAufmass.TextNr
                newRow1("LText") = zAufmass.Text
                newRow1("Kennung") = zAufmass.Kennung
                newRow1("BearbeiterErst") = zAufmass.BearbeiterErst
                newRow1("BearbeiterAend") = zAufmass.BearbeiterAend
                newRow1("Grunddaten") = zAufmass.Grunddaten
                newRow1("ZeileInt") = zAufmass.ZeileInt

                sStep = "6"
                dataset.Tables(0).Rows.Add(newRow1)
                sStep = "7"

                adapter1.Update(dataset)
                sStep = "8"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            myerror = False
        End Try

        Return myerror
    End Function

    ''' <summary>
    ''' Overwrites the stored row whose ID equals iID with the values from updAufmass. The ID,
    ''' fk_MontAuftragID and Kennung columns are not assigned and keep their stored values.
    ''' </summary>
    Public Shared Function updateAuftragAufmass(ByVal iID As Integer, ByVal updAufmass As cls_ProjektAufmass,
                                            ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim myerror As Boolean = True
        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection =
            New OleDbConnection(
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" &
                Path2App_Data & strMDB)

        Dim dataset As DataSet = New DataSet()
        Dim adapter1 As OleDbDataAdapter

        Dim sSql As String
        Dim sStep = "0"

        ' Only one row is loaded, and the UPDATE that the command builder generates needs the
        ' table's key column in this result to find the row again.
        sSql = "SELECT MontAuftragAufmass.* " &
        "FROM MontAuftragAufmass " &
        "WHERE MontAuftragAufmass.ID = " & iID.ToString
        Try
            db.Open()
            sStep = "1"
            Using db
                sStep = "2"
                adapter1 = New OleDbDataAdapter(sSql, db)
                sStep = "3"
                adapter1.Fill(dataset)
                sStep = "4"
                Dim cb1 As OleDbCommandBuilder = New OleDbCommandBuilder(adapter1)
                sStep = "5"
                ' Rows(0) throws when no row has this ID; the Catch block then shows the error and
                ' the method returns False.
                dataset.Tables(0).Rows(0)("AufmassKey") = updAufmass.AufmassKey
                dataset.Tables(0).Rows(0)("ProjektNr") = updAufmass.ProjektNr
                dataset.Tables(0).Rows(0)("Nummer") = updAufmass.Nummer
                dataset.Tables(0).Rows(0)("Blatt") = updAufmass.Blatt
                dataset.Tables(0).Rows(0)("ZwBlatt") = updAufmass.ZwBlatt
                dataset.Tables(0).Rows(0)("Menge") = updAufmass.Menge
                dataset.Tables(0).Rows(0)("Ergebnis") = updAufmass.Ergebnis
                dataset.Tables(0).Rows(0)("ErstDatum") = updAufmass.ErstDatum
                dataset.Tables(0).Rows(0)("AendDatum") = updAufmass.AendDatum
                dataset.Tables(0).Rows(0)("Summe") = updAufmass.Summe
                dataset.Tables(0).Rows(0)("PosKey") = updAufmass.PosKey
                dataset.Tables(0).Rows(0)("Zeile") = updAufmass.Zeile
                dataset.Tables(0).Rows(0)("HeaderMK") = updAufmass.HeaderMK
                dataset.Tables(0).Rows(0)("PosAnzeige") = updAufmass.PosAnzeige
                dataset.Tables(0).Rows(0)("Titel") = updAufmass.Titel
                dataset.Tables(0).Rows(0)("Pos") = updAufmass.Position
                dataset.Tables(0).Rows(0)("UPosition") = updAufmass.UPosition
                dataset.Tables(0).Rows(0)("Erlaeuterung") = updAufmass.Erlaeuterung
                dataset.Tables(0).Rows(0)("RechenAnsatz") = updAufmass.RechenAnsatz
                dataset.Tables(0).Rows(0)("Formel") = updAufmass.Formel
                dataset.Tables(0).Rows(0)("TextNrKey") = updAufmass.TextNrKey
                dataset.Tables(0).Rows(0)("TextNr") = updAufmass.TextNr
                dataset.Tables(0).Rows(0)("LText") = updAufmass.Text
                dataset.Tables(0).Rows(0)("BearbeiterErst") = updAufmass.BearbeiterErst
                dataset.Tables(0).Rows(0)("BearbeiterAend") = updAufmass.BearbeiterAend
                dataset.Tables(0).Rows(0)("Grunddaten") = updAufmass.Grunddaten
                dataset.Tables(0).Rows(0)("ZeileInt") = updAufmass.ZeileInt
                sStep = "6"
                ' Only the columns whose values actually changed are marked modified, and Update
                ' sends a single UPDATE for this row.
                adapter1.Update(dataset)
                sStep = "8"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            myerror = False
        End Try

        Return myerror
    End Function

    ''' <summary>
    ''' Each dictionary entry maps a row ID (the key) to a new Blatt value (the value), for example
    ''' {17: 2} moves row 17 to sheet 2. An empty dictionary changes nothing and returns True.
    ''' </summary>
    Public Shared Function updateAuftragAufmassBlattNrForID(ByVal updDaten As Dictionary(Of Integer, Integer), ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim myerror As Boolean = True
        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection =
            New OleDbConnection(
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" &
                Path2App_Data & strMDB)

        Dim sStep = "0"
        Try
            db.Open()
            sStep = "1"
            Using db
                sStep = "2"
                ' Each entry runs its own select, fill and update on the shared open connection
                ' with no transaction. An exception, such as a missing ID at Rows(0), stops the
                ' loop, and the entries already processed stay saved.
                For Each updDatum As KeyValuePair(Of Integer, Integer) In updDaten
                    Dim dataset As DataSet = New DataSet()
                    Dim adapter1 As OleDbDataAdapter

                    Dim sSql As String

                    sSql = "SELECT MontAuftragAufmass.* " &
                           "FROM MontAuftragAufmass " &
                           "WHERE MontAuftragAufmass.ID = " & updDatum.Key.ToString
                    adapter1 = New OleDbDataAdapter(sSql, db)
                    sStep = "3"
                    adapter1.Fill(dataset)
                    sStep = "4"
                    Dim cb1 As OleDbCommandBuilder = New OleDbCommandBuilder(adapter1)
                    sStep = "5"
                    dataset.Tables(0).Rows(0)("Blatt") = updDatum.Value
                    sStep = "6"
                    adapter1.Update(dataset)
                    sStep = "8"
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            myerror = False
        End Try

        Return myerror
    End Function

    ''' <summary>
    ''' Builds the sort key for an Aufmass line. The project number is padded with spaces to 15
    ''' characters, and then each argument above -1 is appended zero-padded: Aufmass number to 8
    ''' digits, sheet to 10, sub-sheet to 5 and line to 10. For example, ("P1", 2, 1, 0, 3) gives
    ''' "P1", 13 spaces, then 00000002, 0000000001, 00000 and 0000000003, 48 characters in all.
    ''' Passing -1 leaves that segment out, which gives a shorter prefix key.
    ''' </summary>
    Public Shared Function getAuftragAufmassKey(ByVal sProjNr As String, ByVal iAufmassNr As Integer,
                                                ByVal iBlattNr As Integer, ByVal iZwBlattNr As Integer,
                                                ByVal iZeileNr As Integer) As String

        ' sProjNr must not be Nothing, because its Length is read. A value longer than 15
        ' characters is kept whole, and the segments after it shift right.
        Dim sResult As String = sProjNr
        Do While sResult.Length < 15
            sResult &= " "
        Loop
        ' Fixed widths keep string order equal to numeric order for non-negative values. An
        ' Aufmass number above 99999999 or a sub-sheet above 99999 produces more digits and widens
        ' its segment.
        If iAufmassNr > -1 Then
            sResult &= iAufmassNr.ToString("D8")
        End If
        If iBlattNr > -1 Then
            sResult &= iBlattNr.ToString("D10")
        End If
        If iZwBlattNr > -1 Then
            sResult &= iZwBlattNr.ToString("D5")
        End If
        If iZeileNr > -1 Then
            sResult &= iZeileNr.ToString("D10")
        End If

        Return sResult
    End Function

    ''' <summary>
    ''' Works like getAuftragAufmassKey, but inserts the text number after the padded project number
    ''' and has no line segment. For example, ("P1", "T5", 2, 1, 0) gives "P1", 13 spaces, "T5",
    ''' 00000002, 0000000001 and 00000.
    ''' </summary>
    Public Shared Function getAuftragAufmassTextNrKey(ByVal sProjNr As String, ByVal sTextNr As String, ByVal iAufmassNr As Integer,
                                                      ByVal iBlattNr As Integer, ByVal iZwBlattNr As Integer) As String

        Dim sResult As String = sProjNr
        Do While sResult.Length < 15
            sResult &= " "
        Loop
        ' The text number is appended without padding, so text numbers of different lengths move
        ' the numeric segments that follow them.
        If sTextNr <> "" Then
            sResult &= sTextNr
        End If
        If iAufmassNr > -1 Then
            sResult &= iAufmassNr.ToString("D8")
        End If
        If iBlattNr > -1 Then
            sResult &= iBlattNr.ToString("D10")
        End If
        If iZwBlattNr > -1 Then
            sResult &= iZwBlattNr.ToString("D5")
        End If

        Return sResult
    End Function

    ''' <summary>
    ''' Returns the highest ZeileInt for one order, Aufmass number, sheet and sub-sheet, or 0 when
    ''' there is none. Unlike the key builders, a -1 here is used as a literal filter value.
    ''' </summary>
    Public Shared Function getAuftragAufmassMAXZeilenNr(ByVal iMontageauftragsID As Integer, ByVal iAufmassNr As Integer,
                                                        ByVal iBlattNr As Integer, ByVal iZwBlattNr As Integer,
                                                        ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Integer
        Dim iResult As Integer = 0

        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strMDB)

        ' WHERE Zusatz
        Dim sSql As String = "SELECT MAX(MontAuftragAufmass.ZeileInt) AS MaxZeile FROM MontAuftragAufmass "
        ' The numbers are concatenated straight into the SQL. They are Integers, so only digits
        ' and a minus sign can appear.
        sSql &= "WHERE MontAuftragAufmass.fk_MontAuftragID = " & iMontageauftragsID.ToString
        sSql &= " AND MontAuftragAufmass.Nummer = " & iAufmassNr.ToString
        sSql &= " AND MontAuftragAufmass.Blatt = " & iBlattNr.ToString
        sSql &= " AND MontAuftragAufmass.ZwBlatt = " & iZwBlattNr.ToString

        ' SQL-Statment und Connection
        Dim com As OleDbCommand = New OleDbCommand(sSql, db)

        Try
            ' Datenbank öffnen
            db.Open()

            Using db
                ' DataReader
                Dim dr As OleDbDataReader

                ' SQL-Statment ausführen und DataReader erstellen
                dr = com.ExecuteReader

                If dr.HasRows Then
                    dr.Read()
                    If Not dr.Item("MaxZeile") Is DBNull.Value Then
                        iResult = Integer.Parse(dr.Item("MaxZeile").ToString)
                    End If
                End If
            End Using

            ' Fehlerbehandlung
        Catch ex As Exception
            ' After an error the method still returns 0, which the caller cannot tell apart from
            ' an empty sheet.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return iResult
    End Function

    ''' <summary>
    ''' Deletes every Aufmass line belonging to one order. If no rows match, nothing is deleted and
    ''' the result is still True.
    ''' </summary>
    Public Shared Function deleteAuftragAufmasse(ByVal fk_MontAuftragID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bResult As Boolean = True
        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strMDB)

        Try
            Dim sSql As String = "DELETE FROM MontAuftragAufmass WHERE fk_MontAuftragID=" & fk_MontAuftragID.ToString
            Dim com As OleDbCommand

            ' Datenbank öffnen
            db.Open()

            Using db
                com = New OleDbCommand(sSql, db)

                ' SQL-Statment ausführen
                com.ExecuteNonQuery()
            End Using

            ' Fehlerbehandlung
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bResult = False
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' This overload, chosen when the argument is a String, deletes by project number. It first
    ''' removes the MontAuftrag rows whose VorgangsNr matches, then the Aufmass lines whose
    ''' ProjektNr matches. copyAuftragAufmass stores the VorgangsNr in ProjektNr, which is why one
    ''' value serves both tables.
    ''' </summary>
    Public Shared Function deleteAuftragAufmasse(ByVal sProjNr As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bResult As Boolean = True
        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strMDB)

        Try
            ' The OLE DB provider binds ? placeholders by position, so the parameter names below
            ' are ignored and only the order in which parameters are added counts.
            Dim sSql1 As String = "DELETE FROM MontAuftrag WHERE VorgangsNr=?"
            Dim sSql As String = "DELETE FROM MontAuftragAufmass WHERE ProjektNr=?"
            Dim com As OleDbCommand
            Dim com1 As OleDbCommand

            ' Datenbank öffnen
            db.Open()

            Using db
                com = New OleDbCommand(sSql1, db)
                ' A Nothing project number is sent as an empty string, because Nothing would give
                ' the parameter no value.
                com.Parameters.AddWithValue("@VorgangsNr", If(sProjNr, ""))

                ' SQL-Statment ausführen
                com.ExecuteNonQuery()

                ' The two deletes run without a transaction; if this second one fails, the
                ' MontAuftrag rows are already gone while the method returns False.
                com1 = New OleDbCommand(sSql, db)
                com1.Parameters.AddWithValue("@ProjektNr", If(sProjNr, ""))

                ' SQL-Statment ausführen
                com1.ExecuteNonQuery()
            End Using

            ' Fehlerbehandlung
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bResult = False
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Deletes the single Aufmass line with this ID. A missing ID deletes nothing and still returns
    ''' True.
    ''' </summary>
    Public Shared Function deleteAuftragAufmass(ByVal iID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bResult As Boolean = True
        Dim strMDB As String

        strMDB = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strMDB = FileNamebnMOBAuftraegeHistoryConst()
        End If

        If iMontageauftragsART = 3 Then
            strMDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strMDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strMDB = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim db As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strMDB)

        Try
            Dim sSql As String = "DELETE FROM MontAuftragAufmass WHERE ID=" & iID.ToString
            Dim com As OleDbCommand

            ' Datenbank öffnen
            db.Open()

            Using db
                com = New OleDbCommand(sSql, db)

                ' SQL-Statment ausführen
                com.ExecuteNonQuery()
            End Using

            ' Fehlerbehandlung
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bResult = False
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Copies the positions and Aufmass lines of one kind-4 order into another kind-4 order. The
    ''' source is read from the live or history data according to iHistoryDaten, and the target is
    ''' always written to the live Aufmass database (history 0).
    ''' </summary>
    Public Shared Function copyAuftragAufmass(ByVal iIDZuKopierendesAufmass As Integer, ByVal iIDNeuesAufmass As Integer,
                                              ByVal iAufmassNrNeuesAufmass As Integer, ByVal sErsteller As String, ByVal iHistoryDaten As Integer) As Boolean
        Dim bResult As Boolean = True
        Try
            ' The order number identifies the positions to copy, and the target's VorgangsNr
            ' becomes the ProjektNr and key prefix of the new lines. Any exception in these
            ' lookups is caught below and returns False.
            Dim sOldProjNr As String = getAuftrag(iIDZuKopierendesAufmass, 4, iHistoryDaten).Montageauftragsnummer
            Dim sNewProjNr As String = getAuftrag(iIDNeuesAufmass, 4, 0).Montageauftragsnummer
            Dim sNewVorgangsNr As String = getAuftrag(iIDNeuesAufmass, 4, 0).VorgangsNr

            ' Each position keeps its data, but the old order number inside PosKey is replaced by
            ' the new one. The return value of insertAuftragPosition is not checked, so a failed
            ' position insert does not affect the result.
            Dim zrPositionen As cls_Positionen = getAuftragPositionen(sOldProjNr, 4, iHistoryDaten)
            If Not zrPositionen Is Nothing Then
                If Not zrPositionen.oPositionen Is Nothing Then
                    If zrPositionen.oPositionen.Count > 0 Then
                        For Each zPosition As cls_Position In zrPositionen.oPositionen
                            zPosition.PosKey = zPosition.PosKey.Replace(sOldProjNr, sNewProjNr)
                            zPosition.PosProj = sNewProjNr
                            insertAuftragPosition(zPosition, 4, 0)
                        Next
                    End If
                End If
            End If

            ' The -1 arguments are handed to getAuftragAufmassZeilen for the Aufmass number, sheet
            ' and sub-sheet of the source lines, with the history flag choosing where the source
            ' lines are read.
            Dim zrAufmasse As List(Of cls_ProjektAufmass) = getAuftragAufmassZeilen(iIDZuKopierendesAufmass, -1, -1, -1, 4, iHistoryDaten, "")
            Dim iNewInt As List(Of cls_ProjektAufmass) = New List(Of cls_ProjektAufmass)
            If Not zrAufmasse Is Nothing Then
                If zrAufmasse.Count > 0 Then
                    Dim iZ As Integer = 1
                    For Each oAufmass As cls_ProjektAufmass In zrAufmasse
                        Dim oNew As New cls_ProjektAufmass
                        oNew.ZeileInt = iZ
                        oNew.Zeile = oNew.ZeileInt.ToString
                        oNew.fk_MontAuftragID = iIDNeuesAufmass
                        ' With target VorgangsNr "V9" and Aufmass number 1, the third line gets
                        ' "V9", 13 spaces, 00000001, 0000000001, 00000 and 0000000003.
                        oNew.AufmassKey = getAuftragAufmassKey(sNewVorgangsNr, iAufmassNrNeuesAufmass, 1, 0, oNew.ZeileInt)
                        oNew.ProjektNr = sNewVorgangsNr
                        oNew.Nummer = iAufmassNrNeuesAufmass
                        oNew.Blatt = 1
                        oNew.ZwBlatt = 0
                        oNew.Formel = oAufmass.Formel
                        oNew.Menge = oAufmass.Menge
                        oNew.RechenAnsatz = oAufmass.RechenAnsatz
                        oNew.Ergebnis = oAufmass.Ergebnis
                        oNew.ErstDatum = Date.Now
                        oNew.Summe = oAufmass.Summe
                        oNew.PosKey = oAufmass.PosKey
                        ' Only a PosKey that starts with "~" has the old order number replaced;
                        ' every other PosKey is copied unchanged.
                        If oAufmass.PosKey.StartsWith("~") Then
                            oNew.PosKey = oAufmass.PosKey.Replace(sOldProjNr, sNewProjNr)
                        End If
                        oNew.HeaderMK = oAufmass.HeaderMK
                        oNew.PosAnzeige = oAufmass.PosAnzeige
                        oNew.Titel = oAufmass.Titel
                        oNew.Position = oAufmass.Position
                        oNew.UPosition = oAufmass.UPosition
                        oNew.Erlaeuterung = oAufmass.Erlaeuterung
                        oNew.TextNrKey = oAufmass.TextNrKey
                        oNew.TextNr = oAufmass.TextNr
                        oNew.Text = oAufmass.Text
                        oNew.BearbeiterErst = sErsteller

                        iZ += 1
                        iNewInt.Add(oNew)
                    Next
                    ' All copies are written in one batch, and its result becomes the method's
                    ' result. If the source has no lines, nothing is inserted and the result stays
                    ' True.
                    bResult = insertAuftragAufmasse(iIDNeuesAufmass, iNewInt, 4, 0)
                End If
            End If

        Catch ex As Exception
            ' Only ex.Message is shown here; the insert and update methods show the full
            ' ex.ToString.
            MessageBox.Show(ex.Message)
            bResult = False
        End Try

        Return bResult
    End Function

#End Region

End Class
