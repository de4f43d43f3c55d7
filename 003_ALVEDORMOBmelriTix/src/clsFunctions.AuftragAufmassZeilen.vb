' Reads measurement lines from the MontAuftragAufmass table of a Jet database file below
' Path2App_Data and copies each row, column by column, into a cls_ProjektAufmass. All four shared
' functions pick the file the same way, from the order kind and the history flag, then open an
' OleDb connection, run one SELECT and map the columns with a DBNull check per field. The first
' function returns only the row with the highest ID. The other three return lists limited to
' HeaderMK 'A': one for one order, one for one order and a set of PosKey values, and one for a set
' of PosKey values across all orders. Errors raised while opening or reading are shown in a
' MessageBox, and whatever was read up to that point is still returned.
Option Strict Off
Option Explicit On
Imports System.Web
Imports System
Imports System.Data.OleDb

Imports System.Globalization.CultureInfo

Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Collections.Generic
Imports System.Windows.Forms

Partial Public Class clsFunctions

#Region "bnMOBAufmass.mdb Strings - nur für Transitzwecke - Löschkandidaten"

#End Region

#Region "Aufmassdaten"

    ''' <summary>
    ''' Gibt die letzte bekannte Aufmasszeile (höchste ID) zurück
    ''' </summary>
    ''' <param name="iMontageauftragsART">Art des Auftrags: 3 = Tagesbericht, 4 = eAufmass</param>
    ''' <param name="iHistoryDaten">1 = Historiendaten</param>
    Public Shared Function getAuftragAufmassZeileMaxID(ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer
                                                    ) As cls_ProjektAufmass
        ' Starts as a fresh object. If the table is empty or the read fails before any assignment,
        ' the caller gets back an object holding only the defaults of cls_ProjektAufmass, with no
        ' separate error value.
        Dim result As New cls_ProjektAufmass
        ' Default file for every order kind other than 3 or 4. Only iHistoryDaten = 1 switches to
        ' the history file, so 0, 2 or -1 all read current data.
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sFile = FileNamebnMOBAuftraegeHistoryConst()
        End If


        ' For kinds 3 and 4 this block replaces the earlier choice completely, history variant
        ' included, so the block above only matters for other kinds. Worked example: kind 4 with
        ' history 1 ends at FileNamebnMOBAufmasseHistory, while kind 2 with history 1 stays at
        ' FileNamebnMOBAuftraegeHistoryConst().
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBAufmasseHistory
            End If
        End If


        ' The Jet 4.0 OLE DB provider reads Access .mdb-format files. The data source is
        ' Path2App_Data followed directly by the file name, with no separator inserted between
        ' them.
        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)
        ' Takes the row with the highest ID without any filter on order, HeaderMK or sheet, so the
        ' result can belong to any order and any line type stored in the chosen file.
        Dim Command As New OleDbCommand("SELECT TOP 1 MontAuftragAufmass.* FROM MontAuftragAufmass ORDER BY MontAuftragAufmass.ID DESC", oConn)

        Try
            ' Open sits inside the Try, so a missing or locked file ends in the MessageBox below
            ' and not in an exception for the caller.
            oConn.Open()

            ' The Using disposes the connection when the block is left, including when a read
            ' throws partway through the row.
            Using oConn

                Dim dataReader = Command.ExecuteReader
                ' HasRows guards the single Read. With no rows the object keeps the defaults it
                ' was created with.
                If dataReader.HasRows Then
                    dataReader.Read()
                    ' ID and fk_MontAuftragID use Integer.Parse, which throws on text that is not
                    ' an integer. That exception goes to the Catch and the partly filled object is
                    ' still returned. The other numeric fields use TryParse, which writes 0 on
                    ' failure and carries on with the next column.
                    If Not dataReader.Item("ID") Is DBNull.Value Then
                        result.ID = Integer.Parse(dataReader.Item("ID").ToString)
                    End If
                    If Not dataReader.Item("fk_MontAuftragID") Is DBNull.Value Then
                        result.fk_MontAuftragID = Integer.Parse(dataReader.Item("fk_MontAuftragID").ToString)
                    End If
                    If Not dataReader.Item("AufmassKey") Is DBNull.Value Then
                        result.AufmassKey = dataReader.Item("AufmassKey").ToString
                    End If
                    If Not dataReader.Item("ProjektNr") Is DBNull.Value Then
                        result.ProjektNr = dataReader.Item("ProjektNr").ToString
                    End If
                    If Not dataReader.Item("Nummer") Is DBNull.Value Then
                        ' A Nummer that cannot be parsed becomes 0, so it cannot be told apart
                        ' from a stored 0.
                        Int32.TryParse(dataReader.Item("Nummer").ToString, result.Nummer)
                    End If
                    If Not dataReader.Item("Blatt") Is DBNull.Value Then
                        Int32.TryParse(dataReader.Item("Blatt").ToString, result.Blatt)
                    End If
                    If Not dataReader.Item("ZwBlatt") Is DBNull.Value Then
                        Int32.TryParse(dataReader.Item("ZwBlatt").ToString, result.ZwBlatt)
                    End If
                    If Not dataReader.Item("Menge") Is DBNull.Value Then
                        ' The Double goes through ToString and back, using the current culture
                        ' both times. A stored 2.5 thus becomes the text 2,5 under a German
                        ' culture and parses back to 2.5. A failed parse leaves Menge at 0.
                        Double.TryParse(dataReader.Item("Menge").ToString, result.Menge)
                    End If
                    If Not dataReader.Item("Ergebnis") Is DBNull.Value Then
                        Double.TryParse(dataReader.Item("Ergebnis").ToString, result.Ergebnis)
                    End If
                    If Not dataReader.Item("ErstDatum") Is DBNull.Value Then
                        ' Dates make the same text round trip. A failed parse leaves
                        ' DateTime.MinValue in the field.
                        DateTime.TryParse(dataReader.Item("ErstDatum").ToString, result.ErstDatum)
                    End If
                    If Not dataReader.Item("AendDatum") Is DBNull.Value Then
                        DateTime.TryParse(dataReader.Item("AendDatum").ToString, result.AendDatum)
                    End If
                    If Not dataReader.Item("Summe") Is DBNull.Value Then
                        Double.TryParse(dataReader.Item("Summe").ToString, result.Summe)
                    End If
                    ' PosKey is the column that the two ByPosNr functions below match against
                    ' their IN list.
                    If Not dataReader.Item("PosKey") Is DBNull.Value Then
                        result.PosKey = dataReader.Item("PosKey").ToString
                    End If
                    If Not dataReader.Item("Zeile") Is DBNull.Value Then
                        result.Zeile = dataReader.Item("Zeile").ToString
                    End If
                    If Not dataReader.Item("HeaderMK") Is DBNull.Value Then
                        result.HeaderMK = dataReader.Item("HeaderMK").ToString
                    End If
                    If Not dataReader.Item("PosAnzeige") Is DBNull.Value Then
                        result.PosAnzeige = dataReader.Item("PosAnzeige").ToString
                    End If
                    If Not dataReader.Item("Titel") Is DBNull.Value Then
                        result.Titel = dataReader.Item("Titel").ToString
                    End If
                    ' Column and property names differ here: the Pos column fills Position, and
                    ' further down LText fills Text.
                    If Not dataReader.Item("Pos") Is DBNull.Value Then
                        result.Position = dataReader.Item("Pos").ToString
                    End If
                    If Not dataReader.Item("UPosition") Is DBNull.Value Then
                        result.UPosition = dataReader.Item("UPosition").ToString
                    End If
                    If Not dataReader.Item("Erlaeuterung") Is DBNull.Value Then
                        result.Erlaeuterung = dataReader.Item("Erlaeuterung").ToString
                    End If
                    If Not dataReader.Item("RechenAnsatz") Is DBNull.Value Then
                        result.RechenAnsatz = dataReader.Item("RechenAnsatz").ToString
                    End If
                    If Not dataReader.Item("Formel") Is DBNull.Value Then
                        result.Formel = dataReader.Item("Formel").ToString
                    End If
                    If Not dataReader.Item("TextNrKey") Is DBNull.Value Then
                        result.TextNrKey = dataReader.Item("TextNrKey").ToString
                    End If
                    If Not dataReader.Item("TextNr") Is DBNull.Value Then
                        result.TextNr = dataReader.Item("TextNr").ToString
                    End If
                    If Not dataReader.Item("LText") Is DBNull.Value Then
                        result.Text = dataReader.Item("LText").ToString
                    End If
                    If Not dataReader.Item("Kennung") Is DBNull.Value Then
                        result.Kennung = dataReader.Item("Kennung").ToString
                    End If
                    If Not dataReader.Item("BearbeiterErst") Is DBNull.Value Then
                        result.BearbeiterErst = dataReader.Item("BearbeiterErst").ToString
                    End If
                    If Not dataReader.Item("BearbeiterAend") Is DBNull.Value Then
                        result.BearbeiterAend = dataReader.Item("BearbeiterAend").ToString
                    End If
                    If Not dataReader.Item("Grunddaten") Is DBNull.Value Then
                        result.Grunddaten = dataReader.Item("Grunddaten").ToString
                    End If
                    ' ZeileInt is read as a number while Zeile above is kept as text, so both
                    ' forms of the line value are available.
                    If Not dataReader.Item("ZeileInt") Is DBNull.Value Then
                        Int32.TryParse(dataReader.Item("ZeileInt").ToString, result.ZeileInt)
                    End If

                End If
            End Using
        Catch ex As Exception
            ' Errors open a modal MessageBox, so this function needs a thread that can show UI.
            ' The caller gets no sign of the failure apart from the missing values.
            MessageBox.Show("Fehler beim Zugriff auf eine Aufmasszeile des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' Returned after an error as well, holding the fields that were read before the failure.
        Return result
    End Function

    ''' <summary>
    ''' Gibt die Aufmasszeilen eines Auftrages, im Auftragsaufmass zurück
    ''' </summary>
    ''' <param name="iMontageauftragsART">Art des Auftrags: 3 = Tagesbericht, 4 = eAufmass</param>
    Public Shared Function getAuftragAufmassZeilen(ByVal iMontageauftragsID As Integer,
                                                    ByVal iAufmassNr As Integer,
                                                    ByVal iBlattNr As Integer,
                                                    ByVal iZwBlattNr As Integer,
                                                    ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer,
                                                    Optional ByVal sOverrideOrderQueryPart As String = ""
                                                    ) As List(Of cls_ProjektAufmass)
        ' Holds one object per row. Rows added before an error stay in the list.
        Dim result As New List(Of cls_ProjektAufmass)
        ' File choice is identical to getAuftragAufmassZeileMaxID: the general file, or its
        ' history variant when iHistoryDaten is exactly 1.
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sFile = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Kinds 3 and 4 override the general file with their own current or history file.
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBAufmasseHistory
            End If
        End If


        ' The connection string is built the same way in every function here. The file name is
        ' appended directly to Path2App_Data.
        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)
        Dim Command As OleDbCommand
        Dim dataReader As OleDbDataReader
        ' The query is assembled by concatenation. The only parts that come from arguments are
        ' integers and the optional order clause.
        Dim sqlQuery As String = "SELECT MontAuftragAufmass.* FROM MontAuftragAufmass"
        ' The order ID filter is always applied, so only lines of this one order come back.
        sqlQuery &= " WHERE MontAuftragAufmass.fk_MontAuftragID = " & iMontageauftragsID.ToString
        ' Any negative value, normally -1, turns the matching filter off, while 0 is a real filter
        ' value. Example: iAufmassNr = 2, iBlattNr = -1 and iZwBlattNr = 0 add "AND Nummer = 2 AND
        ' ZwBlatt = 0" and no Blatt condition.
        If iAufmassNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.Nummer = " & iAufmassNr.ToString
        End If
        If iBlattNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.Blatt = " & iBlattNr.ToString
        End If
        If iZwBlattNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.ZwBlatt = " & iZwBlattNr.ToString
        End If
        ' Only rows whose HeaderMK is 'A' are returned. Rows of the same order with another marker
        ' are left out.
        sqlQuery &= " AND MontAuftragAufmass.HeaderMK = '" & "A" & "'"
        ' An empty override keeps ascending AufmassKey order. A non-empty value is appended
        ' unchanged with no space in front, so it must start with a space and hold the whole
        ' clause, for example " ORDER BY MontAuftragAufmass.PosAnzeige ASC".
        If sOverrideOrderQueryPart = "" Then
            sqlQuery &= " ORDER BY MontAuftragAufmass.AufmassKey ASC"
        Else
            sqlQuery &= sOverrideOrderQueryPart
        End If

        ' The command only needs the connection object, not an open connection, so it is created
        ' before Open.
        Command = New OleDbCommand(sqlQuery, oConn)


        Try
            ' Opening inside the Try sends file and lock errors to the same MessageBox as read
            ' errors.
            oConn.Open()

            ' The connection is disposed on leaving the block, on success and on exception alike.
            Using oConn
                dataReader = Command.ExecuteReader
                ' HasRows is checked before the loop. An empty result skips it and returns an
                ' empty list, not Nothing.
                If dataReader.HasRows Then
                    While dataReader.Read
                        ' A new object per row, so the list entries never share state.
                        Dim res As New cls_ProjektAufmass
                        If Not dataReader.Item("ID") Is DBNull.Value Then
                            ' A non-integer ID throws here. The row being read is then not added,
                            ' but earlier rows stay in the list.
                            res.ID = Integer.Parse(dataReader.Item("ID").ToString)
                        End If
                        If Not dataReader.Item("fk_MontAuftragID") Is DBNull.Value Then
                            res.fk_MontAuftragID = Integer.Parse(dataReader.Item("fk_MontAuftragID").ToString)
                        End If
                        If Not dataReader.Item("AufmassKey") Is DBNull.Value Then
                            res.AufmassKey = dataReader.Item("AufmassKey").ToString
                        End If
                        If Not dataReader.Item("ProjektNr") Is DBNull.Value Then
                            res.ProjektNr = dataReader.Item("ProjektNr").ToString
                        End If
                        If Not dataReader.Item("Nummer") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("Nummer").ToString, res.Nummer)
                        End If
                        If Not dataReader.Item("Blatt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("Blatt").ToString, res.Blatt)
                        End If
                        If Not dataReader.Item("ZwBlatt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("ZwBlatt").ToString, res.ZwBlatt)
                        End If
                        If Not dataReader.Item("Menge") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Menge").ToString, res.Menge)
                        End If
                        If Not dataReader.Item("Ergebnis") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Ergebnis").ToString, res.Ergebnis)
                        End If
                        If Not dataReader.Item("ErstDatum") Is DBNull.Value Then
                            DateTime.TryParse(dataReader.Item("ErstDatum").ToString, res.ErstDatum)
                        End If
                        If Not dataReader.Item("AendDatum") Is DBNull.Value Then
                            DateTime.TryParse(dataReader.Item("AendDatum").ToString, res.AendDatum)
                        End If
                        If Not dataReader.Item("Summe") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Summe").ToString, res.Summe)
                        End If
                        If Not dataReader.Item("PosKey") Is DBNull.Value Then
                            res.PosKey = dataReader.Item("PosKey").ToString
                        End If
                        If Not dataReader.Item("Zeile") Is DBNull.Value Then
                            res.Zeile = dataReader.Item("Zeile").ToString
                        End If
                        If Not dataReader.Item("HeaderMK") Is DBNull.Value Then
                            res.HeaderMK = dataReader.Item("HeaderMK").ToString
                        End If
                        If Not dataReader.Item("PosAnzeige") Is DBNull.Value Then
                            res.PosAnzeige = dataReader.Item("PosAnzeige").ToString
                        End If
                        If Not dataReader.Item("Titel") Is DBNull.Value Then
                            res.Titel = dataReader.Item("Titel").ToString
                        End If
                        If Not dataReader.Item("Pos") Is DBNull.Value Then
                            res.Position = dataReader.Item("Pos").ToString
                        End If
                        If Not dataReader.Item("UPosition") Is DBNull.Value Then
                            res.UPosition = dataReader.Item("UPosition").ToString
                        End If
                        If Not dataReader.Item("Erlaeuterung") Is DBNull.Value Then
                            res.Erlaeuterung = dataReader.Item("Erlaeuterung").ToString
                        End If
                        If Not dataReader.Item("RechenAnsatz") Is DBNull.Value Then
                            res.RechenAnsatz = dataReader.Item("RechenAnsatz").ToString
                        End If
                        If Not dataReader.Item("Formel") Is DBNull.Value Then
                            res.Formel = dataReader.Item("Formel").ToString
                        End If
                        If Not dataReader.Item("TextNrKey") Is DBNull.Value Then
                            res.TextNrKey = dataReader.Item("TextNrKey").ToString
                        End If
                        If Not dataReader.Item("TextNr") Is DBNull.Value Then
                            res.TextNr = dataReader.Item("TextNr").ToString
                        End If
                        If Not dataReader.Item("LText") Is DBNull.Value Then
                            res.Text = dataReader.Item("LText").ToString
                        End If
                        If Not dataReader.Item("Kennung") Is DBNull.Value Then
                            res.Kennung = dataReader.Item("Kennung").ToString
                        End If
                        If Not dataReader.Item("BearbeiterErst") Is DBNull.Value Then
                            res.BearbeiterErst = dataReader.Item("BearbeiterErst").ToString
                        End If
                        If Not dataReader.Item("BearbeiterAend") Is DBNull.Value Then
                            res.BearbeiterAend = dataReader.Item("BearbeiterAend").ToString
                        End If
                        If Not dataReader.Item("Grunddaten") Is DBNull.Value Then
                            res.Grunddaten = dataReader.Item("Grunddaten").ToString
                        End If
                        If Not dataReader.Item("ZeileInt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("ZeileInt").ToString, res.ZeileInt)
                        End If
                        ' Added only after all columns are copied, so a row is either complete in
                        ' the list or absent.
                        result.Add(res)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' A partial list looks the same as a complete one to the caller. Only the MessageBox
            ' shows that rows may be missing.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


        ' Empty when no row matched or when the error happened before the first row was added.
        Return result
    End Function

    ''' <summary>
    ''' Works like getAuftragAufmassZeilen but is also limited to the PosKey values in lPosNr, which
    ''' are passed as OleDb parameters. Results are sorted by PosAnzeige and then AufmassKey
    ''' ascending, and no order override is offered.
    ''' </summary>
    Public Shared Function getAuftragAufmassZeilenByPosNr(ByVal iMontageauftragsID As Integer,
                                                    ByVal iAufmassNr As Integer,
                                                    ByVal iBlattNr As Integer,
                                                    ByVal iZwBlattNr As Integer,
                                                    ByVal lPosNr As List(Of String),
                                                    ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer
                                                    ) As List(Of cls_ProjektAufmass)
        ' Also the value returned early when lPosNr is empty.
        Dim result As New List(Of cls_ProjektAufmass)
        ' File choice follows the same rules as the two functions above.
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sFile = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' For kinds 3 and 4 the file set in the first block is replaced completely.
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBAufmasseHistory
            End If
        End If


        ' The connection is created before the early return below. On that path it is never
        ' opened.
        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)
        Dim Command As OleDbCommand
        Dim dataReader As OleDbDataReader
        ' Builds one positional "?" marker per list entry, separated by commas. Example: {"P1",
        ' "P2", "P3"} gives "(?,?,?)". lPosNr must not be Nothing, because this loop runs before
        ' the Try and the exception would reach the caller.
        Dim sPosNr As String = "("
        ' Counts entries only so the loop knows whether a comma goes before the next marker.
        Dim i As Integer = 0
        For Each sPos As String In lPosNr
            If i > 0 Then sPosNr &= ","
            sPosNr &= "?"
            i += 1
        Next
        sPosNr &= ")"

        Dim sqlQuery As String = "SELECT MontAuftragAufmass.* FROM MontAuftragAufmass"
        ' This function also always filters on the order ID.
        sqlQuery &= " WHERE MontAuftragAufmass.fk_MontAuftragID = " & iMontageauftragsID.ToString
        ' A negative number turns each of these three filters off, as in getAuftragAufmassZeilen.
        If iAufmassNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.Nummer = " & iAufmassNr.ToString
        End If
        If iBlattNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.Blatt = " & iBlattNr.ToString
        End If
        If iZwBlattNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.ZwBlatt = " & iZwBlattNr.ToString
        End If
        ' An empty lPosNr would turn this into "IN ()", which SQL does not accept, so an empty
        ' list returns the empty result at once. Unlike the cross-order
        ' variant, an empty list matches no rows here.
        If lPosNr.Count = 0 Then Return result
        ' The markers built above are bound to values only after the command exists.
        sqlQuery &= " AND MontAuftragAufmass.PosKey IN " & sPosNr
        ' HeaderMK is restricted to 'A' here too.
        sqlQuery &= " AND MontAuftragAufmass.HeaderMK = '" & "A" & "'"
        ' Sorting by display position first keeps the lines of one position together. Inside each
        ' position they are sorted by AufmassKey ascending.
        sqlQuery &= " ORDER BY MontAuftragAufmass.PosAnzeige ASC, MontAuftragAufmass.AufmassKey ASC"

        Command = New OleDbCommand(sqlQuery, oConn)
        ' OleDb ignores parameter names and binds by position, so repeating the name @PosKey does
        ' no harm. The values must be added in the same order as the markers. Both loops walk
        ' lPosNr in the same order, which keeps them aligned. A duplicate key adds a duplicate
        ' marker but no duplicate rows, since IN matches each row once.
        For Each sPos As String In lPosNr
            Command.Parameters.AddWithValue("@PosKey", sPos)
        Next


        Try
            ' Open happens only after all parameters are bound.
            oConn.Open()

            Using oConn
                dataReader = Command.ExecuteReader
                ' An empty result returns an empty list.
                If dataReader.HasRows Then
                    While dataReader.Read
                        Dim res As New cls_ProjektAufmass
                        If Not dataReader.Item("ID") Is DBNull.Value Then
                            ' A non-integer ID throws. Rows already added are kept and the rest
                            ' are skipped.
                            res.ID = Integer.Parse(dataReader.Item("ID").ToString)
                        End If
                        If Not dataReader.Item("fk_MontAuftragID") Is DBNull.Value Then
                            res.fk_MontAuftragID = Integer.Parse(dataReader.Item("fk_MontAuftragID").ToString)
                        End If
                        If Not dataReader.Item("AufmassKey") Is DBNull.Value Then
                            res.AufmassKey = dataReader.Item("AufmassKey").ToString
                        End If
                        If Not dataReader.Item("ProjektNr") Is DBNull.Value Then
                            res.ProjektNr = dataReader.Item("ProjektNr").ToString
                        End If
                        If Not dataReader.Item("Nummer") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("Nummer").ToString, res.Nummer)
                        End If
                        If Not dataReader.Item("Blatt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("Blatt").ToString, res.Blatt)
                        End If
                        If Not dataReader.Item("ZwBlatt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("ZwBlatt").ToString, res.ZwBlatt)
                        End If
                        If Not dataReader.Item("Menge") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Menge").ToString, res.Menge)
                        End If
                        If Not dataReader.Item("Ergebnis") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Ergebnis").ToString, res.Ergebnis)
                        End If
                        If Not dataReader.Item("ErstDatum") Is DBNull.Value Then
                            DateTime.TryParse(dataReader.Item("ErstDatum").ToString, res.ErstDatum)
                        End If
                        If Not dataReader.Item("AendDatum") Is DBNull.Value Then
                            DateTime.TryParse(dataReader.Item("AendDatum").ToString, res.AendDatum)
                        End If
                        If Not dataReader.Item("Summe") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Summe").ToString, res.Summe)
                        End If
                        If Not dataReader.Item("PosKey") Is DBNull.Value Then
                            res.PosKey = dataReader.Item("PosKey").ToString
                        End If
                        If Not dataReader.Item("Zeile") Is DBNull.Value Then
                            res.Zeile = dataReader.Item("Zeile").ToString
                        End If
                        If Not dataReader.Item("HeaderMK") Is DBNull.Value Then
                            res.HeaderMK = dataReader.Item("HeaderMK").ToString
                        End If
                        If Not dataReader.Item("PosAnzeige") Is DBNull.Value Then
                            res.PosAnzeige = dataReader.Item("PosAnzeige").ToString
                        End If
                        If Not dataReader.Item("Titel") Is DBNull.Value Then
                            res.Titel = dataReader.Item("Titel").ToString
                        End If
                        If Not dataReader.Item("Pos") Is DBNull.Value Then
                            res.Position = dataReader.Item("Pos").ToString
                        End If
                        If Not dataReader.Item("UPosition") Is DBNull.Value Then
                            res.UPosition = dataReader.Item("UPosition").ToString
                        End If
                        If Not dataReader.Item("Erlaeuterung") Is DBNull.Value Then
                            res.Erlaeuterung = dataReader.Item("Erlaeuterung").ToString
                        End If
                        If Not dataReader.Item("RechenAnsatz") Is DBNull.Value Then
                            res.RechenAnsatz = dataReader.Item("RechenAnsatz").ToString
                        End If
                        If Not dataReader.Item("Formel") Is DBNull.Value Then
                            res.Formel = dataReader.Item("Formel").ToString
                        End If
                        If Not dataReader.Item("TextNrKey") Is DBNull.Value Then
                            res.TextNrKey = dataReader.Item("TextNrKey").ToString
                        End If
                        If Not dataReader.Item("TextNr") Is DBNull.Value Then
                            res.TextNr = dataReader.Item("TextNr").ToString
                        End If
                        If Not dataReader.Item("LText") Is DBNull.Value Then
                            res.Text = dataReader.Item("LText").ToString
                        End If
                        If Not dataReader.Item("Kennung") Is DBNull.Value Then
                            res.Kennung = dataReader.Item("Kennung").ToString
                        End If
                        If Not dataReader.Item("BearbeiterErst") Is DBNull.Value Then
                            res.BearbeiterErst = dataReader.Item("BearbeiterErst").ToString
                        End If
                        If Not dataReader.Item("BearbeiterAend") Is DBNull.Value Then
                            res.BearbeiterAend = dataReader.Item("BearbeiterAend").ToString
                        End If
                        If Not dataReader.Item("Grunddaten") Is DBNull.Value Then
                            res.Grunddaten = dataReader.Item("Grunddaten").ToString
                        End If
                        If Not dataReader.Item("ZeileInt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("ZeileInt").ToString, res.ZeileInt)
                        End If
                        ' Each row goes in only after all columns are copied.
                        result.Add(res)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The same message text is used as in getAuftragAufmassZeilen, so the message does not
            ' show which function failed.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


        ' The list may be partial after an error.
        Return result
    End Function

    ''' <summary>
    ''' Searches the lines of every order in the file, because there is no fk_MontAuftragID
    ''' condition. With an empty lPosNr the PosKey condition is dropped, and all 'A' lines that pass
    ''' the number filters are returned. Results are sorted by PosAnzeige ascending and then
    ''' AufmassKey descending.
    ''' </summary>
    Public Shared Function getAuftragAufmassZeilenByPosNrUebergreifend(ByVal iAufmassNr As Integer,
                                                    ByVal iBlattNr As Integer,
                                                    ByVal iZwBlattNr As Integer,
                                                    ByVal lPosNr As List(Of String),
                                                    ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer
                                                    ) As List(Of cls_ProjektAufmass)
        ' Collects rows from any number of orders. fk_MontAuftragID on each object tells which
        ' order a row came from.
        Dim result As New List(Of cls_ProjektAufmass)
        ' File choice is the same as in the other functions. It decides the only scope of this
        ' cross-order search.
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sFile = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Kinds 3 and 4 switch to their own file, history variant included.
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                sFile = FileNamebnMOBAufmasseHistory
            End If
        End If


        ' The connection string is built the same way as everywhere else in this class.
        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)
        Dim Command As OleDbCommand
        Dim dataReader As OleDbDataReader
        ' An empty list still produces the text "()". It is used only when the list has entries.
        Dim sPosNr As String = "("
        Dim i As Integer = 0
        For Each sPos As String In lPosNr
            If i > 0 Then sPosNr &= ","
            sPosNr &= "?"
            i += 1
        Next
        sPosNr &= ")"

        Dim sqlQuery As String = "SELECT MontAuftragAufmass.* FROM MontAuftragAufmass"
        ' The HeaderMK condition opens the WHERE clause here, so every later filter can start with
        ' AND whether or not the others are present.
        sqlQuery &= " WHERE MontAuftragAufmass.HeaderMK = '" & "A" & "'"
        ' A negative value turns the filter off. Example: all three at -1 with keys {"P1"} return
        ' every 'A' line with PosKey P1 in the whole file.
        If iAufmassNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.Nummer = " & iAufmassNr.ToString
        End If
        If iBlattNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.Blatt = " & iBlattNr.ToString
        End If
        If iZwBlattNr > -1 Then
            sqlQuery &= " AND MontAuftragAufmass.ZwBlatt = " & iZwBlattNr.ToString
        End If
        ' With no keys the IN clause is left out. The parameter loop below then adds nothing, so
        ' markers and parameters still match in number.
        If lPosNr.Count > 0 Then
            sqlQuery &= " AND MontAuftragAufmass.PosKey IN " & sPosNr
        End If

        ' AufmassKey is descending inside each position, the reverse of
        ' getAuftragAufmassZeilenByPosNr. The highest key of each position therefore comes first.
        sqlQuery &= " ORDER BY MontAuftragAufmass.PosAnzeige ASC, MontAuftragAufmass.AufmassKey DESC"

        Command = New OleDbCommand(sqlQuery, oConn)
        For Each sPos As String In lPosNr
            ' Values are bound by position in list order, matching the markers in the IN clause.
            Command.Parameters.AddWithValue("@PosKey", sPos)
        Next


        Try
            ' A failed Open goes to the MessageBox and returns an empty list.
            oConn.Open()

            Using oConn

                dataReader = Command.ExecuteReader
                ' Without matching rows the list stays empty.
                If dataReader.HasRows Then
                    While dataReader.Read
                        Dim res As New cls_ProjektAufmass
                        If Not dataReader.Item("ID") Is DBNull.Value Then
                            ' Integer.Parse throws on a non-integer ID. Rows read before that stay
                            ' in the list.
                            res.ID = Integer.Parse(dataReader.Item("ID").ToString)
                        End If
                        If Not dataReader.Item("fk_MontAuftragID") Is DBNull.Value Then
                            res.fk_MontAuftragID = Integer.Parse(dataReader.Item("fk_MontAuftragID").ToString)
                        End If
                        If Not dataReader.Item("AufmassKey") Is DBNull.Value Then
                            res.AufmassKey = dataReader.Item("AufmassKey").ToString
                        End If
                        If Not dataReader.Item("ProjektNr") Is DBNull.Value Then
                            res.ProjektNr = dataReader.Item("ProjektNr").ToString
                        End If
                        If Not dataReader.Item("Nummer") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("Nummer").ToString, res.Nummer)
                        End If
                        If Not dataReader.Item("Blatt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("Blatt").ToString, res.Blatt)
                        End If
                        If Not dataReader.Item("ZwBlatt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("ZwBlatt").ToString, res.ZwBlatt)
                        End If
                        If Not dataReader.Item("Menge") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Menge").ToString, res.Menge)
                        End If
                        If Not dataReader.Item("Ergebnis") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Ergebnis").ToString, res.Ergebnis)
                        End If
                        If Not dataReader.Item("ErstDatum") Is DBNull.Value Then
                            DateTime.TryParse(dataReader.Item("ErstDatum").ToString, res.ErstDatum)
                        End If
                        If Not dataReader.Item("AendDatum") Is DBNull.Value Then
                            DateTime.TryParse(dataReader.Item("AendDatum").ToString, res.AendDatum)
                        End If
                        If Not dataReader.Item("Summe") Is DBNull.Value Then
                            Double.TryParse(dataReader.Item("Summe").ToString, res.Summe)
                        End If
                        If Not dataReader.Item("PosKey") Is DBNull.Value Then
                            res.PosKey = dataReader.Item("PosKey").ToString
                        End If
                        If Not dataReader.Item("Zeile") Is DBNull.Value Then
                            res.Zeile = dataReader.Item("Zeile").ToString
                        End If
                        If Not dataReader.Item("HeaderMK") Is DBNull.Value Then
                            res.HeaderMK = dataReader.Item("HeaderMK").ToString
                        End If
                        If Not dataReader.Item("PosAnzeige") Is DBNull.Value Then
                            res.PosAnzeige = dataReader.Item("PosAnzeige").ToString
                        End If
                        If Not dataReader.Item("Titel") Is DBNull.Value Then
                            res.Titel = dataReader.Item("Titel").ToString
                        End If
                        If Not dataReader.Item("Pos") Is DBNull.Value Then
                            res.Position = dataReader.Item("Pos").ToString
                        End If
                        If Not dataReader.Item("UPosition") Is DBNull.Value Then
                            res.UPosition = dataReader.Item("UPosition").ToString
                        End If
                        If Not dataReader.Item("Erlaeuterung") Is DBNull.Value Then
                            res.Erlaeuterung = dataReader.Item("Erlaeuterung").ToString
                        End If
                        If Not dataReader.Item("RechenAnsatz") Is DBNull.Value Then
                            res.RechenAnsatz = dataReader.Item("RechenAnsatz").ToString
                        End If
                        If Not dataReader.Item("Formel") Is DBNull.Value Then
                            res.Formel = dataReader.Item("Formel").ToString
                        End If
                        If Not dataReader.Item("TextNrKey") Is DBNull.Value Then
                            res.TextNrKey = dataReader.Item("TextNrKey").ToString
                        End If
                        If Not dataReader.Item("TextNr") Is DBNull.Value Then
                            res.TextNr = dataReader.Item("TextNr").ToString
                        End If
                        If Not dataReader.Item("LText") Is DBNull.Value Then
                            res.Text = dataReader.Item("LText").ToString
                        End If
                        If Not dataReader.Item("Kennung") Is DBNull.Value Then
                            res.Kennung = dataReader.Item("Kennung").ToString
                        End If
                        If Not dataReader.Item("BearbeiterErst") Is DBNull.Value Then
                            res.BearbeiterErst = dataReader.Item("BearbeiterErst").ToString
                        End If
                        If Not dataReader.Item("BearbeiterAend") Is DBNull.Value Then
                            res.BearbeiterAend = dataReader.Item("BearbeiterAend").ToString
                        End If
                        If Not dataReader.Item("Grunddaten") Is DBNull.Value Then
                            res.Grunddaten = dataReader.Item("Grunddaten").ToString
                        End If
                        If Not dataReader.Item("ZeileInt") Is DBNull.Value Then
                            Int32.TryParse(dataReader.Item("ZeileInt").ToString, res.ZeileInt)
                        End If
                        ' Lines from different orders are mixed in the one list, in the order set
                        ' by the ORDER BY above.
                        result.Add(res)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is only shown, not passed on, so the caller continues with what was read.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


        ' The list may be partial after an error, and it is never Nothing.
        Return result
    End Function

#End Region

End Class
