Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class clsFunctions

    ''' <summary>
    ''' Returns the rows of WartungsMessdaten first, ordered by Datum, and then the rows of
    ''' WartungsMessdatenINSERT, ordered by ErfasstDatum. The result is therefore not one
    ''' chronological sequence. Never returns Nothing. On any error the message box is shown and the
    ''' list holds every record completed before the failure. That can be part of the history and
    ''' none of the second table's rows.
    ''' </summary>
    Public Shared Function getW2Messdaten(sAnlagenNr As String) As List(Of cls_W2Messdaten)


        ' Created before the Try so that it can still be returned when the database access fails.
        Dim lMessdaten As New List(Of cls_W2Messdaten)()


        ' Folder and file name are joined with no separator in between, so Path2App_Data must end
        ' with one. The Jet 4.0 provider exists only as 32-bit, so the process must run as 32-bit
        ' to open this database.
        Dim dbConnectionSysaVik As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)


        ' The query text is built in this one variable and overwritten for the second table
        ' further down. Each command keeps the text it was given when it was created, so
        ' reassigning sql later leaves dbCommand's query unchanged.
        Dim sql As String = ""
        ' Used only for the history query. The second table gets its own command object inside the
        ' Using block, because a command carries one query text and one set of parameters.
        Dim dbCommand As OleDbCommand
        ' Holds the cursor over the history rows. It is assigned and read only inside the Using
        ' block. The second table is read through dbDataReaderInsert, so the two loops never share
        ' a reader.
        Dim dbDataReader As OleDbDataReader

        '---------------------------------------------------------------------------------------------------------
        'Daten aus WartungsMessdaten

        sql = "SELECT WartungsMessdaten.* FROM WartungsMessdaten"
        ' The installation number is never joined into the SQL text; it arrives as the parameter
        ' value. A number containing an apostrophe, such as 12'A, is therefore compared as plain
        ' text instead of ending a string literal in the statement.
        sql = sql & " WHERE WartungsMessdaten.FkAnlagenNr = ?"
        ' The history rows keep this ascending Datum order and always come before every row of the
        ' second table.
        sql = sql & " ORDER BY WartungsMessdaten.Datum ASC"

        ' Creating the command does not need an open connection; only ExecuteReader does. The
        ' command can therefore be built here, before the Try, while the connection is opened
        ' inside it.
        dbCommand = New OleDbCommand(sql, dbConnectionSysaVik)
        ' OLE DB ignores the parameter name and binds by position. This value fills the single "?"
        ' in the WHERE clause. A Nothing installation number is sent as an empty string, which
        ' matches only rows whose FkAnlagenNr is an empty string and never rows where it is Null.
        dbCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))


        ' One Try covers opening, both queries and every field conversion, so every failure takes
        ' the same path. For example, if the third history row has a Datum that Date.Parse
        ' rejects, the first two history rows are returned, the third is dropped and the second
        ' table is never queried.
        Try

            ' Opened inside the Try, so a failure to open also ends in the error message. Once the
            ' Using is entered, the connection is closed and disposed at End Using, both on normal
            ' exit and when an exception leaves the block.
            dbConnectionSysaVik.Open()

            ' Both queries run inside this one block and share the single open connection. Moved
            ' below End Using, the second query would run on a closed connection and fail into the
            ' error message, leaving only the history in the list.
            Using dbConnectionSysaVik

                ' The reader is forward-only. Each row is visited once, in the order set by ORDER
                ' BY, and becomes one entry at the end of the list, so the list keeps the query's
                ' order.
                dbDataReader = dbCommand.ExecuteReader

                ' Every field below is read by column name, so the table must contain all of them:
                ' Id, FkAnlagenNr, Art, Datum, Benutzer, Beschreibung, Herkunft, HerkunftId, the
                ' four Erfasst/Geaendert columns, MesswertTyp and Messwert 01 to 50, and
                ' MesswertZuvor 01 to 10. A missing column throws, stops loading of both tables
                ' and shows the error message. With no matching rows nothing is added here, and
                ' the second table is still read.
                If dbDataReader.HasRows Then
                    ' Read moves to the next row and returns False after the last one. With three
                    ' matching rows the body runs three times, and the list then holds three
                    ' history entries in ascending Datum order.
                    Do While dbDataReader.Read

                        ' The origin passed to the constructor is the only mark that this row came
                        ' from the history table. The second loop passes INSERT_MobMonteur
                        ' instead.
                        Dim tmpMessdaten As New cls_W2Messdaten(cls_W2Messdaten.eHerkunftstyp.Bestand_Hauptsystem)

                        ' Id passes through its text form. A value that does not parse as Int32
                        ' throws, and through the outer Catch this ends loading of all remaining
                        ' rows of both tables.
                        If Not dbDataReader("Id") Is DBNull.Value Then tmpMessdaten.Id = Integer.Parse(dbDataReader("Id").ToString)
                        ' A Null column skips the assignment, so the property keeps whatever value
                        ' the constructor gave it. The same holds for every field below and in the
                        ' second loop.
                        If Not dbDataReader("FkAnlagenNr") Is DBNull.Value Then tmpMessdaten.fkAnlagenNr = dbDataReader("FkAnlagenNr").ToString
                        ' Art is copied as text without being checked against any set of allowed
                        ' values, so whatever the column holds ends up in the property.
                        If Not dbDataReader("Art") Is DBNull.Value Then tmpMessdaten.Art = dbDataReader("Art").ToString
                        ' ToString and Date.Parse both use the current culture, so a Date/Time
                        ' value comes back to the same second and loses fractions of a second.
                        ' Text in another culture's date format would throw or be misread. The
                        ' same applies to ErfasstDatum and GeaendertDatum below.
                        If Not dbDataReader("Datum") Is DBNull.Value Then tmpMessdaten.Datum = Date.Parse(dbDataReader("Datum").ToString)
                        ' An empty string in the database is not DBNull. It passes this test and
                        ' replaces the constructor's value with an empty string. Only a true Null
                        ' leaves that value in place.
                        If Not dbDataReader("Benutzer") Is DBNull.Value Then tmpMessdaten.Benutzer = dbDataReader("Benutzer").ToString
                        ' ToString on a text value returns it unchanged, so line breaks and
                        ' leading or trailing spaces in Beschreibung reach the property as stored.
                        If Not dbDataReader("Beschreibung") Is DBNull.Value Then tmpMessdaten.Beschreibung = dbDataReader("Beschreibung").ToString

                        ' Herkunft and HerkunftId are copied as stored. They are separate from the
                        ' origin kind passed to the constructor, and nothing here compares the
                        ' two.
                        If Not dbDataReader("Herkunft") Is DBNull.Value Then tmpMessdaten.Herkunft = dbDataReader("Herkunft").ToString
                        ' HerkunftId stays text, unlike Id, which goes through Integer.Parse. A
                        ' non-numeric HerkunftId therefore never throws here.
                        If Not dbDataReader("HerkunftId") Is DBNull.Value Then tmpMessdaten.HerkunftId = dbDataReader("HerkunftId").ToString

                        ' Types and measured values are kept as the stored text, with no numeric
                        ' conversion. The decimal separator therefore stays as it is in the
                        ' database.
                        If Not dbDataReader("MesswertTyp01") Is DBNull.Value Then tmpMessdaten.MesswertTyp01 = dbDataReader("MesswertTyp01").ToString
                        ' If this column is numeric rather than text, ToString formats it with the
                        ' current culture, so a stored 3.5 becomes 3,5 under a German culture. The
                        ' stored-text rule above holds only for text columns, and the same applies
                        ' to every Messwert and MesswertZuvor read below.
                        If Not dbDataReader("Messwert01") Is DBNull.Value Then tmpMessdaten.Messwert01 = dbDataReader("Messwert01").ToString
                        ' Only slots 01 to 10 have a MesswertZuvor column. Slots 11 to 50 carry
                        ' just a type and a value.
                        If Not dbDataReader("MesswertZuvor01") Is DBNull.Value Then tmpMessdaten.MesswertZuvor01 = dbDataReader("MesswertZuvor01").ToString

                        ' Each column is tested for Null on its own. A slot whose type is Null but
                        ' whose value is set still receives the value. Nothing here makes the
                        ' type, value and before-value of a slot agree.
                        If Not dbDataReader("MesswertTyp02") Is DBNull.Value Then tmpMessdaten.MesswertTyp02 = dbDataReader("MesswertTyp02").ToString
                        If Not dbDataReader("Messwert02") Is DBNull.Value Then tmpMessdaten.Messwert02 = dbDataReader("Messwert02").ToString
                        ' Slot n of the object is filled from the three columns ending in the same
                        ' two digits, so slot 02 reads only MesswertTyp02, Messwert02 and
                        ' MesswertZuvor02.
                        If Not dbDataReader("MesswertZuvor02") Is DBNull.Value Then tmpMessdaten.MesswertZuvor02 = dbDataReader("MesswertZuvor02").ToString

                        ' Column names carry a two-digit index with a leading zero: slot 3 is
                        ' MesswertTyp03, not MesswertTyp3. A column named without the zero is not
                        ' found, and the lookup throws.
                        If Not dbDataReader("MesswertTyp03") Is DBNull.Value Then tmpMessdaten.MesswertTyp03 = dbDataReader("MesswertTyp03").ToString
                        If Not dbDataReader("Messwert03") Is DBNull.Value Then tmpMessdaten.Messwert03 = dbDataReader("Messwert03").ToString
                        If Not dbDataReader("MesswertZuvor03") Is DBNull.Value Then tmpMessdaten.MesswertZuvor03 = dbDataReader("MesswertZuvor03").ToString

                        ' Ten slots with three columns each make thirty columns read before the
                        ' audit fields.
                        If Not dbDataReader("MesswertTyp04") Is DBNull.Value Then tmpMessdaten.MesswertTyp04 = dbDataReader("MesswertTyp04").ToString
                        If Not dbDataReader("Messwert04") Is DBNull.Value Then tmpMessdaten.Messwert04 = dbDataReader("Messwert04").ToString
                        If Not dbDataReader("MesswertZuvor04") Is DBNull.Value Then tmpMessdaten.MesswertZuvor04 = dbDataReader("MesswertZuvor04").ToString

                        ' Slots are independent of one another. An empty slot 05 between filled
                        ' slots 04 and 06 leaves a gap in the object; later values are not shifted
                        ' down.
                        If Not dbDataReader("MesswertTyp05") Is DBNull.Value Then tmpMessdaten.MesswertTyp05 = dbDataReader("MesswertTyp05").ToString
                        If Not dbDataReader("Messwert05") Is DBNull.Value Then tmpMessdaten.Messwert05 = dbDataReader("Messwert05").ToString
                        If Not dbDataReader("MesswertZuvor05") Is DBNull.Value Then tmpMessdaten.MesswertZuvor05 = dbDataReader("MesswertZuvor05").ToString

                        If Not dbDataReader("MesswertTyp06") Is DBNull.Value Then tmpMessdaten.MesswertTyp06 = dbDataReader("MesswertTyp06").ToString
                        If Not dbDataReader("Messwert06") Is DBNull.Value Then tmpMessdaten.Messwert06 = dbDataReader("Messwert06").ToString
                        If Not dbDataReader("MesswertZuvor06") Is DBNull.Value Then tmpMessdaten.MesswertZuvor06 = dbDataReader("MesswertZuvor06").ToString

                        ' A column missing in the middle, say MesswertZuvor07, throws after slots
                        ' 01 to 06 and the seventh type and value were already set on this object.
                        ' The object is then discarded, because the Add at the end of the loop
                        ' body is never reached.
                        If Not dbDataReader("MesswertTyp07") Is DBNull.Value Then tmpMessdaten.MesswertTyp07 = dbDataReader("MesswertTyp07").ToString
                        If Not dbDataReader("Messwert07") Is DBNull.Value Then tmpMessdaten.Messwert07 = dbDataReader("Messwert07").ToString
                        If Not dbDataReader("MesswertZuvor07") Is DBNull.Value Then tmpMessdaten.MesswertZuvor07 = dbDataReader("MesswertZuvor07").ToString

                        ' The three columns of a slot are read in the order type, value,
                        ' before-value. That order matters only for which properties are already
                        ' set when a lookup throws.
                        If Not dbDataReader("MesswertTyp08") Is DBNull.Value Then tmpMessdaten.MesswertTyp08 = dbDataReader("MesswertTyp08").ToString
                        If Not dbDataReader("Messwert08") Is DBNull.Value Then tmpMessdaten.Messwert08 = dbDataReader("Messwert08").ToString
                        If Not dbDataReader("MesswertZuvor08") Is DBNull.Value Then tmpMessdaten.MesswertZuvor08 = dbDataReader("MesswertZuvor08").ToString

                        ' The per-slot pattern is written out without any loop over the index.
                        ' Every slot number therefore appears literally in both the column name
                        ' and the property name, and a change must be made in both places.
                        If Not dbDataReader("MesswertTyp09") Is DBNull.Value Then tmpMessdaten.MesswertTyp09 = dbDataReader("MesswertTyp09").ToString
                        If Not dbDataReader("Messwert09") Is DBNull.Value Then tmpMessdaten.Messwert09 = dbDataReader("Messwert09").ToString
                        If Not dbDataReader("MesswertZuvor09") Is DBNull.Value Then tmpMessdaten.MesswertZuvor09 = dbDataReader("MesswertZuvor09").ToString

                        If Not dbDataReader("MesswertTyp10") Is DBNull.Value Then tmpMessdaten.MesswertTyp10 = dbDataReader("MesswertTyp10").ToString
                        If Not dbDataReader("Messwert10") Is DBNull.Value Then tmpMessdaten.Messwert10 = dbDataReader("Messwert10").ToString
                        If Not dbDataReader("MesswertZuvor10") Is DBNull.Value Then tmpMessdaten.MesswertZuvor10 = dbDataReader("MesswertZuvor10").ToString

                        ' Values are looked up by name, not position, so the order of these
                        ' assignments has no effect on the result.
                        If Not dbDataReader("ErfasstUser") Is DBNull.Value Then tmpMessdaten.ErfasstUser = dbDataReader("ErfasstUser").ToString
                        ' A failure here comes after all thirty slot columns and the first fields
                        ' were set, yet the whole row is still lost. In the history part
                        ' ErfasstDatum is only copied; the sort uses Datum.
                        If Not dbDataReader("ErfasstDatum") Is DBNull.Value Then tmpMessdaten.ErfasstDatum = Date.Parse(dbDataReader("ErfasstDatum").ToString)
                        ' User and date of each pair are read independently. A row with
                        ' GeaendertUser set and GeaendertDatum Null gets the user but keeps the
                        ' constructor's value for the date.
                        If Not dbDataReader("GeaendertUser") Is DBNull.Value Then tmpMessdaten.GeaendertUser = dbDataReader("GeaendertUser").ToString
                        ' GeaendertDatum goes through the same ToString and Date.Parse round trip
                        ' as Datum. A Null here is not an error; the property simply keeps the
                        ' constructor's value.
                        If Not dbDataReader("GeaendertDatum") Is DBNull.Value Then tmpMessdaten.GeaendertDatum = Date.Parse(dbDataReader("GeaendertDatum").ToString)

                        ' Slots 11 to 50 use two columns each: 40 slots times 2 gives 80 columns.
                        ' Adding the 30 columns of slots 01 to 10 and the 12 other fields, one
                        ' history row reads 122 columns.
                        If Not dbDataReader("MesswertTyp11") Is DBNull.Value Then tmpMessdaten.MesswertTyp11 = dbDataReader("MesswertTyp11").ToString
                        If Not dbDataReader("Messwert11") Is DBNull.Value Then tmpMessdaten.Messwert11 = dbDataReader("Messwert11").ToString

                        ' Each non-Null column is fetched twice by name, once for the DBNull test
                        ' and once for the value. A fully filled history row therefore costs 244
                        ' name lookups.
                        If Not dbDataReader("MesswertTyp12") Is DBNull.Value Then tmpMessdaten.MesswertTyp12 = dbDataReader("MesswertTyp12").ToString
                        If Not dbDataReader("Messwert12") Is DBNull.Value Then tmpMessdaten.Messwert12 = dbDataReader("Messwert12").ToString

                        If Not dbDataReader("MesswertTyp13") Is DBNull.Value Then tmpMessdaten.MesswertTyp13 = dbDataReader("MesswertTyp13").ToString
                        If Not dbDataReader("Messwert13") Is DBNull.Value Then tmpMessdaten.Messwert13 = dbDataReader("Messwert13").ToString

                        If Not dbDataReader("MesswertTyp14") Is DBNull.Value Then tmpMessdaten.MesswertTyp14 = dbDataReader("MesswertTyp14").ToString
                        If Not dbDataReader("Messwert14") Is DBNull.Value Then tmpMessdaten.Messwert14 = dbDataReader("Messwert14").ToString

                        If Not dbDataReader("MesswertTyp15") Is DBNull.Value Then tmpMessdaten.MesswertTyp15 = dbDataReader("MesswertTyp15").ToString
                        If Not dbDataReader("Messwert15") Is DBNull.Value Then tmpMessdaten.Messwert15 = dbDataReader("Messwert15").ToString

                        ' Every lookup is by name, so the columns may appear in any order in the
                        ' table. SELECT * returns all of them, and any column the table has beyond
                        ' these is simply not read.
                        If Not dbDataReader("MesswertTyp16") Is DBNull.Value Then tmpMessdaten.MesswertTyp16 = dbDataReader("MesswertTyp16").ToString
                        If Not dbDataReader("Messwert16") Is DBNull.Value Then tmpMessdaten.Messwert16 = dbDataReader("Messwert16").ToString

                        If Not dbDataReader("MesswertTyp17") Is DBNull.Value Then tmpMessdaten.MesswertTyp17 = dbDataReader("MesswertTyp17").ToString
                        If Not dbDataReader("Messwert17") Is DBNull.Value Then tmpMessdaten.Messwert17 = dbDataReader("Messwert17").ToString

                        If Not dbDataReader("MesswertTyp18") Is DBNull.Value Then tmpMessdaten.MesswertTyp18 = dbDataReader("MesswertTyp18").ToString
                        If Not dbDataReader("Messwert18") Is DBNull.Value Then tmpMessdaten.Messwert18 = dbDataReader("Messwert18").ToString

                        If Not dbDataReader("MesswertTyp19") Is DBNull.Value Then tmpMessdaten.MesswertTyp19 = dbDataReader("MesswertTyp19").ToString
                        If Not dbDataReader("Messwert19") Is DBNull.Value Then tmpMessdaten.Messwert19 = dbDataReader("Messwert19").ToString

                        If Not dbDataReader("MesswertTyp20") Is DBNull.Value Then tmpMessdaten.MesswertTyp20 = dbDataReader("MesswertTyp20").ToString
                        If Not dbDataReader("Messwert20") Is DBNull.Value Then tmpMessdaten.Messwert20 = dbDataReader("Messwert20").ToString


                        ' A column named below but absent from the table throws, even when every
                        ' earlier column of the row was read. A table holding only slots 01 to 20
                        ' therefore cannot be loaded by this code.
                        If Not dbDataReader("MesswertTyp21") Is DBNull.Value Then tmpMessdaten.MesswertTyp21 = dbDataReader("MesswertTyp21").ToString
                        If Not dbDataReader("Messwert21") Is DBNull.Value Then tmpMessdaten.Messwert21 = dbDataReader("Messwert21").ToString

                        If Not dbDataReader("MesswertTyp22") Is DBNull.Value Then tmpMessdaten.MesswertTyp22 = dbDataReader("MesswertTyp22").ToString
                        If Not dbDataReader("Messwert22") Is DBNull.Value Then tmpMessdaten.Messwert22 = dbDataReader("Messwert22").ToString

                        If Not dbDataReader("MesswertTyp23") Is DBNull.Value Then tmpMessdaten.MesswertTyp23 = dbDataReader("MesswertTyp23").ToString
                        If Not dbDataReader("Messwert23") Is DBNull.Value Then tmpMessdaten.Messwert23 = dbDataReader("Messwert23").ToString

                        ' The reader first looks up a name with case taken into account and then
                        ' without it, so a column spelled messwert24 in the table is still found.
                        If Not dbDataReader("MesswertTyp24") Is DBNull.Value Then tmpMessdaten.MesswertTyp24 = dbDataReader("MesswertTyp24").ToString
                        If Not dbDataReader("Messwert24") Is DBNull.Value Then tmpMessdaten.Messwert24 = dbDataReader("Messwert24").ToString

                        If Not dbDataReader("MesswertTyp25") Is DBNull.Value Then tmpMessdaten.MesswertTyp25 = dbDataReader("MesswertTyp25").ToString
                        If Not dbDataReader("Messwert25") Is DBNull.Value Then tmpMessdaten.Messwert25 = dbDataReader("Messwert25").ToString

                        If Not dbDataReader("MesswertTyp26") Is DBNull.Value Then tmpMessdaten.MesswertTyp26 = dbDataReader("MesswertTyp26").ToString
                        If Not dbDataReader("Messwert26") Is DBNull.Value Then tmpMessdaten.Messwert26 = dbDataReader("Messwert26").ToString

                        If Not dbDataReader("MesswertTyp27") Is DBNull.Value Then tmpMessdaten.MesswertTyp27 = dbDataReader("MesswertTyp27").ToString
                        If Not dbDataReader("Messwert27") Is DBNull.Value Then tmpMessdaten.Messwert27 = dbDataReader("Messwert27").ToString

                        If Not dbDataReader("MesswertTyp28") Is DBNull.Value Then tmpMessdaten.MesswertTyp28 = dbDataReader("MesswertTyp28").ToString
                        ' A Null Messwert leaves the property at the constructor's value. From
                        ' this object alone a caller cannot tell whether the column was Null or
                        ' held that same value.
                        If Not dbDataReader("Messwert28") Is DBNull.Value Then tmpMessdaten.Messwert28 = dbDataReader("Messwert28").ToString

                        If Not dbDataReader("MesswertTyp29") Is DBNull.Value Then tmpMessdaten.MesswertTyp29 = dbDataReader("MesswertTyp29").ToString
                        If Not dbDataReader("Messwert29") Is DBNull.Value Then tmpMessdaten.Messwert29 = dbDataReader("Messwert29").ToString

                        If Not dbDataReader("MesswertTyp30") Is DBNull.Value Then tmpMessdaten.MesswertTyp30 = dbDataReader("MesswertTyp30").ToString
                        If Not dbDataReader("Messwert30") Is DBNull.Value Then tmpMessdaten.Messwert30 = dbDataReader("Messwert30").ToString

                        If Not dbDataReader("MesswertTyp31") Is DBNull.Value Then tmpMessdaten.MesswertTyp31 = dbDataReader("MesswertTyp31").ToString
                        If Not dbDataReader("Messwert31") Is DBNull.Value Then tmpMessdaten.Messwert31 = dbDataReader("Messwert31").ToString

                        If Not dbDataReader("MesswertTyp32") Is DBNull.Value Then tmpMessdaten.MesswertTyp32 = dbDataReader("MesswertTyp32").ToString
                        ' Nothing is summed or compared across slots. Each of the forty higher
                        ' slots is a straight copy of two columns.
                        If Not dbDataReader("Messwert32") Is DBNull.Value Then tmpMessdaten.Messwert32 = dbDataReader("Messwert32").ToString

                        If Not dbDataReader("MesswertTyp33") Is DBNull.Value Then tmpMessdaten.MesswertTyp33 = dbDataReader("MesswertTyp33").ToString
                        If Not dbDataReader("Messwert33") Is DBNull.Value Then tmpMessdaten.Messwert33 = dbDataReader("Messwert33").ToString

                        If Not dbDataReader("MesswertTyp34") Is DBNull.Value Then tmpMessdaten.MesswertTyp34 = dbDataReader("MesswertTyp34").ToString
                        If Not dbDataReader("Messwert34") Is DBNull.Value Then tmpMessdaten.Messwert34 = dbDataReader("Messwert34").ToString

                        ' The Null test compares with DBNull.Value only. A value of zero or a text
                        ' made of spaces is not Null and is copied like any other value.
                        If Not dbDataReader("MesswertTyp35") Is DBNull.Value Then tmpMessdaten.MesswertTyp35 = dbDataReader("MesswertTyp35").ToString
                        If Not dbDataReader("Messwert35") Is DBNull.Value Then tmpMessdaten.Messwert35 = dbDataReader("Messwert35").ToString

                        If Not dbDataReader("MesswertTyp36") Is DBNull.Value Then tmpMessdaten.MesswertTyp36 = dbDataReader("MesswertTyp36").ToString
                        If Not dbDataReader("Messwert36") Is DBNull.Value Then tmpMessdaten.Messwert36 = dbDataReader("Messwert36").ToString

                        If Not dbDataReader("MesswertTyp37") Is DBNull.Value Then tmpMessdaten.MesswertTyp37 = dbDataReader("MesswertTyp37").ToString
                        If Not dbDataReader("Messwert37") Is DBNull.Value Then tmpMessdaten.Messwert37 = dbDataReader("Messwert37").ToString

                        If Not dbDataReader("MesswertTyp38") Is DBNull.Value Then tmpMessdaten.MesswertTyp38 = dbDataReader("MesswertTyp38").ToString
                        If Not dbDataReader("Messwert38") Is DBNull.Value Then tmpMessdaten.Messwert38 = dbDataReader("Messwert38").ToString

                        If Not dbDataReader("MesswertTyp39") Is DBNull.Value Then tmpMessdaten.MesswertTyp39 = dbDataReader("MesswertTyp39").ToString
                        If Not dbDataReader("Messwert39") Is DBNull.Value Then tmpMessdaten.Messwert39 = dbDataReader("Messwert39").ToString

                        If Not dbDataReader("MesswertTyp40") Is DBNull.Value Then tmpMessdaten.MesswertTyp40 = dbDataReader("MesswertTyp40").ToString
                        If Not dbDataReader("Messwert40") Is DBNull.Value Then tmpMessdaten.Messwert40 = dbDataReader("Messwert40").ToString

                        ' Every slot is read for every row, whether or not the row uses it. A row
                        ' with only two measurements still makes all 80 lookups of slots 11 to 50
                        ' for its Null tests.
                        If Not dbDataReader("MesswertTyp41") Is DBNull.Value Then tmpMessdaten.MesswertTyp41 = dbDataReader("MesswertTyp41").ToString
                        If Not dbDataReader("Messwert41") Is DBNull.Value Then tmpMessdaten.Messwert41 = dbDataReader("Messwert41").ToString

                        If Not dbDataReader("MesswertTyp42") Is DBNull.Value Then tmpMessdaten.MesswertTyp42 = dbDataReader("MesswertTyp42").ToString
                        If Not dbDataReader("Messwert42") Is DBNull.Value Then tmpMessdaten.Messwert42 = dbDataReader("Messwert42").ToString

                        If Not dbDataReader("MesswertTyp43") Is DBNull.Value Then tmpMessdaten.MesswertTyp43 = dbDataReader("MesswertTyp43").ToString
                        If Not dbDataReader("Messwert43") Is DBNull.Value Then tmpMessdaten.Messwert43 = dbDataReader("Messwert43").ToString

                        If Not dbDataReader("MesswertTyp44") Is DBNull.Value Then tmpMessdaten.MesswertTyp44 = dbDataReader("MesswertTyp44").ToString
                        If Not dbDataReader("Messwert44") Is DBNull.Value Then tmpMessdaten.Messwert44 = dbDataReader("Messwert44").ToString

                        If Not dbDataReader("MesswertTyp45") Is DBNull.Value Then tmpMessdaten.MesswertTyp45 = dbDataReader("MesswertTyp45").ToString
                        If Not dbDataReader("Messwert45") Is DBNull.Value Then tmpMessdaten.Messwert45 = dbDataReader("Messwert45").ToString

                        If Not dbDataReader("MesswertTyp46") Is DBNull.Value Then tmpMessdaten.MesswertTyp46 = dbDataReader("MesswertTyp46").ToString
                        If Not dbDataReader("Messwert46") Is DBNull.Value Then tmpMessdaten.Messwert46 = dbDataReader("Messwert46").ToString

                        If Not dbDataReader("MesswertTyp47") Is DBNull.Value Then tmpMessdaten.MesswertTyp47 = dbDataReader("MesswertTyp47").ToString
                        If Not dbDataReader("Messwert47") Is DBNull.Value Then tmpMessdaten.Messwert47 = dbDataReader("Messwert47").ToString

                        If Not dbDataReader("MesswertTyp48") Is DBNull.Value Then tmpMessdaten.MesswertTyp48 = dbDataReader("MesswertTyp48").ToString
                        If Not dbDataReader("Messwert48") Is DBNull.Value Then tmpMessdaten.Messwert48 = dbDataReader("Messwert48").ToString

                        If Not dbDataReader("MesswertTyp49") Is DBNull.Value Then tmpMessdaten.MesswertTyp49 = dbDataReader("MesswertTyp49").ToString
                        ' Slot 49, like every slot, is copied even when its columns hold the same
                        ' text as slot 48. Duplicates within a row are not removed.
                        If Not dbDataReader("Messwert49") Is DBNull.Value Then tmpMessdaten.Messwert49 = dbDataReader("Messwert49").ToString

                        ' Slot 50 is the highest slot read. A table with more slots raises no
                        ' error, but any column beyond Messwert50 stays unread.
                        If Not dbDataReader("MesswertTyp50") Is DBNull.Value Then tmpMessdaten.MesswertTyp50 = dbDataReader("MesswertTyp50").ToString
                        ' Messwert50 is the last column of a history row. Only when it was read
                        ' without error does the row reach the Add that follows.
                        If Not dbDataReader("Messwert50") Is DBNull.Value Then tmpMessdaten.Messwert50 = dbDataReader("Messwert50").ToString

                        ' A row is added only after all its fields were read. If one field throws,
                        ' that row is lost, while rows added before it stay in the list.
                        lMessdaten.Add(tmpMessdaten)

                    Loop

                End If

                '---------------------------------------------------------------------------------------------------------
                'Daten aus WartungsMessdatenINSERT

                sql = "SELECT WartungsMessdatenINSERT.* FROM WartungsMessdatenINSERT"
                ' The same installation number filters this table, so both parts of the list
                ' belong to the one installation and come from two sources.
                sql = sql & " WHERE WartungsMessdatenINSERT.FkAnlagenNr = ?"
                ' Sorted by ErfasstDatum, not by Datum as the history is, so both parts of the
                ' list follow different date columns.
                sql = sql & " ORDER BY WartungsMessdatenINSERT.ErfasstDatum ASC"

                ' Runs on the connection still open from the first query; it is not reopened.
                Dim dbCommandINSERT = New OleDbCommand(sql, dbConnectionSysaVik)
                ' Parameters belong to a command, not to the connection. This second command needs
                ' its own value for its "?", built the same way as the first.
                dbCommandINSERT.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))


                ' When the history had rows, its loop called Read until it returned False. All
                ' history rows were therefore consumed before this second reader starts.
                Dim dbDataReaderInsert As OleDbDataReader

                ' The second query executes here. A failure at this point, such as a missing
                ' ErfasstDatum column used in ORDER BY, leaves the complete history in the list,
                ' adds no row of this table and still ends in the error message.
                dbDataReaderInsert = dbCommandINSERT.ExecuteReader

                ' With no matching rows the list ends with the history alone. An installation with
                ' neither history nor INSERT rows yields an empty list and no message at all.
                If dbDataReaderInsert.HasRows Then
                    ' Each Read gives the next row by ascending ErfasstDatum. With five history
                    ' entries and two INSERT rows the list grows to seven, with the INSERT entries
                    ' at indexes 5 and 6.
                    Do While dbDataReaderInsert.Read

                        ' Marks the row as coming from WartungsMessdatenINSERT. This lets callers
                        ' separate it from history rows that carry identical field values.
                        Dim tmpMessdaten As New cls_W2Messdaten(cls_W2Messdaten.eHerkunftstyp.INSERT_MobMonteur)

                        ' in der INSERT-Tabelle befinden sich Daten zum Bearbeiten einer Wartung; sie trägt die Montageauftragsnummer
                        If Not dbDataReaderInsert("WMGuid") Is DBNull.Value Then tmpMessdaten._INSERTGuid = dbDataReaderInsert("WMGuid").ToString
                        ' These two fields are set only for rows of the INSERT table; history rows
                        ' never get values for them here. The INSERT table therefore needs WMGuid
                        ' and WMMontageauftragsnummer in addition to every column read from the
                        ' history table.
                        If Not dbDataReaderInsert("WMMontageauftragsnummer") Is DBNull.Value Then tmpMessdaten._INSERTMontageauftragsnummer = dbDataReaderInsert("WMMontageauftragsnummer").ToString

                        ' Rows are not matched against the history. An Id that also occurs in
                        ' WartungsMessdaten yields two list entries, told apart only by their
                        ' origin and Guid.
                        If Not dbDataReaderInsert("Id") Is DBNull.Value Then tmpMessdaten.Id = Integer.Parse(dbDataReaderInsert("Id").ToString)
                        ' From here the mapping repeats the history loop column for column,
                        ' reading through dbDataReaderInsert. A column added to or removed from
                        ' one loop must be changed in the other as well, or the two kinds of
                        ' entries are filled differently. One INSERT row reads 124 columns: the
                        ' 122 of the history loop plus WMGuid and WMMontageauftragsnummer.
                        If Not dbDataReaderInsert("FkAnlagenNr") Is DBNull.Value Then tmpMessdaten.fkAnlagenNr = dbDataReaderInsert("FkAnlagenNr").ToString
                        ' Art is again taken as text. Entries of both parts with the same Art are
                        ' not grouped, since the list keeps only the query order.
                        If Not dbDataReaderInsert("Art") Is DBNull.Value Then tmpMessdaten.Art = dbDataReaderInsert("Art").ToString
                        ' Datum is copied but is not this part's sort key. Two INSERT rows ordered
                        ' by ErfasstDatum can carry Datum values that run backwards, and an INSERT
                        ' row can carry an earlier Datum than the last history row.
                        If Not dbDataReaderInsert("Datum") Is DBNull.Value Then tmpMessdaten.Datum = Date.Parse(dbDataReaderInsert("Datum").ToString)
                        ' Benutzer and Beschreibung come from the INSERT row only. A value missing
                        ' here is not filled in from a history row with the same Id.
                        If Not dbDataReaderInsert("Benutzer") Is DBNull.Value Then tmpMessdaten.Benutzer = dbDataReaderInsert("Benutzer").ToString
                        If Not dbDataReaderInsert("Beschreibung") Is DBNull.Value Then tmpMessdaten.Beschreibung = dbDataReaderInsert("Beschreibung").ToString

                        ' Herkunft and HerkunftId come from the table as stored. The entry is
                        ' marked as INSERT by the origin kind set in the constructor, not by these
                        ' fields.
                        If Not dbDataReaderInsert("Herkunft") Is DBNull.Value Then tmpMessdaten.Herkunft = dbDataReaderInsert("Herkunft").ToString
                        If Not dbDataReaderInsert("HerkunftId") Is DBNull.Value Then tmpMessdaten.HerkunftId = dbDataReaderInsert("HerkunftId").ToString

                        ' In every line of this loop both the Null test and the value are taken
                        ' from dbDataReaderInsert, so each field reflects the current INSERT row.
                        If Not dbDataReaderInsert("MesswertTyp01") Is DBNull.Value Then tmpMessdaten.MesswertTyp01 = dbDataReaderInsert("MesswertTyp01").ToString
                        If Not dbDataReaderInsert("Messwert01") Is DBNull.Value Then tmpMessdaten.Messwert01 = dbDataReaderInsert("Messwert01").ToString
                        If Not dbDataReaderInsert("MesswertZuvor01") Is DBNull.Value Then tmpMessdaten.MesswertZuvor01 = dbDataReaderInsert("MesswertZuvor01").ToString

                        If Not dbDataReaderInsert("MesswertTyp02") Is DBNull.Value Then tmpMessdaten.MesswertTyp02 = dbDataReaderInsert("MesswertTyp02").ToString
                        If Not dbDataReaderInsert("Messwert02") Is DBNull.Value Then tmpMessdaten.Messwert02 = dbDataReaderInsert("Messwert02").ToString
                        ' The INSERT table needs MesswertZuvor columns for slots 01 to 10 as well.
                        ' Each is read by name, and a missing one throws like any other column.
                        If Not dbDataReaderInsert("MesswertZuvor02") Is DBNull.Value Then tmpMessdaten.MesswertZuvor02 = dbDataReaderInsert("MesswertZuvor02").ToString

                        If Not dbDataReaderInsert("MesswertTyp03") Is DBNull.Value Then tmpMessdaten.MesswertTyp03 = dbDataReaderInsert("MesswertTyp03").ToString
                        If Not dbDataReaderInsert("Messwert03") Is DBNull.Value Then tmpMessdaten.Messwert03 = dbDataReaderInsert("Messwert03").ToString
                        If Not dbDataReaderInsert("MesswertZuvor03") Is DBNull.Value Then tmpMessdaten.MesswertZuvor03 = dbDataReaderInsert("MesswertZuvor03").ToString

                        If Not dbDataReaderInsert("MesswertTyp04") Is DBNull.Value Then tmpMessdaten.MesswertTyp04 = dbDataReaderInsert("MesswertTyp04").ToString
                        If Not dbDataReaderInsert("Messwert04") Is DBNull.Value Then tmpMessdaten.Messwert04 = dbDataReaderInsert("Messwert04").ToString
                        If Not dbDataReaderInsert("MesswertZuvor04") Is DBNull.Value Then tmpMessdaten.MesswertZuvor04 = dbDataReaderInsert("MesswertZuvor04").ToString

                        ' An error in any slot column here loses only the current INSERT row and
                        ' those after it. History rows and earlier INSERT rows stay in the list.
                        If Not dbDataReaderInsert("MesswertTyp05") Is DBNull.Value Then tmpMessdaten.MesswertTyp05 = dbDataReaderInsert("MesswertTyp05").ToString
                        If Not dbDataReaderInsert("Messwert05") Is DBNull.Value Then tmpMessdaten.Messwert05 = dbDataReaderInsert("Messwert05").ToString
                        If Not dbDataReaderInsert("MesswertZuvor05") Is DBNull.Value Then tmpMessdaten.MesswertZuvor05 = dbDataReaderInsert("MesswertZuvor05").ToString

                        If Not dbDataReaderInsert("MesswertTyp06") Is DBNull.Value Then tmpMessdaten.MesswertTyp06 = dbDataReaderInsert("MesswertTyp06").ToString
                        If Not dbDataReaderInsert("Messwert06") Is DBNull.Value Then tmpMessdaten.Messwert06 = dbDataReaderInsert("Messwert06").ToString
                        If Not dbDataReaderInsert("MesswertZuvor06") Is DBNull.Value Then tmpMessdaten.MesswertZuvor06 = dbDataReaderInsert("MesswertZuvor06").ToString

                        If Not dbDataReaderInsert("MesswertTyp07") Is DBNull.Value Then tmpMessdaten.MesswertTyp07 = dbDataReaderInsert("MesswertTyp07").ToString
                        If Not dbDataReaderInsert("Messwert07") Is DBNull.Value Then tmpMessdaten.Messwert07 = dbDataReaderInsert("Messwert07").ToString
                        ' Slot 07 and the other slots map index to index exactly as in the history
                        ' loop, so slot n of an entry means the same columns whichever table it
                        ' came from.
                        If Not dbDataReaderInsert("MesswertZuvor07") Is DBNull.Value Then tmpMessdaten.MesswertZuvor07 = dbDataReaderInsert("MesswertZuvor07").ToString

                        If Not dbDataReaderInsert("MesswertTyp08") Is DBNull.Value Then tmpMessdaten.MesswertTyp08 = dbDataReaderInsert("MesswertTyp08").ToString
                        If Not dbDataReaderInsert("Messwert08") Is DBNull.Value Then tmpMessdaten.Messwert08 = dbDataReaderInsert("Messwert08").ToString
                        If Not dbDataReaderInsert("MesswertZuvor08") Is DBNull.Value Then tmpMessdaten.MesswertZuvor08 = dbDataReaderInsert("MesswertZuvor08").ToString

                        If Not dbDataReaderInsert("MesswertTyp09") Is DBNull.Value Then tmpMessdaten.MesswertTyp09 = dbDataReaderInsert("MesswertTyp09").ToString
                        If Not dbDataReaderInsert("Messwert09") Is DBNull.Value Then tmpMessdaten.Messwert09 = dbDataReaderInsert("Messwert09").ToString
                        If Not dbDataReaderInsert("MesswertZuvor09") Is DBNull.Value Then tmpMessdaten.MesswertZuvor09 = dbDataReaderInsert("MesswertZuvor09").ToString

                        If Not dbDataReaderInsert("MesswertTyp10") Is DBNull.Value Then tmpMessdaten.MesswertTyp10 = dbDataReaderInsert("MesswertTyp10").ToString
                        If Not dbDataReaderInsert("Messwert10") Is DBNull.Value Then tmpMessdaten.Messwert10 = dbDataReaderInsert("Messwert10").ToString
                        If Not dbDataReaderInsert("MesswertZuvor10") Is DBNull.Value Then tmpMessdaten.MesswertZuvor10 = dbDataReaderInsert("MesswertZuvor10").ToString

                        ' ErfasstUser is taken from the INSERT row itself. Nothing links it to the
                        ' history rows of the same installation.
                        If Not dbDataReaderInsert("ErfasstUser") Is DBNull.Value Then tmpMessdaten.ErfasstUser = dbDataReaderInsert("ErfasstUser").ToString
                        ' This is the sort key of this part. The database orders by the full
                        ' stored value, while ToString and Date.Parse drop fractions of a second.
                        ' Two rows can therefore come back with equal ErfasstDatum, still in the
                        ' database's order.
                        If Not dbDataReaderInsert("ErfasstDatum") Is DBNull.Value Then tmpMessdaten.ErfasstDatum = Date.Parse(dbDataReaderInsert("ErfasstDatum").ToString)
                        If Not dbDataReaderInsert("GeaendertUser") Is DBNull.Value Then tmpMessdaten.GeaendertUser = dbDataReaderInsert("GeaendertUser").ToString
                        ' A GeaendertDatum that fails to parse ends the whole load at this row,
                        ' even though only the change stamp is affected.
                        If Not dbDataReaderInsert("GeaendertDatum") Is DBNull.Value Then tmpMessdaten.GeaendertDatum = Date.Parse(dbDataReaderInsert("GeaendertDatum").ToString)

                        ' Slots 11 to 50 again take two columns each, the same 80 columns as in
                        ' the history loop.
                        If Not dbDataReaderInsert("MesswertTyp11") Is DBNull.Value Then tmpMessdaten.MesswertTyp11 = dbDataReaderInsert("MesswertTyp11").ToString
                        If Not dbDataReaderInsert("Messwert11") Is DBNull.Value Then tmpMessdaten.Messwert11 = dbDataReaderInsert("Messwert11").ToString

                        If Not dbDataReaderInsert("MesswertTyp12") Is DBNull.Value Then tmpMessdaten.MesswertTyp12 = dbDataReaderInsert("MesswertTyp12").ToString
                        If Not dbDataReaderInsert("Messwert12") Is DBNull.Value Then tmpMessdaten.Messwert12 = dbDataReaderInsert("Messwert12").ToString

                        If Not dbDataReaderInsert("MesswertTyp13") Is DBNull.Value Then tmpMessdaten.MesswertTyp13 = dbDataReaderInsert("MesswertTyp13").ToString
                        If Not dbDataReaderInsert("Messwert13") Is DBNull.Value Then tmpMessdaten.Messwert13 = dbDataReaderInsert("Messwert13").ToString

                        If Not dbDataReaderInsert("MesswertTyp14") Is DBNull.Value Then tmpMessdaten.MesswertTyp14 = dbDataReaderInsert("MesswertTyp14").ToString
                        If Not dbDataReaderInsert("Messwert14") Is DBNull.Value Then tmpMessdaten.Messwert14 = dbDataReaderInsert("Messwert14").ToString

                        If Not dbDataReaderInsert("MesswertTyp15") Is DBNull.Value Then tmpMessdaten.MesswertTyp15 = dbDataReaderInsert("MesswertTyp15").ToString
                        If Not dbDataReaderInsert("Messwert15") Is DBNull.Value Then tmpMessdaten.Messwert15 = dbDataReaderInsert("Messwert15").ToString

                        If Not dbDataReaderInsert("MesswertTyp16") Is DBNull.Value Then tmpMessdaten.MesswertTyp16 = dbDataReaderInsert("MesswertTyp16").ToString
                        If Not dbDataReaderInsert("Messwert16") Is DBNull.Value Then tmpMessdaten.Messwert16 = dbDataReaderInsert("Messwert16").ToString

                        If Not dbDataReaderInsert("MesswertTyp17") Is DBNull.Value Then tmpMessdaten.MesswertTyp17 = dbDataReaderInsert("MesswertTyp17").ToString
                        If Not dbDataReaderInsert("Messwert17") Is DBNull.Value Then tmpMessdaten.Messwert17 = dbDataReaderInsert("Messwert17").ToString

                        If Not dbDataReaderInsert("MesswertTyp18") Is DBNull.Value Then tmpMessdaten.MesswertTyp18 = dbDataReaderInsert("MesswertTyp18").ToString
                        If Not dbDataReaderInsert("Messwert18") Is DBNull.Value Then tmpMessdaten.Messwert18 = dbDataReaderInsert("Messwert18").ToString

                        If Not dbDataReaderInsert("MesswertTyp19") Is DBNull.Value Then tmpMessdaten.MesswertTyp19 = dbDataReaderInsert("MesswertTyp19").ToString
                        If Not dbDataReaderInsert("Messwert19") Is DBNull.Value Then tmpMessdaten.Messwert19 = dbDataReaderInsert("Messwert19").ToString

                        If Not dbDataReaderInsert("MesswertTyp20") Is DBNull.Value Then tmpMessdaten.MesswertTyp20 = dbDataReaderInsert("MesswertTyp20").ToString
                        If Not dbDataReaderInsert("Messwert20") Is DBNull.Value Then tmpMessdaten.Messwert20 = dbDataReaderInsert("Messwert20").ToString


                        ' If the INSERT table lacks a slot column from here on, for example
                        ' MesswertTyp21, the first INSERT row fails at this line and the list ends
                        ' with the history alone.
                        If Not dbDataReaderInsert("MesswertTyp21") Is DBNull.Value Then tmpMessdaten.MesswertTyp21 = dbDataReaderInsert("MesswertTyp21").ToString
                        If Not dbDataReaderInsert("Messwert21") Is DBNull.Value Then tmpMessdaten.Messwert21 = dbDataReaderInsert("Messwert21").ToString

                        If Not dbDataReaderInsert("MesswertTyp22") Is DBNull.Value Then tmpMessdaten.MesswertTyp22 = dbDataReaderInsert("MesswertTyp22").ToString
                        If Not dbDataReaderInsert("Messwert22") Is DBNull.Value Then tmpMessdaten.Messwert22 = dbDataReaderInsert("Messwert22").ToString

                        If Not dbDataReaderInsert("MesswertTyp23") Is DBNull.Value Then tmpMessdaten.MesswertTyp23 = dbDataReaderInsert("MesswertTyp23").ToString
                        If Not dbDataReaderInsert("Messwert23") Is DBNull.Value Then tmpMessdaten.Messwert23 = dbDataReaderInsert("Messwert23").ToString

                        If Not dbDataReaderInsert("MesswertTyp24") Is DBNull.Value Then tmpMessdaten.MesswertTyp24 = dbDataReaderInsert("MesswertTyp24").ToString
                        If Not dbDataReaderInsert("Messwert24") Is DBNull.Value Then tmpMessdaten.Messwert24 = dbDataReaderInsert("Messwert24").ToString

                        If Not dbDataReaderInsert("MesswertTyp25") Is DBNull.Value Then tmpMessdaten.MesswertTyp25 = dbDataReaderInsert("MesswertTyp25").ToString
                        If Not dbDataReaderInsert("Messwert25") Is DBNull.Value Then tmpMessdaten.Messwert25 = dbDataReaderInsert("Messwert25").ToString

                        If Not dbDataReaderInsert("MesswertTyp26") Is DBNull.Value Then tmpMessdaten.MesswertTyp26 = dbDataReaderInsert("MesswertTyp26").ToString
                        If Not dbDataReaderInsert("Messwert26") Is DBNull.Value Then tmpMessdaten.Messwert26 = dbDataReaderInsert("Messwert26").ToString

                        If Not dbDataReaderInsert("MesswertTyp27") Is DBNull.Value Then tmpMessdaten.MesswertTyp27 = dbDataReaderInsert("MesswertTyp27").ToString
                        ' Every non-Null column of an INSERT row is fetched twice by name, once
                        ' for the test and once for the value. A fully filled row of 124 columns
                        ' therefore costs 248 lookups.
                        If Not dbDataReaderInsert("Messwert27") Is DBNull.Value Then tmpMessdaten.Messwert27 = dbDataReaderInsert("Messwert27").ToString

                        If Not dbDataReaderInsert("MesswertTyp28") Is DBNull.Value Then tmpMessdaten.MesswertTyp28 = dbDataReaderInsert("MesswertTyp28").ToString
                        If Not dbDataReaderInsert("Messwert28") Is DBNull.Value Then tmpMessdaten.Messwert28 = dbDataReaderInsert("Messwert28").ToString

                        If Not dbDataReaderInsert("MesswertTyp29") Is DBNull.Value Then tmpMessdaten.MesswertTyp29 = dbDataReaderInsert("MesswertTyp29").ToString
                        If Not dbDataReaderInsert("Messwert29") Is DBNull.Value Then tmpMessdaten.Messwert29 = dbDataReaderInsert("Messwert29").ToString

                        If Not dbDataReaderInsert("MesswertTyp30") Is DBNull.Value Then tmpMessdaten.MesswertTyp30 = dbDataReaderInsert("MesswertTyp30").ToString
                        If Not dbDataReaderInsert("Messwert30") Is DBNull.Value Then tmpMessdaten.Messwert30 = dbDataReaderInsert("Messwert30").ToString

                        ' The INSERT value of a slot does not replace the history value of that
                        ' slot in any entry. Each INSERT row becomes a complete object of its own,
                        ' built only from its own columns.
                        If Not dbDataReaderInsert("MesswertTyp31") Is DBNull.Value Then tmpMessdaten.MesswertTyp31 = dbDataReaderInsert("MesswertTyp31").ToString
                        If Not dbDataReaderInsert("Messwert31") Is DBNull.Value Then tmpMessdaten.Messwert31 = dbDataReaderInsert("Messwert31").ToString

                        If Not dbDataReaderInsert("MesswertTyp32") Is DBNull.Value Then tmpMessdaten.MesswertTyp32 = dbDataReaderInsert("MesswertTyp32").ToString
                        If Not dbDataReaderInsert("Messwert32") Is DBNull.Value Then tmpMessdaten.Messwert32 = dbDataReaderInsert("Messwert32").ToString

                        If Not dbDataReaderInsert("MesswertTyp33") Is DBNull.Value Then tmpMessdaten.MesswertTyp33 = dbDataReaderInsert("MesswertTyp33").ToString
                        If Not dbDataReaderInsert("Messwert33") Is DBNull.Value Then tmpMessdaten.Messwert33 = dbDataReaderInsert("Messwert33").ToString

                        If Not dbDataReaderInsert("MesswertTyp34") Is DBNull.Value Then tmpMessdaten.MesswertTyp34 = dbDataReaderInsert("MesswertTyp34").ToString
                        If Not dbDataReaderInsert("Messwert34") Is DBNull.Value Then tmpMessdaten.Messwert34 = dbDataReaderInsert("Messwert34").ToString

                        ' The INSERT table must hold all fifty type columns and all fifty value
                        ' columns, just as the history table does, for any of its rows to load.
                        If Not dbDataReaderInsert("MesswertTyp35") Is DBNull.Value Then tmpMessdaten.MesswertTyp35 = dbDataReaderInsert("MesswertTyp35").ToString
                        If Not dbDataReaderInsert("Messwert35") Is DBNull.Value Then tmpMessdaten.Messwert35 = dbDataReaderInsert("Messwert35").ToString

                        If Not dbDataReaderInsert("MesswertTyp36") Is DBNull.Value Then tmpMessdaten.MesswertTyp36 = dbDataReaderInsert("MesswertTyp36").ToString
                        If Not dbDataReaderInsert("Messwert36") Is DBNull.Value Then tmpMessdaten.Messwert36 = dbDataReaderInsert("Messwert36").ToString

                        If Not dbDataReaderInsert("MesswertTyp37") Is DBNull.Value Then tmpMessdaten.MesswertTyp37 = dbDataReaderInsert("MesswertTyp37").ToString
                        If Not dbDataReaderInsert("Messwert37") Is DBNull.Value Then tmpMessdaten.Messwert37 = dbDataReaderInsert("Messwert37").ToString

                        If Not dbDataReaderInsert("MesswertTyp38") Is DBNull.Value Then tmpMessdaten.MesswertTyp38 = dbDataReaderInsert("MesswertTyp38").ToString
                        If Not dbDataReaderInsert("Messwert38") Is DBNull.Value Then tmpMessdaten.Messwert38 = dbDataReaderInsert("Messwert38").ToString

                        If Not dbDataReaderInsert("MesswertTyp39") Is DBNull.Value Then tmpMessdaten.MesswertTyp39 = dbDataReaderInsert("MesswertTyp39").ToString
                        If Not dbDataReaderInsert("Messwert39") Is DBNull.Value Then tmpMessdaten.Messwert39 = dbDataReaderInsert("Messwert39").ToString

                        If Not dbDataReaderInsert("MesswertTyp40") Is DBNull.Value Then tmpMessdaten.MesswertTyp40 = dbDataReaderInsert("MesswertTyp40").ToString
                        If Not dbDataReaderInsert("Messwert40") Is DBNull.Value Then tmpMessdaten.Messwert40 = dbDataReaderInsert("Messwert40").ToString

                        ' Each property is assigned at most once per row, on an object created
                        ' fresh for every row, so no value from an earlier INSERT row carries over
                        ' into this one.
                        If Not dbDataReaderInsert("MesswertTyp41") Is DBNull.Value Then tmpMessdaten.MesswertTyp41 = dbDataReaderInsert("MesswertTyp41").ToString
                        If Not dbDataReaderInsert("Messwert41") Is DBNull.Value Then tmpMessdaten.Messwert41 = dbDataReaderInsert("Messwert41").ToString

                        If Not dbDataReaderInsert("MesswertTyp42") Is DBNull.Value Then tmpMessdaten.MesswertTyp42 = dbDataReaderInsert("MesswertTyp42").ToString
                        If Not dbDataReaderInsert("Messwert42") Is DBNull.Value Then tmpMessdaten.Messwert42 = dbDataReaderInsert("Messwert42").ToString

                        If Not dbDataReaderInsert("MesswertTyp43") Is DBNull.Value Then tmpMessdaten.MesswertTyp43 = dbDataReaderInsert("MesswertTyp43").ToString
                        If Not dbDataReaderInsert("Messwert43") Is DBNull.Value Then tmpMessdaten.Messwert43 = dbDataReaderInsert("Messwert43").ToString

                        If Not dbDataReaderInsert("MesswertTyp44") Is DBNull.Value Then tmpMessdaten.MesswertTyp44 = dbDataReaderInsert("MesswertTyp44").ToString
                        If Not dbDataReaderInsert("Messwert44") Is DBNull.Value Then tmpMessdaten.Messwert44 = dbDataReaderInsert("Messwert44").ToString

                        If Not dbDataReaderInsert("MesswertTyp45") Is DBNull.Value Then tmpMessdaten.MesswertTyp45 = dbDataReaderInsert("MesswertTyp45").ToString
                        If Not dbDataReaderInsert("Messwert45") Is DBNull.Value Then tmpMessdaten.Messwert45 = dbDataReaderInsert("Messwert45").ToString

                        If Not dbDataReaderInsert("MesswertTyp46") Is DBNull.Value Then tmpMessdaten.MesswertTyp46 = dbDataReaderInsert("MesswertTyp46").ToString
                        If Not dbDataReaderInsert("Messwert46") Is DBNull.Value Then tmpMessdaten.Messwert46 = dbDataReaderInsert("Messwert46").ToString

                        If Not dbDataReaderInsert("MesswertTyp47") Is DBNull.Value Then tmpMessdaten.MesswertTyp47 = dbDataReaderInsert("MesswertTyp47").ToString
                        If Not dbDataReaderInsert("Messwert47") Is DBNull.Value Then tmpMessdaten.Messwert47 = dbDataReaderInsert("Messwert47").ToString

                        If Not dbDataReaderInsert("MesswertTyp48") Is DBNull.Value Then tmpMessdaten.MesswertTyp48 = dbDataReaderInsert("MesswertTyp48").ToString
                        ' Slot 48 and its neighbours follow the history loop exactly. A change
                        ' made to only one loop would show only in entries of one origin.
                        If Not dbDataReaderInsert("Messwert48") Is DBNull.Value Then tmpMessdaten.Messwert48 = dbDataReaderInsert("Messwert48").ToString

                        If Not dbDataReaderInsert("MesswertTyp49") Is DBNull.Value Then tmpMessdaten.MesswertTyp49 = dbDataReaderInsert("MesswertTyp49").ToString
                        If Not dbDataReaderInsert("Messwert49") Is DBNull.Value Then tmpMessdaten.Messwert49 = dbDataReaderInsert("Messwert49").ToString

                        If Not dbDataReaderInsert("MesswertTyp50") Is DBNull.Value Then tmpMessdaten.MesswertTyp50 = dbDataReaderInsert("MesswertTyp50").ToString
                        ' Messwert50 is the last column of an INSERT row. Once it is read, the row
                        ' is complete, and the Add below places it after every earlier entry.
                        If Not dbDataReaderInsert("Messwert50") Is DBNull.Value Then tmpMessdaten.Messwert50 = dbDataReaderInsert("Messwert50").ToString

                        ' Rows of the second table are appended after all history rows and are
                        ' never interleaved with them.
                        lMessdaten.Add(tmpMessdaten)

                    Loop


                End If

            End Using


        Catch ex As Exception

            ' Both tables are named because the failure can come from either query. The provider's
            ' message is appended unchanged.
            Dim sMessage As String = "Fehler beim Zugriff auf die W2-Messdaten/W2-MessdatenINSERT." & _
                    " Systemmeldung: " & ex.Message

            ' Shown modally inside the Catch, so the call blocks until the user closes the box.
            ' The exception is not rethrown, so callers see only a shorter or empty list.
            MessageBox.Show(sMessage, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

        ' This line is reached both after success and after the Catch. The list may therefore be
        ' complete, partial or empty.
        Return lMessdaten

    End Function


End Class
