' Reads, inserts and deletes rows of the ZeitCache table and reads the ZeitProtokoll table in the
' OLE DB (Jet) database at Path2App_Data & FileNamebnMOBZeiterfassung, mapping rows to
' cls_ZeitCache and cls_ZeitProtokoll objects. The public getZeitCaches overloads build a SELECT
' whose date range is widened to whole days and pass it to the private getZeitCaches, which copies
' each non-null column into a new object. getZeitProtokoll does the same through
' getZeitProtokolle. Every method creates, opens and disposes its own connection, so no state is
' shared and calls need no order. Errors are shown in a message box and not rethrown, so callers
' get an empty or partial list, a default Date, Nothing or False instead of an exception.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Windows.Forms

Imports System.Data.OleDb

Partial Public Class clsFunctions

    ''' <summary>
    ''' Shared reader behind the public getZeitCaches overloads: runs sQuery, turns each result row
    ''' into one cls_ZeitCache in reader order, and returns the list. On an error it returns the
    ''' rows collected up to that point.
    ''' </summary>
    Private Shared Function getZeitCaches(ByVal sQuery As String, ByVal ParamArray oParameter() As Object) As List(Of cls_ZeitCache)
        Dim arrZeitCaches As New List(Of cls_ZeitCache)

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                            Path2App_Data & FileNamebnMOBZeiterfassung)
        Dim cmd As New OleDbCommand(sQuery, connOle)
        ' OLE DB binds "?" placeholders by position, not by name, so the values in oParameter must
        ' match the count and order of the "?" marks in sQuery. The name "?" given here has no
        ' effect on binding.
        For Each oParam As Object In oParameter
            cmd.Parameters.AddWithValue("?", oParam)
        Next

        Try
            connOle.Open()
            Using connOle
                ' The reader is not closed on its own; it ends when the Using block disposes the
                ' connection.
                Dim readerOle As OleDbDataReader = cmd.ExecuteReader
                ' On an empty result nothing is added, and the caller receives an empty list
                ' rather than Nothing.
                If readerOle.HasRows Then
                    Do While readerOle.Read
                        Dim newZeitCache As New cls_ZeitCache
                        ' A column is copied only when it is not DBNull, so null columns keep
                        ' whatever value a new cls_ZeitCache starts with. Integer columns go
                        ' through ToString and Integer.Parse, so a non-integer value throws, jumps
                        ' to the Catch and stops the read after the rows already added.
                        If readerOle.Item("ID") IsNot DBNull.Value Then newZeitCache.ID = Integer.Parse(readerOle.Item("ID").ToString)
                        If readerOle.Item("fk_HerkunftArt") IsNot DBNull.Value Then newZeitCache.fk_HerkunftArt = Integer.Parse(readerOle.Item("fk_HerkunftArt").ToString)
                        If readerOle.Item("fk_HerkunftID") IsNot DBNull.Value Then newZeitCache.fk_HerkunftID = Integer.Parse(readerOle.Item("fk_HerkunftID").ToString)
                        If readerOle.Item("fk_HerkunftBeleg") IsNot DBNull.Value Then newZeitCache.fk_HerkunftBeleg = readerOle.Item("fk_HerkunftBeleg").ToString
                        If readerOle.Item("PersonalNr") IsNot DBNull.Value Then newZeitCache.PersonalNr = Integer.Parse(readerOle.Item("PersonalNr").ToString)
                        If readerOle.Item("Name") IsNot DBNull.Value Then newZeitCache.Name = readerOle.Item("Name").ToString
                        ' Unlike the Parse lines, TryParse does not throw. Because the property is
                        ' passed ByRef, a value that cannot be parsed sets StdBzwAnzahl to 0. The
                        ' text comes from ToString and is parsed back under the same current
                        ' culture, so a decimal separator round-trips.
                        If readerOle.Item("StdBzwAnzahl") IsNot DBNull.Value Then Double.TryParse(readerOle.Item("StdBzwAnzahl").ToString, newZeitCache.StdBzwAnzahl)
                        If readerOle.Item("LohnArt") IsNot DBNull.Value Then newZeitCache.LohnArt = Integer.Parse(readerOle.Item("LohnArt").ToString)
                        If readerOle.Item("LohnMerker") IsNot DBNull.Value Then newZeitCache.LohnMerker = readerOle.Item("LohnMerker").ToString
                        ' Dates are converted to text and parsed back under the current culture.
                        ' If parsing fails, Datum is set to Date.MinValue instead of raising an
                        ' error.
                        If readerOle.Item("Datum") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("Datum").ToString, newZeitCache.Datum)
                        If readerOle.Item("VorgangsArt") IsNot DBNull.Value Then newZeitCache.VorgangsArt = Integer.Parse(readerOle.Item("VorgangsArt").ToString)
                        If readerOle.Item("VorgangsNr") IsNot DBNull.Value Then newZeitCache.VorgangsNr = readerOle.Item("VorgangsNr").ToString
                        If readerOle.Item("WAnlagenNr") IsNot DBNull.Value Then newZeitCache.WAnlagenNr = readerOle.Item("WAnlagenNr").ToString
                        If readerOle.Item("KoArt") IsNot DBNull.Value Then newZeitCache.KoArt = Integer.Parse(readerOle.Item("KoArt").ToString)
                        If readerOle.Item("KTR") IsNot DBNull.Value Then newZeitCache.KTR = readerOle.Item("KTR").ToString
                        If readerOle.Item("KST") IsNot DBNull.Value Then newZeitCache.KST = readerOle.Item("KST").ToString
                        If readerOle.Item("Bemerkung") IsNot DBNull.Value Then newZeitCache.Bemerkung = readerOle.Item("Bemerkung").ToString
                        If readerOle.Item("ZeitVon") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("ZeitVon").ToString, newZeitCache.ZeitVon)
                        If readerOle.Item("ZeitBis") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("ZeitBis").ToString, newZeitCache.ZeitBis)
                        If readerOle.Item("UserErfasst") IsNot DBNull.Value Then newZeitCache.UserErfasst = readerOle.Item("UserErfasst").ToString
                        If readerOle.Item("DatumErfasst") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("DatumErfasst").ToString, newZeitCache.DatumErfasst)
                        If readerOle.Item("UserAenderung") IsNot DBNull.Value Then newZeitCache.UserAenderung = readerOle.Item("UserAenderung").ToString
                        If readerOle.Item("DatumAenderung") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("DatumAenderung").ToString, newZeitCache.DatumAenderung)
                        If readerOle.Item("CacheUserAktualisierung") IsNot DBNull.Value Then newZeitCache.CacheUserAktualisierung = readerOle.Item("CacheUserAktualisierung").ToString
                        If readerOle.Item("CacheDatumAktualisierung") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("CacheDatumAktualisierung").ToString, newZeitCache.CacheDatumAktualisierung)
                        ' The money and distance columns are parsed as Double and then converted
                        ' with CDec. Unlike the TryParse columns, a value that cannot be parsed
                        ' throws here and ends the read.
                        If readerOle.Item("KM") IsNot DBNull.Value Then newZeitCache.KM = CDec(Double.Parse(readerOle.Item("KM").ToString))
                        If readerOle.Item("EntfWO") IsNot DBNull.Value Then newZeitCache.EntfWO = CDec(Double.Parse(readerOle.Item("EntfWO").ToString))
                        ' CInt on a Double rounds to the nearest even integer at .5. For example,
                        ' 2.5 becomes 2 and 3.5 becomes 4.
                        If readerOle.Item("AbwWO") IsNot DBNull.Value Then newZeitCache.AbwWO = CInt(Double.Parse(readerOle.Item("AbwWO").ToString))
                        If readerOle.Item("FixBetrag") IsNot DBNull.Value Then newZeitCache.FixBetrag = CDec(Double.Parse(readerOle.Item("FixBetrag").ToString))
                        If readerOle.Item("Lohn") IsNot DBNull.Value Then newZeitCache.Lohn = CDec(Double.Parse(readerOle.Item("Lohn").ToString))
                        If readerOle.Item("BewertLohn") IsNot DBNull.Value Then newZeitCache.BewertLohn = CDec(Double.Parse(readerOle.Item("BewertLohn").ToString))
                        If readerOle.Item("ErmBetrag") IsNot DBNull.Value Then newZeitCache.ErmBetrag = CDec(Double.Parse(readerOle.Item("ErmBetrag").ToString))
                        If readerOle.Item("PosKey") IsNot DBNull.Value Then newZeitCache.PosKey = readerOle.Item("PosKey").ToString
                        If readerOle.Item("isGleitzeit") IsNot DBNull.Value Then newZeitCache.isGleitzeit = Integer.Parse(readerOle.Item("isGleitzeit").ToString)
                        ' berTage is parsed straight to Decimal with no Double step in between.
                        If readerOle.Item("berTage") IsNot DBNull.Value Then newZeitCache.berTage = Decimal.Parse(readerOle.Item("berTage").ToString)
                        If readerOle.Item("VerrechnetAm") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("VerrechnetAm").ToString, newZeitCache.VerrechnetAm)
                        If readerOle.Item("Herkunft") IsNot DBNull.Value Then newZeitCache.Herkunft = Integer.Parse(readerOle.Item("Herkunft").ToString)
                        If readerOle.Item("fkMontJournMonteureStundenID") IsNot DBNull.Value Then newZeitCache.fkMontJournMonteureStundenID = Integer.Parse(readerOle.Item("fkMontJournMonteureStundenID").ToString)
                        If readerOle.Item("Minuten") IsNot DBNull.Value Then newZeitCache.Minuten = Integer.Parse(readerOle.Item("Minuten").ToString)
                        If readerOle.Item("HerkunftKey") IsNot DBNull.Value Then newZeitCache.HerkunftKey = readerOle.Item("HerkunftKey").ToString

                        ' The object is added only after every column has been copied. A row that
                        ' throws partway through is therefore not added.
                        arrZeitCaches.Add(newZeitCache)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' The exception is swallowed after the message box. The Return below then hands back
            ' the rows read before the failure.
            MessageBox.Show("Fehler beim Zugriff auf die Zeiterfassungen. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End Try

        Return arrZeitCaches
    End Function

    ''' <summary>
    ''' Returns all ZeitCache rows of one PersonalNr whose Datum lies within the whole days from
    ''' DatumVon to DatumBis, sorted by date and then by start time.
    ''' </summary>
    Public Shared Function getZeitCaches(ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date) As List(Of cls_ZeitCache)
        ' Jet date literals are written as #month/day/year#. The parts are built separately with
        ' numeric formats so the order does not depend on the current culture. Any time of day in
        ' DatumVon or DatumBis is dropped: the range runs from 00:00:00 on the first day to
        ' 23:59:59 on the last.
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"

        ' ASC applies only to ZeitVon, but Datum already sorts ascending by default. PersonalNr is
        ' written into the text as a number, so no parameters are passed to the shared reader.
        Dim sQuery As String = "SELECT ZeitCache.* FROM ZeitCache" &
                                " WHERE ZeitCache.PersonalNr = " & iPersonalNr.ToString &
                                " AND ZeitCache.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis &
                                " ORDER BY ZeitCache.Datum, ZeitCache.ZeitVon ASC"

        Return getZeitCaches(sQuery)
    End Function
    ''' <summary>
    ''' Works like the previous overload, but keeps only rows whose Lohnart appears in iLohnarten.
    ''' iLohnarten must not be Nothing, because the For Each below would throw outside any Try.
    ''' </summary>
    Public Shared Function getZeitCaches(ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal iLohnarten() As Integer) As List(Of cls_ZeitCache)
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"

        ' Builds an IN list. A comma is added only once the string holds more than the opening
        ' bracket, so the values 10 and 20 give "(10,20)", and a single value 10 gives "(10)".
        Dim sLohnarten As String = "("
        For Each iLohnart As Integer In iLohnarten
            If sLohnarten.Length > 1 Then sLohnarten &= ","
            sLohnarten &= iLohnart.ToString
        Next
        sLohnarten &= ")"

        Dim sQuery As String = "SELECT ZeitCache.* FROM ZeitCache" &
                                " WHERE (ZeitCache.PersonalNr = " & iPersonalNr.ToString &
                                ") AND (ZeitCache.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis &
                                ") AND (ZeitCache.Lohnart IN " & sLohnarten &
                               ") ORDER BY ZeitCache.Datum, ZeitCache.ZeitVon ASC"

        ' An empty array would produce "IN ()", which Jet rejects. In that case an empty list is
        ' returned without touching the database.
        If iLohnarten.Length > 0 Then
            Return getZeitCaches(sQuery)
        Else
            Return New List(Of cls_ZeitCache)
        End If
    End Function
    ''' <summary>
    ''' Returns rows of one Vorgang, identified by VorgangsArt and VorgangsNr, within whole days
    ''' from DatumVon to DatumBis. VorgangsNr is the single "?" parameter, so this overload passes
    ''' exactly one value to the shared reader.
    ''' </summary>
    Public Shared Function getZeitCaches(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, ByVal DatumBis As Date) As List(Of cls_ZeitCache)
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"

        Dim sQuery As String = "SELECT ZeitCache.* FROM ZeitCache" &
                                " WHERE ZeitCache.VorgangsArt = " & iVorgangsArt.ToString &
                                " AND ZeitCache.VorgangsNr = ?" &
                                " AND ZeitCache.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis &
                                " ORDER BY ZeitCache.Datum, ZeitCache.ZeitVon ASC"

        ' Nothing is replaced by an empty string. That matches rows whose VorgangsNr is empty, not
        ' rows where it is NULL, because = never matches NULL.
        Return getZeitCaches(sQuery, If(sVorgangsNr, ""))
    End Function

    ''' <summary>
    ''' Returns the earliest Datum stored for one Vorgang across all dates. It returns Date.MinValue
    ''' when there is no matching row or the query fails.
    ''' </summary>
    Public Shared Function getZeitCacheFirstDatum(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As Date
        ' Nothing assigned to a Date gives Date.MinValue. This is the result whenever no date is
        ' read.
        Dim dResValue As Date = Nothing

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                            Path2App_Data & FileNamebnMOBZeiterfassung)
        ' MIN without GROUP BY always yields one row, and its value is NULL when nothing matches.
        ' The DBNull check below handles that case, while HasRows alone would not.
        Dim sQuery As String = "SELECT MIN(ZeitCache.Datum) As Datum FROM ZeitCache" &
                                " WHERE ZeitCache.VorgangsArt = " & iVorgangsArt.ToString &
                                " AND ZeitCache.VorgangsNr = ?"
        Dim cmd As New OleDbCommand(sQuery, connOle)
        cmd.Parameters.AddWithValue("?", If(sVorgangsNr, ""))

        Try
            connOle.Open()
            Using connOle
                Dim readerOle As OleDbDataReader = cmd.ExecuteReader
                If readerOle.HasRows Then
                    readerOle.Read()
                    ' The full stored value is parsed, so a time of day in Datum is kept in the
                    ' result.
                    If readerOle.Item("Datum") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("Datum").ToString, dResValue)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Zeiterfassungen. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End Try

        Return dResValue
    End Function

    ''' <summary>
    ''' Mirror of getZeitCacheFirstDatum using MAX, returning the latest Datum of the Vorgang or
    ''' Date.MinValue.
    ''' </summary>
    Public Shared Function getZeitCacheLastDatum(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As Date
        Dim dResValue As Date = Nothing

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                            Path2App_Data & FileNamebnMOBZeiterfassung)
        ' As with MIN, this aggregate returns a single row that is NULL when no row matches.
        Dim sQuery As String = "SELECT MAX(ZeitCache.Datum) As Datum FROM ZeitCache" &
                                " WHERE ZeitCache.VorgangsArt = " & iVorgangsArt.ToString &
                                " AND ZeitCache.VorgangsNr = ?"
        Dim cmd As New OleDbCommand(sQuery, connOle)
        cmd.Parameters.AddWithValue("?", If(sVorgangsNr, ""))

        Try
            connOle.Open()
            Using connOle
                Dim readerOle As OleDbDataReader = cmd.ExecuteReader
                If readerOle.HasRows Then
                    readerOle.Read()
                    If readerOle.Item("Datum") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("Datum").ToString, dResValue)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Zeiterfassungen. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End Try

        Return dResValue
    End Function

    ''' <summary>
    ''' Inserts one ZeitCache row built from newZeitCache and stamps it with sUserId and the current
    ''' time. It returns False if any step fails.
    ''' </summary>
    Public Shared Function insertZeitCache(ByVal newZeitCache As cls_ZeitCache, ByVal sUserId As String) As Boolean
        Dim bResVal As Boolean = True

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)

        Dim newDS As New DataSet
        ' The single row is fetched only so the DataSet gets the table's schema and the command
        ' builder has a SELECT to derive an INSERT from. The fetched row itself is never changed.
        Dim sQuery As String = "SELECT TOP 1 ZeitCache.* FROM ZeitCache"

        Try
            connOle.Open()

            Using connOle
                ' The adapter's SELECT must stay a plain single-table query. Otherwise
                ' OleDbCommandBuilder cannot generate the INSERT used by Update.
                Dim newAdapter As New OleDbDataAdapter(sQuery, connOle)
                newAdapter.Fill(newDS)

                ' insert the new records now:
                Dim custCB As New OleDbCommandBuilder(newAdapter)
                ' The command builder created just above attaches itself to newAdapter. Update
                ' relies on it to produce the INSERT, so it must exist before Update runs.
                Dim newRow As DataRow = newDS.Tables(0).NewRow
                ' ID is not assigned here, so its value is left to the database.
                newRow.Item("fk_HerkunftArt") = newZeitCache.fk_HerkunftArt
                newRow.Item("fk_HerkunftID") = newZeitCache.fk_HerkunftID
                newRow.Item("fk_HerkunftBeleg") = newZeitCache.fk_HerkunftBeleg
                newRow.Item("PersonalNr") = newZeitCache.PersonalNr
                newRow.Item("Name") = newZeitCache.Name
                newRow.Item("StdBzwAnzahl") = newZeitCache.StdBzwAnzahl
                newRow.Item("LohnArt") = newZeitCache.LohnArt
                newRow.Item("LohnMerker") = newZeitCache.LohnMerker
                newRow.Item("Datum") = newZeitCache.Datum
                newRow.Item("VorgangsArt") = newZeitCache.VorgangsArt
                newRow.Item("VorgangsNr") = newZeitCache.VorgangsNr
                newRow.Item("WAnlagenNr") = newZeitCache.WAnlagenNr
                newRow.Item("KoArt") = newZeitCache.KoArt
                newRow.Item("KTR") = newZeitCache.KTR
                newRow.Item("KST") = newZeitCache.KST
                newRow.Item("Bemerkung") = newZeitCache.Bemerkung
                newRow.Item("ZeitVon") = newZeitCache.ZeitVon
                newRow.Item("ZeitBis") = newZeitCache.ZeitBis
                newRow.Item("UserErfasst") = newZeitCache.UserErfasst
                newRow.Item("DatumErfasst") = newZeitCache.DatumErfasst
                newRow.Item("UserAenderung") = newZeitCache.UserAenderung
                newRow.Item("DatumAenderung") = newZeitCache.DatumAenderung
                ' The two Cache columns come from sUserId and Date.Now. Any values in
                ' newZeitCache.CacheUserAktualisierung or CacheDatumAktualisierung are ignored.
                newRow.Item("CacheUserAktualisierung") = sUserId
                newRow.Item("CacheDatumAktualisierung") = Date.Now
                newRow.Item("KM") = newZeitCache.KM
                newRow.Item("EntfWO") = newZeitCache.EntfWO
                newRow.Item("AbwWO") = newZeitCache.AbwWO
                newRow.Item("Lohn") = newZeitCache.Lohn
                newRow.Item("BewertLohn") = newZeitCache.BewertLohn
                newRow.Item("FixBetrag") = newZeitCache.FixBetrag
                newRow.Item("ErmBetrag") = newZeitCache.ErmBetrag
                newRow.Item("PosKey") = newZeitCache.PosKey
                newRow.Item("isGleitzeit") = newZeitCache.isGleitzeit
                newRow.Item("berTage") = newZeitCache.berTage
                newRow.Item("VerrechnetAm") = newZeitCache.VerrechnetAm
                newRow.Item("Herkunft") = newZeitCache.Herkunft
                newRow.Item("fkMontJournMonteureStundenID") = newZeitCache.fkMontJournMonteureStundenID
                newRow.Item("Minuten") = newZeitCache.Minuten
                newRow.Item("HerkunftKey") = newZeitCache.HerkunftKey

                ' The shared reader above does not fill these five columns. An object loaded
                ' through getZeitCaches therefore carries cls_ZeitCache's starting values for
                ' them.
                newRow.Item("erfasstTyp") = newZeitCache.erfasstTyp
                newRow.Item("BemerkungIntern") = newZeitCache.BemerkungIntern
                newRow.Item("fkTaetigkeitenId") = newZeitCache.fkTaetigkeitenId
                newRow.Item("AusZeitApp") = newZeitCache.AusZeitApp
                newRow.Item("fkMontJournStdVeredlungId") = newZeitCache.fkMontJournStdVeredlungId

                ' Adding the row marks it as Added. Update then sends only this row as an INSERT,
                ' while the unchanged TOP 1 row produces no command.
                newDS.Tables(0).Rows.Add(newRow)

                newAdapter.Update(newDS)                ' insert in die DB

            End Using           ' oleconn.dispose

        Catch ex As Exception
            ' Unlike the read methods, this message shows ex.ToString, which includes the
            ' exception type and stack trace.
            MessageBox.Show("Fehler beim Einfügen eines Zeit-Caching Datensatzes. Systemmeldung: " & ex.ToString,
                            "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bResVal = False
        End Try

        Return bResVal
    End Function

    ''' <summary>
    ''' Deletes all ZeitCache rows of one PersonalNr within whole days from DatumVon to DatumBis.
    ''' The bounds match the corresponding getZeitCaches overload, so it removes exactly the rows
    ''' that overload would return.
    ''' </summary>
    Public Shared Function deleteZeitCaches(ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date) As Boolean
        Dim bResVal As Boolean = True

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)

        Try
            Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
            Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
            ' Both the date literals and the query are built inside the Try, so a failure at any
            ' point is reported and returns False.
            Dim sQuery As String = "DELETE FROM ZeitCache WHERE (ZeitCache.PersonalNr = " & iPersonalNr.ToString &
                                   ") AND (ZeitCache.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis & ")"
            connOle.Open()

            Using connOle
                Dim Command As New OleDbCommand(sQuery, connOle)
                ' The number of affected rows is ignored, so True is returned even when nothing
                ' matched.
                Command.ExecuteNonQuery()
            End Using           ' oleconn.dispose
        Catch ex As Exception
            ' Only the raw exception text is shown, without a title. The return value is then set
            ' to False.
            MessageBox.Show(ex.ToString)
            bResVal = False
        End Try

        Return bResVal
    End Function
    ''' <summary>
    ''' Deletes the rows of one PersonalNr within whole days whose LohnArt is in iLohnarten. It
    ''' mirrors the filtered getZeitCaches overload and shares its IN-list format.
    ''' </summary>
    Public Shared Function deleteZeitCaches(ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal iLohnarten() As Integer) As Boolean
        Dim bResVal As Boolean = True

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)

        Try
            Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
            Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
            Dim sLohnarten As String = "("
            ' Like the matching read overload, an empty array deletes nothing, since "()" is not valid.
            If iLohnarten.Length = 0 Then Return bResVal
            ' Builds the same bracketed, comma-separated list as the read overload. For example,
            ' 5, 7 and 9 give "(5,7,9)".
            For Each iLohnart As Integer In iLohnarten
                If sLohnarten.Length > 1 Then sLohnarten &= ","
                sLohnarten &= iLohnart.ToString
            Next
            sLohnarten &= ")"
            ' The column is written here as LohnArt without the table prefix, while the read
            ' overload uses ZeitCache.Lohnart. Jet column names are not case-sensitive, so both
            ' refer to the same column.
            Dim sQuery As String = "DELETE FROM ZeitCache WHERE (ZeitCache.PersonalNr = " & iPersonalNr.ToString &
                                   ") AND (ZeitCache.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis &
                                   ") AND (LohnArt IN " & sLohnarten & ")"
            connOle.Open()

            Using connOle
                Dim Command As New OleDbCommand(sQuery, connOle)
                Command.ExecuteNonQuery()
            End Using           ' oleconn.dispose
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bResVal = False
        End Try

        Return bResVal
    End Function

    ''' <summary>
    ''' Deletes the rows of one Vorgang within whole days. It matches the getZeitCaches overload
    ''' with the same parameters, including the empty-string substitution for Nothing.
    ''' </summary>
    Public Shared Function deleteZeitCaches(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, ByVal DatumBis As Date) As Boolean
        Dim bResVal As Boolean = True

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBZeiterfassung)

        Try
            Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
            Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
            Dim sQuery As String = "DELETE FROM ZeitCache WHERE ZeitCache.VorgangsArt = " & iVorgangsArt.ToString &
                                   " AND ZeitCache.VorgangsNr = ?" &
                                   " AND ZeitCache.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis

            connOle.Open()

            Using connOle
                Dim Command As New OleDbCommand(sQuery, connOle)
                ' The single "?" in the query is VorgangsNr, bound here after the connection has
                ' been opened. Binding works either way, because OLE DB only reads parameters when
                ' the command executes.
                Command.Parameters.AddWithValue("?", If(sVorgangsNr, ""))
                Command.ExecuteNonQuery()
            End Using           ' oleconn.dispose
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bResVal = False
        End Try

        Return bResVal
    End Function

    ''' <summary>
    ''' Same read pattern as getZeitCaches but for ZeitProtokoll, with no parameter support. It
    ''' returns the rows read before any error.
    ''' </summary>
    Private Shared Function getZeitProtokolle(ByVal sQuery As String) As List(Of cls_ZeitProtokoll)
        Dim arrZeitProtokolle As New List(Of cls_ZeitProtokoll)

        Dim connOle As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                            Path2App_Data & FileNamebnMOBZeiterfassung)
        Dim cmd As New OleDbCommand(sQuery, connOle)

        Try
            connOle.Open()
            Using connOle
                Dim readerOle As OleDbDataReader = cmd.ExecuteReader
                If readerOle.HasRows Then
                    Do While readerOle.Read
                        Dim newZeitProt As New cls_ZeitProtokoll
                        ' As above, null columns keep the new object's starting values. Integer
                        ' columns throw on bad text, while date columns fall back to
                        ' Date.MinValue.
                        If readerOle.Item("ID") IsNot DBNull.Value Then newZeitProt.ID = Integer.Parse(readerOle.Item("ID").ToString)
                        If readerOle.Item("Datum") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("Datum").ToString, newZeitProt.Datum)
                        If readerOle.Item("PersonalNr") IsNot DBNull.Value Then newZeitProt.PersonalNr = Integer.Parse(readerOle.Item("PersonalNr").ToString)
                        If readerOle.Item("ErfassungArt") IsNot DBNull.Value Then newZeitProt.ErfassungArt = Integer.Parse(readerOle.Item("ErfassungArt").ToString)
                        If readerOle.Item("VorgangsArt") IsNot DBNull.Value Then newZeitProt.VorgangsArt = Integer.Parse(readerOle.Item("VorgangsArt").ToString)
                        If readerOle.Item("VorgangsNr") IsNot DBNull.Value Then newZeitProt.VorgangsNr = readerOle.Item("VorgangsNr").ToString
                        If readerOle.Item("LetzterCheckDurch") IsNot DBNull.Value Then newZeitProt.LetzterCheckDurch = readerOle.Item("LetzterCheckDurch").ToString
                        If readerOle.Item("LetzterCheckAm") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("LetzterCheckAm").ToString, newZeitProt.LetzterCheckAm)
                        If readerOle.Item("VersandDurch") IsNot DBNull.Value Then newZeitProt.VersandDurch = readerOle.Item("VersandDurch").ToString
                        If readerOle.Item("VersandAm") IsNot DBNull.Value Then Date.TryParse(readerOle.Item("VersandAm").ToString, newZeitProt.VersandAm)

                        arrZeitProtokolle.Add(newZeitProt)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Zeiterfassungs-Protokolle. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End Try

        Return arrZeitProtokolle
    End Function

    ''' <summary>
    ''' Returns the first ZeitProtokoll row of one PersonalNr on the calendar day of Datum, ignoring
    ''' its time part. It returns Nothing when there is none or the read fails.
    ''' </summary>
    Public Shared Function getZeitProtokoll(ByVal iPersonalNr As Integer, ByVal Datum As Date) As cls_ZeitProtokoll
        Dim sDatumVon As String = "#" & Format(Datum, "MM") & "/" & Format(Datum, "dd") & "/" & Format(Datum, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(Datum, "MM") & "/" & Format(Datum, "dd") & "/" & Format(Datum, "yyyy") & " 23:59:59#"

        ' DESC applies only to ID. Rows are ordered by ascending Datum first, so the earliest time
        ' on that day wins, and the highest ID decides only among rows with the identical Datum
        ' value.
        Dim sQuery As String = "SELECT ZeitProtokoll.* FROM ZeitProtokoll" &
                                " WHERE ZeitProtokoll.PersonalNr = " & iPersonalNr.ToString &
                                " AND ZeitProtokoll.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis &
                                " ORDER BY ZeitProtokoll.Datum, ZeitProtokoll.ID DESC"

        Dim lZP As List(Of cls_ZeitProtokoll) = getZeitProtokolle(sQuery)
        If lZP.Count > 0 Then
            ' Only the first row of the sorted list is returned, and any further rows for the day
            ' are discarded.
            Return lZP(0)
        Else
            ' Callers must check for Nothing, because an empty result and a failed read both end
            ' here.
            Return Nothing
        End If
    End Function

End Class
