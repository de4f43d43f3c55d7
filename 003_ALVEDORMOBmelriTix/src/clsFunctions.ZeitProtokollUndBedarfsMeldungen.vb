' Reads and writes time-protocol records and daily hour totals in one Jet database, and loads
' requirement reports from a second Jet database. Each call opens its own OleDb connection, built
' from Path2App_Data plus a file name. insertOrUpdateZeitProtokoll ties the time-protocol methods
' together: it looks for an existing record and then either inserts a new row through a command
' builder or rewrites the found row by its ID. The four getBedarfsMeldungen overloads differ only
' in the WHERE clause they assemble, and all of them hand the finished SQL to
' getBedarfsMeldungenByQuery, which maps rows by column name. Each method here that opens a
' connection catches its own errors and shows them in a message box, so callers get False, an
' empty or shortened result, or Nothing instead of an exception.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class clsFunctions

#Region "Db-Schnittstelle bnMOBZeiterfassung"

    ''' <summary>
    ''' Returns the time-protocol record of one process (VorgangsArt plus VorgangsNr) on the
    ''' calendar day of Datum, or Nothing if there is none. The time of day in Datum is ignored,
    ''' because the query spans the whole day.
    ''' </summary>
    Public Shared Function getZeitProtokoll(iVorgangsArt As Integer, sVorgangsNr As String, Datum As Date) As cls_ZeitProtokoll
        ' Builds Jet date literals in the #MM/dd/yyyy hh:mm:ss# form, with a two-digit month, a
        ' two-digit day and a four-digit year, so the day and month are not swapped. The two
        ' literals mark the first and the last second of the day, and BETWEEN includes both ends.
        Dim validArt As String = "#" & Format(Datum, "MM") & "/" & Format(Datum, "dd") & "/" & Format(Datum, "yyyy") & " 00:00:00#"
        Dim validEnd As String = "#" & Format(Datum, "MM") & "/" & Format(Datum, "dd") & "/" & Format(Datum, "yyyy") & " 23:59:59#"

        ' Quotes inside the process number are doubled so they stay inside the string literal, and
        ' a Nothing number is treated as an empty string. DESC applies only to ID, so rows are
        ' sorted by ascending Datum and, within the same Datum, by descending ID.
        Dim sSQL As String = "SELECT ZeitProtokoll.* " & _
                                "FROM ZeitProtokoll " & _
                                "WHERE ZeitProtokoll.VorgangsArt = " & iVorgangsArt.ToString & " " & _
                                "AND ZeitProtokoll.VorgangsNr = '" & If(sVorgangsNr, "").Replace("'", "''") & "' " & _
                                "AND ZeitProtokoll.Datum BETWEEN " & validArt & " AND " & validEnd & " " & _
                                "ORDER BY ZeitProtokoll.Datum, ZeitProtokoll.ID DESC"

        ' getZeitProtokolle runs the statement and returns the mapped rows.
        Dim arrFound As List(Of cls_ZeitProtokoll) = getZeitProtokolle(sSQL)

        ' With several records on the same day, the first row of the sort order wins. That is the
        ' earliest Datum and, on a tie, the highest ID.
        If arrFound.Count > 0 Then
            Return arrFound.Item(0)
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Appends one ZeitProtokoll row and returns True on success. On failure it shows the full
    ''' exception text and returns False. The ID of newProt is not written here, and no generated ID
    ''' is read back into newProt.
    ''' </summary>
    Public Shared Function insertZeitProtokoll(newProt As cls_ZeitProtokoll) As Boolean
        Dim bSuccess As Boolean = True

        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)
        Dim dset As New DataSet
        Dim adapt As OleDbDataAdapter
        ' TOP 1 only gives the DataSet the table's column layout and a SELECT statement for
        ' OleDbCommandBuilder. The row it loads is never changed, so Update sends nothing for it.
        Dim sSQL As String = "SELECT TOP 1 ZeitProtokoll.* " & _
                             "FROM ZeitProtokoll"

        Try
            oConn.Open()
            Using oConn

                adapt = New OleDbDataAdapter(sSQL, oConn)

                adapt.Fill(dset)

                ' The builder derives the INSERT statement from the adapter's SELECT. It has to
                ' exist before Update is called, otherwise the adapter has no insert command.
                Dim cb As New OleDbCommandBuilder(adapt)

                Dim dRow As DataRow

                ' NewRow takes the columns filled in above, so every column name assigned below
                ' must exist in ZeitProtokoll.
                dRow = dset.Tables(0).NewRow()

                dRow.Item("Datum") = newProt.Datum
                dRow.Item("ErfassungArt") = newProt.ErfassungArt
                dRow.Item("PersonalNr") = newProt.PersonalNr
                dRow.Item("VorgangsArt") = newProt.VorgangsArt
                dRow.Item("VorgangsNr") = newProt.VorgangsNr
                ' A check date or dispatch date equal to Nothing is stored as a database NULL
                ' instead of a date value. CObj is needed so that both branches of If share the
                ' Object type.
                dRow.Item("LetzterCheckAm") = If(newProt.LetzterCheckAm = Nothing, DBNull.Value, CObj(newProt.LetzterCheckAm))
                dRow.Item("LetzterCheckDurch") = newProt.LetzterCheckDurch
                dRow.Item("VersandAm") = If(newProt.VersandAm = Nothing, DBNull.Value, CObj(newProt.VersandAm))
                dRow.Item("VersandDurch") = newProt.VersandDurch

                ' The row has to be added to the table before Update runs, because only rows in
                ' the Added state become INSERTs.
                dset.Tables(0).Rows.Add(dRow)
                adapt.Update(dset)

            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen eines Zeit-Protokoll Datensatzes. Systemmeldung: " & ex.ToString, _
                            "Fehler beim Schreiben in DB", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
            bSuccess = False
        End Try

        Return bSuccess
    End Function

    ''' <summary>
    ''' Rewrites every field of the row whose ID equals updProt.ID. The result is True even when no
    ''' row has that ID, because the affected-row count is not checked.
    ''' </summary>
    Public Shared Function updateZeitProtokoll(updProt As cls_ZeitProtokoll) As Boolean
        Dim bSuccess As Boolean = True

        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)
        Dim oCMD As OleDbCommand

        ' Numbers and dates are placed directly into the SQL text, with dates written as their
        ' ToString output in single quotes in the current culture's format. Only the three text
        ' fields use ? placeholders.
        Dim SQL As String = "UPDATE ZeitProtokoll SET Datum = '" & updProt.Datum.ToString & "', ErfassungArt = " & updProt.ErfassungArt.ToString & ", PersonalNr = " & updProt.PersonalNr.ToString & ", VorgangsArt = " & updProt.VorgangsArt.ToString & ", VorgangsNr = ?, "
        ' An unset check or dispatch date becomes SQL NULL. Any other date is written as a quoted
        ' literal, and each branch keeps the trailing comma that the next assignment expects.
        If updProt.LetzterCheckAm = Nothing Then
            SQL &= "LetzterCheckAm = NULL, "
        Else
            SQL &= "LetzterCheckAm = '" & updProt.LetzterCheckAm.ToString & "', "
        End If
        If updProt.VersandAm = Nothing Then
            SQL &= "VersandAm = NULL, "
        Else
            SQL &= "VersandAm = '" & updProt.VersandAm.ToString & "', "
        End If
        SQL &= "LetzterCheckDurch = ?, "
        SQL &= "VersandDurch = ? "
        SQL &= "WHERE ID = " & updProt.ID.ToString

        ' OleDb binds parameters by position and ignores their names. The three AddWithValue calls
        ' must therefore follow the order of the ? marks in the text: VorgangsNr, then
        ' LetzterCheckDurch, then VersandDurch.
        oCMD = New OleDbCommand(SQL, oConn)
        ' Nothing is replaced by an empty string, so the field is written as empty text and not as
        ' NULL.
        oCMD.Parameters.AddWithValue("?", If(updProt.VorgangsNr, ""))
        oCMD.Parameters.AddWithValue("?", If(updProt.LetzterCheckDurch, ""))
        oCMD.Parameters.AddWithValue("?", If(updProt.VersandDurch, ""))

        Try

            oConn.Open()
            Using oConn

                oCMD.ExecuteNonQuery()

            End Using


        Catch ex As Exception

            ' The failure path shows the full exception text without a caption and reports False.
            MessageBox.Show(ex.ToString)

            bSuccess = False

        End Try


        Return bSuccess

    End Function

    ''' <summary>
    ''' Keeps one time-protocol record per lookup key. If a record already exists it is overwritten,
    ''' otherwise a new one is inserted. The returned flag comes from whichever of the two writes
    ''' ran.
    ''' </summary>
    Public Shared Function insertOrUpdateZeitProtokoll(updProt As cls_ZeitProtokoll, iErfassungArt As Integer) As Boolean
        Dim bSuccess As Boolean = True

        Dim updProtDB As cls_ZeitProtokoll = Nothing

        ' For header data the lookup uses PersonalNr and Datum through the two-argument overload.
        ' For position data it uses the process and the day, as in the three-argument
        ' getZeitProtokoll. Any other iErfassungArt leaves updProtDB as Nothing, so the record is
        ' always inserted.
        If iErfassungArt = gEnErfassungsArt.Kopfdaten Then
            updProtDB = getZeitProtokoll(updProt.PersonalNr, updProt.Datum)
        ElseIf iErfassungArt = gEnErfassungsArt.Positionsdaten Then
            updProtDB = getZeitProtokoll(updProt.VorgangsArt, updProt.VorgangsNr, updProt.Datum)
        End If

        If updProtDB Is Nothing Then
            bSuccess = insertZeitProtokoll(updProt)
        Else
            ' The found ID is copied onto the caller's own object, so after this call updProt
            ' points at the stored row. updateZeitProtokoll needs that ID for its WHERE clause.
            updProt.ID = updProtDB.ID
            bSuccess = updateZeitProtokoll(updProt)
        End If

        Return bSuccess
    End Function

    ''' <summary>
    ''' Returns the hours of one process summed per calendar day, as a dictionary with days
    ''' ascending. An optional list restricts the sum to certain Lohnart numbers. On an error the
    ''' dictionary holds only the days read before the failure, which may be none.
    ''' </summary>
    Public Shared Function getZeitCacheZuProjektTagesaufloesungSummeInStunden(iVorgangsArt As Integer, sVorgangsNr As String, iLohnartenFilter As List(Of Integer)) As Dictionary(Of Date, Double)
        Dim dictRueckgabe As New Dictionary(Of Date, Double)

        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)
        Dim oCMD As OleDbCommand
        Dim oRead As OleDbDataReader

        ' DateValue drops the time part, so all bookings of one day fall into the same group. For
        ' example, entries of 2.5 and 1.5 at different hours of one day give a single row with
        ' Stunden 4.
        Dim SQL As String = "SELECT DISTINCT DateValue(ZeitCache.Datum) As Datum, Sum(StdBzwAnzahl) AS Stunden " & _
                            "FROM(ZeitCache) " & _
                            "WHERE (((ZeitCache.[VorgangsArt])=" & iVorgangsArt.ToString & ") " & _
                            "AND ((ZeitCache.[VorgangsNr])=?))"

        ' A Nothing list and an empty list both skip the filter, so every Lohnart is counted.
        If Not iLohnartenFilter Is Nothing Then
            If iLohnartenFilter.Count > 0 Then
                Dim sFilter As String = " AND ZeitCache.[Lohnart] IN ("
                Dim zähler As Integer = 0
                ' A separator follows every number except the last one. The list 10, 20, 30
                ' becomes " AND ZeitCache.[Lohnart] IN (10, 20, 30)".
                For Each i As Integer In iLohnartenFilter
                    sFilter &= i.ToString
                    If zähler < iLohnartenFilter.Count - 1 Then
                        sFilter &= ", "
                    End If
                    zähler += 1
                Next
                sFilter &= ")"
                SQL &= sFilter
            End If
        End If

        ' The optional Lohnart filter must be appended before this point, because the WHERE
        ' conditions have to come ahead of GROUP BY.
        SQL &= " GROUP BY DateValue(Datum) ORDER BY DateValue(Datum) ASC"

        ' Only the process number is bound as a parameter; VorgangsArt and the Lohnart numbers are
        ' already in the text as digits.
        oCMD = New OleDbCommand(SQL, oConn)
        oCMD.Parameters.AddWithValue("?", If(sVorgangsNr, ""))

        Try
            oConn.Open()

            Using oConn
                oRead = oCMD.ExecuteReader

                If oRead.HasRows Then

                    While oRead.Read
                        Dim tmpDatum As Date
                        Dim tmpStunden As Double = 0

                        If oRead.Item("Datum") IsNot DBNull.Value Then
                            ' If the text cannot be parsed, tmpDatum keeps its default value,
                            ' Date.MinValue, and the hours are still stored under that key.
                            Date.TryParse(oRead.Item("Datum").ToString, tmpDatum)
                            ' A NULL sum is stored as 0 hours. Double.Parse reads the value's
                            ' ToString text in the current culture, which matches the culture used
                            ' to produce that text.
                            If oRead.Item("Stunden") IsNot DBNull.Value Then
                                tmpStunden = Double.Parse(oRead.Item("Stunden").ToString)
                            End If
                            ' Dictionary.Add throws on a duplicate key. The Catch below would then
                            ' end reading and keep only the days read so far.
                            dictRueckgabe.Add(tmpDatum, tmpStunden)
                        End If
                    End While

                End If
            End Using

        Catch ex As Exception
            ' Only ex.Message is shown here, not the full exception text.
            MessageBox.Show("Fehler beim Zugriff auf die kumulierten Zeiterfassungen. Systemmeldung: " & ex.Message, _
                            "Fehler beim Datenzugriff", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
        End Try

        Return dictRueckgabe
    End Function

    ''' <summary>
    ''' Loads the stored regular working time from the GrdFeld entry "RAZEigene", whose GrdInhalt
    ''' holds it as XML. An empty entry returns Nothing.
    ''' </summary>
    Public Shared Function getRAZEigene() As cls_RegelArbeitszeit
        Dim gefundeneRazData As String = getGrdFeld("RAZEigene").GrdInhalt

        ' VB string comparison treats Nothing as equal to "", so a missing text also leads to the
        ' Nothing result.
        If gefundeneRazData <> "" Then
            'XML-Deserialize vornehmen
            Dim ser As New XmlSerializer(GetType(cls_RegelArbeitszeit))
            Dim sr As New StringReader(gefundeneRazData)
            Dim razEigene As cls_RegelArbeitszeit = CType(ser.Deserialize(sr), cls_RegelArbeitszeit)
            Return razEigene
        End If

        Return Nothing
    End Function

#End Region

#Region "Db-Schnittstelle bnMOMBedarfsmeldungen"

    ''' <summary>
    ''' Runs a finished SELECT against the requirement-report database and turns each row into a
    ''' cls_BedarfsMeldung. The query must return every column named below, including the alias
    ''' MaxStatus; a missing column throws, and after the message the rows read so far are returned.
    ''' </summary>
    Private Shared Function getBedarfsMeldungenByQuery(sQuery As String, ByRef sMessage As String) As List(Of cls_BedarfsMeldung)
        Dim newList As List(Of cls_BedarfsMeldung) = New List(Of cls_BedarfsMeldung)

        Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim oCMD As OleDbCommand = New OleDbCommand(sQuery, oConn)
        Dim oRead As OleDbDataReader

        Try

            oConn.Open()

            Using oConn

                ' The reader is not closed explicitly. It becomes unusable when the Using block
                ' disposes the connection.
                oRead = oCMD.ExecuteReader

                If oRead.HasRows Then

                    While oRead.Read

                        Dim currentBedarfsMeldung As New cls_BedarfsMeldung

                        ' Each column is copied only if it is not NULL, so NULL leaves the
                        ' object's initial value in place. Integer.Parse throws on text that is
                        ' not a number, and that ends the whole list read. The TryParse calls
                        ' further down do not throw.
                        If Not oRead.Item("ID") Is DBNull.Value Then
                            currentBedarfsMeldung.ID = Integer.Parse(oRead.Item("ID").ToString)
                        End If
                        If Not oRead.Item("ID_Hauptsystem") Is DBNull.Value Then
                            currentBedarfsMeldung.ID_Hauptsystem = Integer.Parse(oRead.Item("ID_Hauptsystem").ToString)
                        End If
                        If Not oRead.Item("Nummer") Is DBNull.Value Then currentBedarfsMeldung.Nummer = oRead.Item("Nummer").ToString
                        ' Several columns go to properties with different names: Text2 to Text,
                        ' WartAuftragsNr to WAnlagenNr and MaxStatus to MaxPosBestellStatus.
                        If Not oRead.Item("Text2") Is DBNull.Value Then currentBedarfsMeldung.Text = oRead.Item("Text2").ToString
                        If Not oRead.Item("Hinweis") Is DBNull.Value Then currentBedarfsMeldung.Hinweis = oRead.Item("Hinweis").ToString
                        If Not oRead.Item("ErstelltVon") Is DBNull.Value Then currentBedarfsMeldung.ErstelltVon = oRead.Item("ErstelltVon").ToString
                        ' A property passed ByRef to TryParse gets the parsed value copied back
                        ' even when parsing fails. A date that cannot be read therefore becomes
                        ' Date.MinValue, and a failed number becomes 0.
                        If Not oRead.Item("ErstelltAm") Is DBNull.Value Then Date.TryParse(oRead.Item("ErstelltAm").ToString, currentBedarfsMeldung.ErstelltAm)
                        If Not oRead.Item("GeändertVon") Is DBNull.Value Then currentBedarfsMeldung.GeändertVon = oRead.Item("GeändertVon").ToString
                        If Not oRead.Item("GeändertAm") Is DBNull.Value Then Date.TryParse(oRead.Item("GeändertAm").ToString, currentBedarfsMeldung.GeändertAm)
                        If Not oRead.Item("Status") Is DBNull.Value Then currentBedarfsMeldung.Status = Integer.Parse(oRead.Item("Status").ToString)
                        If Not oRead.Item("MOBStatus") Is DBNull.Value Then currentBedarfsMeldung.MOBStatus = Integer.Parse(oRead.Item("MOBStatus").ToString)
                        If Not oRead.Item("Sachbearbeiter") Is DBNull.Value Then currentBedarfsMeldung.Sachbearbeiter = oRead.Item("Sachbearbeiter").ToString
                        If Not oRead.Item("VorgangsArt") Is DBNull.Value Then currentBedarfsMeldung.VorgangsArt = Integer.Parse(oRead.Item("VorgangsArt").ToString)
                        If Not oRead.Item("VorgangsNr") Is DBNull.Value Then currentBedarfsMeldung.VorgangsNr = oRead.Item("VorgangsNr").ToString
                        If Not oRead.Item("WartAuftragsNr") Is DBNull.Value Then currentBedarfsMeldung.WAnlagenNr = oRead.Item("WartAuftragsNr").ToString
                        If Not oRead.Item("Bedarfszeitpunkt") Is DBNull.Value Then Date.TryParse(oRead.Item("Bedarfszeitpunkt").ToString, currentBedarfsMeldung.Bedarfszeitpunkt)
                        If Not oRead.Item("BedarfszeitpunktText") Is DBNull.Value Then currentBedarfsMeldung.BedarfszeitpunktText = oRead.Item("BedarfszeitpunktText").ToString
                        ' A Jet Yes/No value converts to the text "True" or "False". Any other
                        ' text makes Boolean.TryParse set Direktlieferung to False.
                        If Not oRead.Item("Direktlieferung") Is DBNull.Value Then Boolean.TryParse(oRead.Item("Direktlieferung").ToString, currentBedarfsMeldung.Direktlieferung)
                        If Not oRead.Item("AbtNr") Is DBNull.Value Then Integer.TryParse(oRead.Item("AbtNr").ToString, currentBedarfsMeldung.AbtNr)
                        If Not oRead.Item("Bemerkung") Is DBNull.Value Then currentBedarfsMeldung.Bemerkung = oRead.Item("Bemerkung").ToString
                        If Not oRead.Item("LieferTerminInfo") Is DBNull.Value Then currentBedarfsMeldung.LieferTerminInfo = oRead.Item("LieferTerminInfo").ToString
                        If Not oRead.Item("LieferAdresse") Is DBNull.Value Then currentBedarfsMeldung.LieferAdresse = oRead.Item("LieferAdresse").ToString
                        If Not oRead.Item("KommissionsAdresse") Is DBNull.Value Then currentBedarfsMeldung.KommissionsAdresse = oRead.Item("KommissionsAdresse").ToString
                        If Not oRead.Item("Liefertermin") Is DBNull.Value Then currentBedarfsMeldung.Liefertermin = oRead.Item("Liefertermin").ToString
                        If Not oRead.Item("Ansprechpartner") Is DBNull.Value Then currentBedarfsMeldung.Ansprechpartner = oRead.Item("Ansprechpartner").ToString
                        If Not oRead.Item("Herkunft") Is DBNull.Value Then Integer.TryParse(oRead.Item("Herkunft").ToString, currentBedarfsMeldung.Herkunft)
                        If Not oRead.Item("GemeldetAm") Is DBNull.Value Then Date.TryParse(oRead.Item("GemeldetAm").ToString, currentBedarfsMeldung.GemeldetAm)
                        If Not oRead.Item("GemeldetVon") Is DBNull.Value Then currentBedarfsMeldung.GemeldetVon = oRead.Item("GemeldetVon").ToString
                        If Not oRead.Item("GeprueftAm") Is DBNull.Value Then Date.TryParse(oRead.Item("GeprueftAm").ToString, currentBedarfsMeldung.GeprueftAm)
                        If Not oRead.Item("GeprueftVon") Is DBNull.Value Then currentBedarfsMeldung.GeprueftVon = oRead.Item("GeprueftVon").ToString
                        If Not oRead.Item("AbschlussArt") Is DBNull.Value Then Integer.TryParse(oRead.Item("AbschlussArt").ToString, currentBedarfsMeldung.AbschlussArt)
                        If Not oRead.Item("Kategorie") Is DBNull.Value Then currentBedarfsMeldung.Kategorie = oRead.Item("Kategorie").ToString
                        ' MaxStatus is NULL for a report that has no position rows, so
                        ' MaxPosBestellStatus then keeps its initial value.
                        If Not oRead.Item("MaxStatus") Is DBNull.Value Then Integer.TryParse(oRead.Item("MaxStatus").ToString, currentBedarfsMeldung.MaxPosBestellStatus)

                        newList.Add(currentBedarfsMeldung)

                    End While

                End If

            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Bedarfsmeldungen. Systemmeldung: " & ex.Message, _
                            "Fehler beim Datenzugriff", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
        End Try

        Return newList
    End Function

    ''' <summary>
    ''' Returns the reports with exactly the given Status, optionally also with exactly the given
    ''' MOBStatus, sorted by creation time.
    ''' </summary>
    Public Shared Function getBedarfsMeldungen(iStatus As Integer, iMOBStatus As Integer) As List(Of cls_BedarfsMeldung)
        Dim Message As String = ""
        ' The RIGHT JOIN keeps reports that have no positions. MAX over the position order
        ' statuses gives one value per report, and it is NULL when there are no positions.
        Dim sQuery As String = "SELECT Bedarfsmeldung.ID, " & _
                               "Bedarfsmeldung.ID_Hauptsystem, " & _
                               "Bedarfsmeldung.Nummer, " & _
                               "Bedarfsmeldung.Text2, " & _
                               "Bedarfsmeldung.Hinweis, " & _
                               "Bedarfsmeldung.ErstelltVon, " & _
                               "Bedarfsmeldung.ErstelltAm, " & _
                               "Bedarfsmeldung.GeändertVon, " & _
                               "Bedarfsmeldung.GeändertAm, " & _
                               "Bedarfsmeldung.Status, " & _
                               "Bedarfsmeldung.MOBStatus, " & _
                               "Bedarfsmeldung.Sachbearbeiter, " & _
                               "Bedarfsmeldung.VorgangsArt, " & _
                               "Bedarfsmeldung.VorgangsNr, " & _
                               "Bedarfsmeldung.WartAuftragsNr, " & _
                               "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                               "Bedarfsmeldung.BedarfszeitpunktText, " & _
                               "Bedarfsmeldung.Direktlieferung, " & _
                               "Bedarfsmeldung.AbtNr, " & _
                               "Bedarfsmeldung.Bemerkung, " & _
                               "Bedarfsmeldung.LieferTerminInfo, " & _
                               "Bedarfsmeldung.LieferAdresse, " & _
                               "Bedarfsmeldung.KommissionsAdresse, " & _
                               "Bedarfsmeldung.Liefertermin, " & _
                               "Bedarfsmeldung.Ansprechpartner, " & _
                               "Bedarfsmeldung.Herkunft, " & _
                               "Bedarfsmeldung.GemeldetAm, " & _
                               "Bedarfsmeldung.GemeldetVon, " & _
                               "Bedarfsmeldung.GeprueftAm, " & _
                               "Bedarfsmeldung.GeprueftVon, " & _
                               "Bedarfsmeldung.AbschlussArt, " & _
                               "Bedarfsmeldung.Kategorie, " & _
                               "MAX(BedarfsmeldungPositionen.fi_BestellStatus) As MaxStatus " & _
                               "FROM BedarfsmeldungPositionen RIGHT JOIN Bedarfsmeldung ON BedarfsmeldungPositionen.fk_IDBedarfsmeldung = Bedarfsmeldung.ID "
        sQuery &= "WHERE Bedarfsmeldung.Status = " & iStatus.ToString & " "
        ' Any MOBStatus below 0, for example -1, drops the MOBStatus condition. Status 2 with
        ' MOBStatus -1 gives "WHERE Bedarfsmeldung.Status = 2 ".
        If iMOBStatus > -1 Then
            sQuery &= " AND Bedarfsmeldung.MOBStatus = " & iMOBStatus.ToString & " "
        End If
        ' Because of the MAX aggregate, every plain column in the SELECT list has to appear in
        ' GROUP BY as well. The two lists must be changed together.
        sQuery &= "GROUP BY Bedarfsmeldung.ID, " & _
                  "Bedarfsmeldung.ID_Hauptsystem, " & _
                  "Bedarfsmeldung.Nummer, " & _
                  "Bedarfsmeldung.Text2, " & _
                  "Bedarfsmeldung.Hinweis, " & _
                  "Bedarfsmeldung.ErstelltVon, " & _
                  "Bedarfsmeldung.ErstelltAm, " & _
                  "Bedarfsmeldung.GeändertVon, " & _
                  "Bedarfsmeldung.GeändertAm, " & _
                  "Bedarfsmeldung.Status, " & _
                  "Bedarfsmeldung.MOBStatus, " & _
                  "Bedarfsmeldung.Sachbearbeiter, " & _
                  "Bedarfsmeldung.VorgangsArt, " & _
                  "Bedarfsmeldung.VorgangsNr, " & _
                  "Bedarfsmeldung.WartAuftragsNr, " & _
                  "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                  "Bedarfsmeldung.BedarfszeitpunktText, " & _
                  "Bedarfsmeldung.Direktlieferung, " & _
                  "Bedarfsmeldung.AbtNr, " & _
                  "Bedarfsmeldung.Bemerkung, " & _
                  "Bedarfsmeldung.LieferTerminInfo, " & _
                  "Bedarfsmeldung.LieferAdresse, " & _
                  "Bedarfsmeldung.KommissionsAdresse, " & _
                  "Bedarfsmeldung.Liefertermin, " & _
                  "Bedarfsmeldung.Ansprechpartner, " & _
                  "Bedarfsmeldung.Herkunft, " & _
                  "Bedarfsmeldung.GemeldetAm, " & _
                  "Bedarfsmeldung.GemeldetVon, " & _
                  "Bedarfsmeldung.GeprueftAm, " & _
                  "Bedarfsmeldung.GeprueftVon, " & _
                  "Bedarfsmeldung.AbschlussArt, " & _
                  "Bedarfsmeldung.Kategorie "
        ' The leading space keeps ORDER BY apart from the last GROUP BY column. The message string
        ' is passed along, but nothing here reads it afterwards.
        sQuery &= " ORDER BY Bedarfsmeldung.ErstelltAm ASC"
        Return getBedarfsMeldungenByQuery(sQuery, Message)
    End Function

    ''' <summary>
    ''' Same as the integer overload, except that sMOBStatusQuery is a comparison fragment placed
    ''' right after the column name, such as "= 0" or "IN (1, 3)". This MOBStatus condition is
    ''' always applied.
    ''' </summary>
    Public Shared Function getBedarfsMeldungen(iStatus As Integer, sMOBStatusQuery As String) As List(Of cls_BedarfsMeldung)
        Dim Message As String = ""
        Dim sQuery As String = "SELECT Bedarfsmeldung.ID, " & _
                               "Bedarfsmeldung.ID_Hauptsystem, " & _
                               "Bedarfsmeldung.Nummer, " & _
                               "Bedarfsmeldung.Text2, " & _
                               "Bedarfsmeldung.Hinweis, " & _
                               "Bedarfsmeldung.ErstelltVon, " & _
                               "Bedarfsmeldung.ErstelltAm, " & _
                               "Bedarfsmeldung.GeändertVon, " & _
                               "Bedarfsmeldung.GeändertAm, " & _
                               "Bedarfsmeldung.Status, " & _
                               "Bedarfsmeldung.MOBStatus, " & _
                               "Bedarfsmeldung.Sachbearbeiter, " & _
                               "Bedarfsmeldung.VorgangsArt, " & _
                               "Bedarfsmeldung.VorgangsNr, " & _
                               "Bedarfsmeldung.WartAuftragsNr, " & _
                               "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                               "Bedarfsmeldung.BedarfszeitpunktText, " & _
                               "Bedarfsmeldung.Direktlieferung, " & _
                               "Bedarfsmeldung.AbtNr, " & _
                               "Bedarfsmeldung.Bemerkung, " & _
                               "Bedarfsmeldung.LieferTerminInfo, " & _
                               "Bedarfsmeldung.LieferAdresse, " & _
                               "Bedarfsmeldung.KommissionsAdresse, " & _
                               "Bedarfsmeldung.Liefertermin, " & _
                               "Bedarfsmeldung.Ansprechpartner, " & _
                               "Bedarfsmeldung.Herkunft, " & _
                               "Bedarfsmeldung.GemeldetAm, " & _
                               "Bedarfsmeldung.GemeldetVon, " & _
                               "Bedarfsmeldung.GeprueftAm, " & _
                               "Bedarfsmeldung.GeprueftVon, " & _
                               "Bedarfsmeldung.AbschlussArt, " & _
                               "Bedarfsmeldung.Kategorie, " & _
                               "MAX(BedarfsmeldungPositionen.fi_BestellStatus) As MaxStatus " & _
                               "FROM BedarfsmeldungPositionen RIGHT JOIN Bedarfsmeldung ON BedarfsmeldungPositionen.fk_IDBedarfsmeldung = Bedarfsmeldung.ID "
        sQuery &= "WHERE Bedarfsmeldung.Status = " & iStatus.ToString & " "
        ' The fragment is inserted as raw SQL, so it must form a complete comparison on its own.
        ' With "IN (1, 3)" the condition reads "AND Bedarfsmeldung.MOBStatus IN (1, 3) ".
        sQuery &= "AND Bedarfsmeldung.MOBStatus " & sMOBStatusQuery & " "
        sQuery &= "GROUP BY Bedarfsmeldung.ID, " & _
                  "Bedarfsmeldung.ID_Hauptsystem, " & _
                  "Bedarfsmeldung.Nummer, " & _
                  "Bedarfsmeldung.Text2, " & _
                  "Bedarfsmeldung.Hinweis, " & _
                  "Bedarfsmeldung.ErstelltVon, " & _
                  "Bedarfsmeldung.ErstelltAm, " & _
                  "Bedarfsmeldung.GeändertVon, " & _
                  "Bedarfsmeldung.GeändertAm, " & _
                  "Bedarfsmeldung.Status, " & _
                  "Bedarfsmeldung.MOBStatus, " & _
                  "Bedarfsmeldung.Sachbearbeiter, " & _
                  "Bedarfsmeldung.VorgangsArt, " & _
                  "Bedarfsmeldung.VorgangsNr, " & _
                  "Bedarfsmeldung.WartAuftragsNr, " & _
                  "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                  "Bedarfsmeldung.BedarfszeitpunktText, " & _
                  "Bedarfsmeldung.Direktlieferung, " & _
                  "Bedarfsmeldung.AbtNr, " & _
                  "Bedarfsmeldung.Bemerkung, " & _
                  "Bedarfsmeldung.LieferTerminInfo, " & _
                  "Bedarfsmeldung.LieferAdresse, " & _
                  "Bedarfsmeldung.KommissionsAdresse, " & _
                  "Bedarfsmeldung.Liefertermin, " & _
                  "Bedarfsmeldung.Ansprechpartner, " & _
                  "Bedarfsmeldung.Herkunft, " & _
                  "Bedarfsmeldung.GemeldetAm, " & _
                  "Bedarfsmeldung.GemeldetVon, " & _
                  "Bedarfsmeldung.GeprueftAm, " & _
                  "Bedarfsmeldung.GeprueftVon, " & _
                  "Bedarfsmeldung.AbschlussArt, " & _
                  "Bedarfsmeldung.Kategorie "
        sQuery &= " ORDER BY Bedarfsmeldung.ErstelltAm ASC"
        Return getBedarfsMeldungenByQuery(sQuery, Message)
    End Function

    ''' <summary>
    ''' Both Status and MOBStatus are given as comparison fragments that follow their column names.
    ''' For example, "&lt;&gt; 9" and "= 0" give "WHERE Bedarfsmeldung.Status &lt;&gt; 9 AND
    ''' Bedarfsmeldung.MOBStatus = 0 ".
    ''' </summary>
    Public Shared Function getBedarfsMeldungen(sStatusQuery As String, sMOBStatusQuery As String) As List(Of cls_BedarfsMeldung)
        Dim Message As String = ""
        Dim sQuery As String = "SELECT Bedarfsmeldung.ID, " & _
                               "Bedarfsmeldung.ID_Hauptsystem, " & _
                               "Bedarfsmeldung.Nummer, " & _
                               "Bedarfsmeldung.Text2, " & _
                               "Bedarfsmeldung.Hinweis, " & _
                               "Bedarfsmeldung.ErstelltVon, " & _
                               "Bedarfsmeldung.ErstelltAm, " & _
                               "Bedarfsmeldung.GeändertVon, " & _
                               "Bedarfsmeldung.GeändertAm, " & _
                               "Bedarfsmeldung.Status, " & _
                               "Bedarfsmeldung.MOBStatus, " & _
                               "Bedarfsmeldung.Sachbearbeiter, " & _
                               "Bedarfsmeldung.VorgangsArt, " & _
                               "Bedarfsmeldung.VorgangsNr, " & _
                               "Bedarfsmeldung.WartAuftragsNr, " & _
                               "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                               "Bedarfsmeldung.BedarfszeitpunktText, " & _
                               "Bedarfsmeldung.Direktlieferung, " & _
                               "Bedarfsmeldung.AbtNr, " & _
                               "Bedarfsmeldung.Bemerkung, " & _
                               "Bedarfsmeldung.LieferTerminInfo, " & _
                               "Bedarfsmeldung.LieferAdresse, " & _
                               "Bedarfsmeldung.KommissionsAdresse, " & _
                               "Bedarfsmeldung.Liefertermin, " & _
                               "Bedarfsmeldung.Ansprechpartner, " & _
                               "Bedarfsmeldung.Herkunft, " & _
                               "Bedarfsmeldung.GemeldetAm, " & _
                               "Bedarfsmeldung.GemeldetVon, " & _
                               "Bedarfsmeldung.GeprueftAm, " & _
                               "Bedarfsmeldung.GeprueftVon, " & _
                               "Bedarfsmeldung.AbschlussArt, " & _
                               "Bedarfsmeldung.Kategorie, " & _
                               "MAX(BedarfsmeldungPositionen.fi_BestellStatus) As MaxStatus " & _
                               "FROM BedarfsmeldungPositionen RIGHT JOIN Bedarfsmeldung ON BedarfsmeldungPositionen.fk_IDBedarfsmeldung = Bedarfsmeldung.ID "
        ' An empty fragment would leave a bare column name in the condition, so both fragments
        ' must hold an operator and an operand.
        sQuery &= "WHERE Bedarfsmeldung.Status " & sStatusQuery & " "
        sQuery &= "AND Bedarfsmeldung.MOBStatus " & sMOBStatusQuery & " "
        sQuery &= "GROUP BY Bedarfsmeldung.ID, " & _
                  "Bedarfsmeldung.ID_Hauptsystem, " & _
                  "Bedarfsmeldung.Nummer, " & _
                  "Bedarfsmeldung.Text2, " & _
                  "Bedarfsmeldung.Hinweis, " & _
                  "Bedarfsmeldung.ErstelltVon, " & _
                  "Bedarfsmeldung.ErstelltAm, " & _
                  "Bedarfsmeldung.GeändertVon, " & _
                  "Bedarfsmeldung.GeändertAm, " & _
                  "Bedarfsmeldung.Status, " & _
                  "Bedarfsmeldung.MOBStatus, " & _
                  "Bedarfsmeldung.Sachbearbeiter, " & _
                  "Bedarfsmeldung.VorgangsArt, " & _
                  "Bedarfsmeldung.VorgangsNr, " & _
                  "Bedarfsmeldung.WartAuftragsNr, " & _
                  "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                  "Bedarfsmeldung.BedarfszeitpunktText, " & _
                  "Bedarfsmeldung.Direktlieferung, " & _
                  "Bedarfsmeldung.AbtNr, " & _
                  "Bedarfsmeldung.Bemerkung, " & _
                  "Bedarfsmeldung.LieferTerminInfo, " & _
                  "Bedarfsmeldung.LieferAdresse, " & _
                  "Bedarfsmeldung.KommissionsAdresse, " & _
                  "Bedarfsmeldung.Liefertermin, " & _
                  "Bedarfsmeldung.Ansprechpartner, " & _
                  "Bedarfsmeldung.Herkunft, " & _
                  "Bedarfsmeldung.GemeldetAm, " & _
                  "Bedarfsmeldung.GemeldetVon, " & _
                  "Bedarfsmeldung.GeprueftAm, " & _
                  "Bedarfsmeldung.GeprueftVon, " & _
                  "Bedarfsmeldung.AbschlussArt, " & _
                  "Bedarfsmeldung.Kategorie "
        sQuery &= " ORDER BY Bedarfsmeldung.ErstelltAm ASC"
        Return getBedarfsMeldungenByQuery(sQuery, Message)
    End Function

    ''' <summary>
    ''' The caller supplies the whole filter, including the WHERE keyword itself, for example "WHERE
    ''' Bedarfsmeldung.ID = 5 ". An empty string returns every report.
    ''' </summary>
    Public Shared Function getBedarfsMeldungen(sWHEREQuery As String) As List(Of cls_BedarfsMeldung)
        Dim Message As String = ""
        Dim sQuery As String = "SELECT Bedarfsmeldung.ID, " & _
                               "Bedarfsmeldung.ID_Hauptsystem, " & _
                               "Bedarfsmeldung.Nummer, " & _
                               "Bedarfsmeldung.Text2, " & _
                               "Bedarfsmeldung.Hinweis, " & _
                               "Bedarfsmeldung.ErstelltVon, " & _
                               "Bedarfsmeldung.ErstelltAm, " & _
                               "Bedarfsmeldung.GeändertVon, " & _
                               "Bedarfsmeldung.GeändertAm, " & _
                               "Bedarfsmeldung.Status, " & _
                               "Bedarfsmeldung.MOBStatus, " & _
                               "Bedarfsmeldung.Sachbearbeiter, " & _
                               "Bedarfsmeldung.VorgangsArt, " & _
                               "Bedarfsmeldung.VorgangsNr, " & _
                               "Bedarfsmeldung.WartAuftragsNr, " & _
                               "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                               "Bedarfsmeldung.BedarfszeitpunktText, " & _
                               "Bedarfsmeldung.Direktlieferung, " & _
                               "Bedarfsmeldung.AbtNr, " & _
                               "Bedarfsmeldung.Bemerkung, " & _
                               "Bedarfsmeldung.LieferTerminInfo, " & _
                               "Bedarfsmeldung.LieferAdresse, " & _
                               "Bedarfsmeldung.KommissionsAdresse, " & _
                               "Bedarfsmeldung.Liefertermin, " & _
                               "Bedarfsmeldung.Ansprechpartner, " & _
                               "Bedarfsmeldung.Herkunft, " & _
                               "Bedarfsmeldung.GemeldetAm, " & _
                               "Bedarfsmeldung.GemeldetVon, " & _
                               "Bedarfsmeldung.GeprueftAm, " & _
                               "Bedarfsmeldung.GeprueftVon, " & _
                               "Bedarfsmeldung.AbschlussArt, " & _
                               "Bedarfsmeldung.Kategorie, " & _
                               "MAX(BedarfsmeldungPositionen.fi_BestellStatus) As MaxStatus " & _
                               "FROM BedarfsmeldungPositionen RIGHT JOIN Bedarfsmeldung ON BedarfsmeldungPositionen.fk_IDBedarfsmeldung = Bedarfsmeldung.ID "
        ' GROUP BY is appended directly after the caller's text, so that text must end with a
        ' space. It must also not contain GROUP BY or ORDER BY, because both are added here.
        sQuery &= sWHEREQuery
        sQuery &= "GROUP BY Bedarfsmeldung.ID, " & _
                  "Bedarfsmeldung.ID_Hauptsystem, " & _
                  "Bedarfsmeldung.Nummer, " & _
                  "Bedarfsmeldung.Text2, " & _
                  "Bedarfsmeldung.Hinweis, " & _
                  "Bedarfsmeldung.ErstelltVon, " & _
                  "Bedarfsmeldung.ErstelltAm, " & _
                  "Bedarfsmeldung.GeändertVon, " & _
                  "Bedarfsmeldung.GeändertAm, " & _
                  "Bedarfsmeldung.Status, " & _
                  "Bedarfsmeldung.MOBStatus, " & _
                  "Bedarfsmeldung.Sachbearbeiter, " & _
                  "Bedarfsmeldung.VorgangsArt, " & _
                  "Bedarfsmeldung.VorgangsNr, " & _
                  "Bedarfsmeldung.WartAuftragsNr, " & _
                  "Bedarfsmeldung.Bedarfszeitpunkt, " & _
                  "Bedarfsmeldung.BedarfszeitpunktText, " & _
                  "Bedarfsmeldung.Direktlieferung, " & _
                  "Bedarfsmeldung.AbtNr, " & _
                  "Bedarfsmeldung.Bemerkung, " & _
                  "Bedarfsmeldung.LieferTerminInfo, " & _
                  "Bedarfsmeldung.LieferAdresse, " & _
                  "Bedarfsmeldung.KommissionsAdresse, " & _
                  "Bedarfsmeldung.Liefertermin, " & _
                  "Bedarfsmeldung.Ansprechpartner, " & _
                  "Bedarfsmeldung.Herkunft, " & _
                  "Bedarfsmeldung.GemeldetAm, " & _
                  "Bedarfsmeldung.GemeldetVon, " & _
                  "Bedarfsmeldung.GeprueftAm, " & _
                  "Bedarfsmeldung.GeprueftVon, " & _
                  "Bedarfsmeldung.AbschlussArt, " & _
                  "Bedarfsmeldung.Kategorie "
        sQuery &= " ORDER BY Bedarfsmeldung.ErstelltAm ASC"
        Return getBedarfsMeldungenByQuery(sQuery, Message)
    End Function
#End Region
End Class
