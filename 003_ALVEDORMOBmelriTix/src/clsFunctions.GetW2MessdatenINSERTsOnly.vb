' Reads the captured measurement rows for one installation number and one assembly order number
' from a local Jet database table. Each row becomes a cls_W2Messdaten object tagged with the
' INSERT_MobMonteur origin type. The single shared function opens its own connection, runs one
' parameterised SELECT sorted by capture date, copies each non-NULL column into the matching
' property, and returns the collected list. No state is kept between calls, so calls need no
' particular order. Any error, from opening the file to parsing a column, is shown to the user in
' a message box instead of being thrown, and the caller receives whatever rows were collected up
' to that point.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.IO.File
Imports System.Security.Cryptography

Partial Public Class clsFunctions



#Region "SubArbeiten: W2 - Messdaten"


#Region "MONTEUR (W2-Messdaten)"


    ''' <summary>
    ''' Both arguments are matched by plain equality in SQL. The result is a new list on every call,
    ''' ordered by ErfasstDatum ascending. It is empty when nothing matches or when the connection
    ''' fails before the first row is read.
    ''' </summary>
    Public Shared Function getW2MessdatenINSERTsOnly(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As List(Of cls_W2Messdaten)

        ' Declared outside the Try so the Return after the Catch can still reach it. Rows added
        ' before an exception stay in it, so a failure partway through gives a partial list rather
        ' than none.
        Dim listW2Messdaten As New List(Of cls_W2Messdaten)

        ' The connection uses the Jet 4.0 OLE DB provider. Its data source is the plain
        ' concatenation of the two shared path values with no separator inserted, so the first
        ' value must already end with a directory separator for the file to be found.
        Dim objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Try

            ' Open is called before the Using block starts. An error here, such as a missing or
            ' locked database file, goes straight to the Catch, and the method returns the still
            ' empty list.
            objConnection.Open()

            ' Leaving this block disposes the connection, which also ends the reader opened on it.
            ' This happens both on normal exit and when an exception inside the block jumps to the
            ' Catch.
            Using objConnection
                ' Selects every column with the star. The per-column code below looks columns up
                ' by name, so a column renamed or dropped in the table makes its lookup throw,
                ' which ends reading through the Catch.
                Dim sSQL = "SELECT WartungsMessdatenINSERT.* FROM WartungsMessdatenINSERT"
                sSQL &= " WHERE WartungsMessdatenINSERT.FkAnlagenNr = ?"
                sSQL &= " AND WartungsMessdatenINSERT.WMMontageauftragsnummer = ?"
                sSQL &= " ORDER BY WartungsMessdatenINSERT.ErfasstDatum ASC"
                ' The command text uses positional question-mark placeholders, which is what the
                ' OleDb provider expects. The values are bound as parameters rather than pasted
                ' into the text, so quotes in an order number cannot change the statement.
                Dim objDBCommand = New OleDbCommand(sSQL, objConnection)
                ' OleDb ignores the parameter name and binds strictly by the order of the Add
                ' calls, so this call must stay first to fill the FkAnlagenNr placeholder. A
                ' Nothing argument becomes an empty string, and the query then matches only rows
                ' whose column holds an empty string, because NULL = '' is never true in SQL. For
                ' example, sAnlagenNr = Nothing with sMontageauftragsnummer = "4711" binds '' and
                ' '4711', and rows with a NULL FkAnlagenNr are not returned.
                objDBCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, String.Empty))
                ' The second placeholder binds to WMMontageauftragsnummer. Swapping these two Add
                ' calls would compare each value against the other column and return wrong rows or
                ' none, with no error raised.
                objDBCommand.Parameters.AddWithValue("@WMMontageauftragsnummer", If(sMontageauftragsnummer, String.Empty))

                ' The reader is forward-only, so each row's columns are copied in one pass before
                ' the next Read moves on.
                Dim objDBDataReader As OleDbDataReader = objDBCommand.ExecuteReader()

                ' With no matching rows the loop is skipped and the empty list is returned.
                ' Calling Read alone would give the same result.
                If objDBDataReader.HasRows Then
                    Do While objDBDataReader.Read

                        ' Every object built here is given the INSERT_MobMonteur origin through
                        ' its constructor, so every element of the returned list carries that same
                        ' origin type.
                        Dim objW2Messdaten As New cls_W2Messdaten(cls_W2Messdaten.eHerkunftstyp.INSERT_MobMonteur)

                        ' Every column below follows the same pattern: the reader item is compared
                        ' with DBNull.Value, and only a non-NULL item is converted with ToString
                        ' and assigned. A NULL column leaves the property at whatever the
                        ' constructor set. Each column is looked up by name twice, once for the
                        ' check and once for the value.
                        If objDBDataReader("WMGuid") IsNot DBNull.Value Then objW2Messdaten._INSERTGuid = objDBDataReader("WMGuid").ToString()
                        ' Because the WHERE clause requires equality, this value equals the second
                        ' argument on every returned row, or the empty string when that argument
                        ' was Nothing.
                        If objDBDataReader("WMMontageauftragsnummer") IsNot DBNull.Value Then objW2Messdaten._INSERTMontageauftragsnummer = objDBDataReader("WMMontageauftragsnummer").ToString()

                        ' Id goes through text and Integer.Parse. A value that is not a whole
                        ' number within Int32 range throws, which stops the loop, shows the
                        ' message box and leaves the list with only the rows read before this one.
                        If objDBDataReader("Id") IsNot DBNull.Value Then objW2Messdaten.Id = Integer.Parse(objDBDataReader("Id").ToString())

                        ' As with the order number, the WHERE clause makes this equal the first
                        ' argument, or the empty string, on every row.
                        If objDBDataReader("FkAnlagenNr") IsNot DBNull.Value Then objW2Messdaten.fkAnlagenNr = objDBDataReader("FkAnlagenNr").ToString()
                        If objDBDataReader("Art") IsNot DBNull.Value Then objW2Messdaten.Art = objDBDataReader("Art").ToString
                        ' The date is turned into text and parsed back with DateTime.Parse, both
                        ' under the current culture. For a date/time column the round trip keeps
                        ' the value down to the second, since the default text form drops
                        ' fractions of a second. Text that cannot be parsed throws and ends
                        ' reading through the Catch.
                        If objDBDataReader("Datum") IsNot DBNull.Value Then objW2Messdaten.Datum = DateTime.Parse(objDBDataReader("Datum").ToString)
                        If objDBDataReader("Benutzer") IsNot DBNull.Value Then objW2Messdaten.Benutzer = objDBDataReader("Benutzer").ToString
                        If objDBDataReader("Beschreibung") IsNot DBNull.Value Then objW2Messdaten.Beschreibung = objDBDataReader("Beschreibung").ToString

                        ' Herkunft and HerkunftId are both copied as text, whatever the column
                        ' type, so no parsing error can arise from them.
                        If objDBDataReader("Herkunft") IsNot DBNull.Value Then objW2Messdaten.Herkunft = objDBDataReader("Herkunft").ToString
                        If objDBDataReader("HerkunftId") IsNot DBNull.Value Then objW2Messdaten.HerkunftId = objDBDataReader("HerkunftId").ToString


                        ' Slots 01 to 10 each carry three columns: type, value and previous value.
                        ' All of them are copied as text without parsing, so any content,
                        ' including numbers with a comma as decimal separator, passes through
                        ' unchanged. These thirty assignments cannot fail on conversion, only on a
                        ' missing column name.
                        If objDBDataReader("MesswertTyp01") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp01 = objDBDataReader("MesswertTyp01").ToString
                        If objDBDataReader("Messwert01") IsNot DBNull.Value Then objW2Messdaten.Messwert01 = objDBDataReader("Messwert01").ToString
                        If objDBDataReader("MesswertZuvor01") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor01 = objDBDataReader("MesswertZuvor01").ToString
                        If objDBDataReader("MesswertTyp02") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp02 = objDBDataReader("MesswertTyp02").ToString
                        If objDBDataReader("Messwert02") IsNot DBNull.Value Then objW2Messdaten.Messwert02 = objDBDataReader("Messwert02").ToString
                        If objDBDataReader("MesswertZuvor02") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor02 = objDBDataReader("MesswertZuvor02").ToString
                        If objDBDataReader("MesswertTyp03") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp03 = objDBDataReader("MesswertTyp03").ToString
                        If objDBDataReader("Messwert03") IsNot DBNull.Value Then objW2Messdaten.Messwert03 = objDBDataReader("Messwert03").ToString
                        If objDBDataReader("MesswertZuvor03") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor03 = objDBDataReader("MesswertZuvor03").ToString
                        If objDBDataReader("MesswertTyp04") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp04 = objDBDataReader("MesswertTyp04").ToString
                        If objDBDataReader("Messwert04") IsNot DBNull.Value Then objW2Messdaten.Messwert04 = objDBDataReader("Messwert04").ToString
                        If objDBDataReader("MesswertZuvor04") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor04 = objDBDataReader("MesswertZuvor04").ToString
                        If objDBDataReader("MesswertTyp05") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp05 = objDBDataReader("MesswertTyp05").ToString
                        If objDBDataReader("Messwert05") IsNot DBNull.Value Then objW2Messdaten.Messwert05 = objDBDataReader("Messwert05").ToString
                        If objDBDataReader("MesswertZuvor05") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor05 = objDBDataReader("MesswertZuvor05").ToString
                        If objDBDataReader("MesswertTyp06") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp06 = objDBDataReader("MesswertTyp06").ToString
                        If objDBDataReader("Messwert06") IsNot DBNull.Value Then objW2Messdaten.Messwert06 = objDBDataReader("Messwert06").ToString
                        If objDBDataReader("MesswertZuvor06") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor06 = objDBDataReader("MesswertZuvor06").ToString
                        If objDBDataReader("MesswertTyp07") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp07 = objDBDataReader("MesswertTyp07").ToString
                        If objDBDataReader("Messwert07") IsNot DBNull.Value Then objW2Messdaten.Messwert07 = objDBDataReader("Messwert07").ToString
                        If objDBDataReader("MesswertZuvor07") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor07 = objDBDataReader("MesswertZuvor07").ToString
                        If objDBDataReader("MesswertTyp08") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp08 = objDBDataReader("MesswertTyp08").ToString
                        If objDBDataReader("Messwert08") IsNot DBNull.Value Then objW2Messdaten.Messwert08 = objDBDataReader("Messwert08").ToString
                        If objDBDataReader("MesswertZuvor08") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor08 = objDBDataReader("MesswertZuvor08").ToString
                        If objDBDataReader("MesswertTyp09") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp09 = objDBDataReader("MesswertTyp09").ToString
                        If objDBDataReader("Messwert09") IsNot DBNull.Value Then objW2Messdaten.Messwert09 = objDBDataReader("Messwert09").ToString
                        If objDBDataReader("MesswertZuvor09") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor09 = objDBDataReader("MesswertZuvor09").ToString
                        If objDBDataReader("MesswertTyp10") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp10 = objDBDataReader("MesswertTyp10").ToString
                        If objDBDataReader("Messwert10") IsNot DBNull.Value Then objW2Messdaten.Messwert10 = objDBDataReader("Messwert10").ToString
                        If objDBDataReader("MesswertZuvor10") IsNot DBNull.Value Then objW2Messdaten.MesswertZuvor10 = objDBDataReader("MesswertZuvor10").ToString

                        ' ErfasstDatum is also the sort key of the query, so the list order
                        ' follows these values. Rows with a NULL here keep the constructor's
                        ' default date, while still taking the position the database gave them.
                        If objDBDataReader("ErfasstUser") IsNot DBNull.Value Then objW2Messdaten.ErfasstUser = objDBDataReader("ErfasstUser").ToString()
                        If objDBDataReader("ErfasstDatum") IsNot DBNull.Value Then objW2Messdaten.ErfasstDatum = DateTime.Parse(objDBDataReader("ErfasstDatum").ToString())

                        ' GeaendertDatum goes through the same text round trip as Datum, with the
                        ' same culture and precision rules. A NULL leaves both the user and the
                        ' date at their defaults.
                        If objDBDataReader("GeaendertUser") IsNot DBNull.Value Then objW2Messdaten.GeaendertUser = objDBDataReader("GeaendertUser").ToString()
                        If objDBDataReader("GeaendertDatum") IsNot DBNull.Value Then objW2Messdaten.GeaendertDatum = DateTime.Parse(objDBDataReader("GeaendertDatum").ToString())

                        ' Slots 11 to 50 have only a type and a value column, with no
                        ' previous-value column. Code that expects a previous value for these
                        ' slots gets nothing from this method. Like the first ten slots, they are
                        ' copied as text without parsing.
                        If objDBDataReader("MesswertTyp11") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp11 = objDBDataReader("MesswertTyp11").ToString()
                        If objDBDataReader("Messwert11") IsNot DBNull.Value Then objW2Messdaten.Messwert11 = objDBDataReader("Messwert11").ToString()
                        If objDBDataReader("MesswertTyp12") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp12 = objDBDataReader("MesswertTyp12").ToString()
                        If objDBDataReader("Messwert12") IsNot DBNull.Value Then objW2Messdaten.Messwert12 = objDBDataReader("Messwert12").ToString()
                        If objDBDataReader("MesswertTyp13") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp13 = objDBDataReader("MesswertTyp13").ToString()
                        If objDBDataReader("Messwert13") IsNot DBNull.Value Then objW2Messdaten.Messwert13 = objDBDataReader("Messwert13").ToString()
                        If objDBDataReader("MesswertTyp14") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp14 = objDBDataReader("MesswertTyp14").ToString()
                        If objDBDataReader("Messwert14") IsNot DBNull.Value Then objW2Messdaten.Messwert14 = objDBDataReader("Messwert14").ToString()
                        If objDBDataReader("MesswertTyp15") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp15 = objDBDataReader("MesswertTyp15").ToString()
                        If objDBDataReader("Messwert15") IsNot DBNull.Value Then objW2Messdaten.Messwert15 = objDBDataReader("Messwert15").ToString()
                        If objDBDataReader("MesswertTyp16") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp16 = objDBDataReader("MesswertTyp16").ToString()
                        If objDBDataReader("Messwert16") IsNot DBNull.Value Then objW2Messdaten.Messwert16 = objDBDataReader("Messwert16").ToString()
                        If objDBDataReader("MesswertTyp17") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp17 = objDBDataReader("MesswertTyp17").ToString()
                        If objDBDataReader("Messwert17") IsNot DBNull.Value Then objW2Messdaten.Messwert17 = objDBDataReader("Messwert17").ToString()
                        If objDBDataReader("MesswertTyp18") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp18 = objDBDataReader("MesswertTyp18").ToString()
                        If objDBDataReader("Messwert18") IsNot DBNull.Value Then objW2Messdaten.Messwert18 = objDBDataReader("Messwert18").ToString()
                        If objDBDataReader("MesswertTyp19") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp19 = objDBDataReader("MesswertTyp19").ToString()
                        If objDBDataReader("Messwert19") IsNot DBNull.Value Then objW2Messdaten.Messwert19 = objDBDataReader("Messwert19").ToString()
                        If objDBDataReader("MesswertTyp20") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp20 = objDBDataReader("MesswertTyp20").ToString()
                        If objDBDataReader("Messwert20") IsNot DBNull.Value Then objW2Messdaten.Messwert20 = objDBDataReader("Messwert20").ToString()
                        If objDBDataReader("MesswertTyp21") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp21 = objDBDataReader("MesswertTyp21").ToString()
                        If objDBDataReader("Messwert21") IsNot DBNull.Value Then objW2Messdaten.Messwert21 = objDBDataReader("Messwert21").ToString()
                        If objDBDataReader("MesswertTyp22") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp22 = objDBDataReader("MesswertTyp22").ToString()
                        If objDBDataReader("Messwert22") IsNot DBNull.Value Then objW2Messdaten.Messwert22 = objDBDataReader("Messwert22").ToString()
                        If objDBDataReader("MesswertTyp23") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp23 = objDBDataReader("MesswertTyp23").ToString()
                        If objDBDataReader("Messwert23") IsNot DBNull.Value Then objW2Messdaten.Messwert23 = objDBDataReader("Messwert23").ToString()
                        If objDBDataReader("MesswertTyp24") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp24 = objDBDataReader("MesswertTyp24").ToString()
                        If objDBDataReader("Messwert24") IsNot DBNull.Value Then objW2Messdaten.Messwert24 = objDBDataReader("Messwert24").ToString()
                        If objDBDataReader("MesswertTyp25") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp25 = objDBDataReader("MesswertTyp25").ToString()
                        If objDBDataReader("Messwert25") IsNot DBNull.Value Then objW2Messdaten.Messwert25 = objDBDataReader("Messwert25").ToString()
                        If objDBDataReader("MesswertTyp26") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp26 = objDBDataReader("MesswertTyp26").ToString()
                        If objDBDataReader("Messwert26") IsNot DBNull.Value Then objW2Messdaten.Messwert26 = objDBDataReader("Messwert26").ToString()
                        If objDBDataReader("MesswertTyp27") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp27 = objDBDataReader("MesswertTyp27").ToString()
                        If objDBDataReader("Messwert27") IsNot DBNull.Value Then objW2Messdaten.Messwert27 = objDBDataReader("Messwert27").ToString()
                        If objDBDataReader("MesswertTyp28") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp28 = objDBDataReader("MesswertTyp28").ToString()
                        If objDBDataReader("Messwert28") IsNot DBNull.Value Then objW2Messdaten.Messwert28 = objDBDataReader("Messwert28").ToString()
                        If objDBDataReader("MesswertTyp29") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp29 = objDBDataReader("MesswertTyp29").ToString()
                        If objDBDataReader("Messwert29") IsNot DBNull.Value Then objW2Messdaten.Messwert29 = objDBDataReader("Messwert29").ToString()
                        If objDBDataReader("MesswertTyp30") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp30 = objDBDataReader("MesswertTyp30").ToString()
                        If objDBDataReader("Messwert30") IsNot DBNull.Value Then objW2Messdaten.Messwert30 = objDBDataReader("Messwert30").ToString()
                        If objDBDataReader("MesswertTyp31") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp31 = objDBDataReader("MesswertTyp31").ToString()
                        If objDBDataReader("Messwert31") IsNot DBNull.Value Then objW2Messdaten.Messwert31 = objDBDataReader("Messwert31").ToString()
                        If objDBDataReader("MesswertTyp32") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp32 = objDBDataReader("MesswertTyp32").ToString()
                        If objDBDataReader("Messwert32") IsNot DBNull.Value Then objW2Messdaten.Messwert32 = objDBDataReader("Messwert32").ToString()
                        If objDBDataReader("MesswertTyp33") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp33 = objDBDataReader("MesswertTyp33").ToString()
                        If objDBDataReader("Messwert33") IsNot DBNull.Value Then objW2Messdaten.Messwert33 = objDBDataReader("Messwert33").ToString()
                        If objDBDataReader("MesswertTyp34") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp34 = objDBDataReader("MesswertTyp34").ToString()
                        If objDBDataReader("Messwert34") IsNot DBNull.Value Then objW2Messdaten.Messwert34 = objDBDataReader("Messwert34").ToString()
                        If objDBDataReader("MesswertTyp35") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp35 = objDBDataReader("MesswertTyp35").ToString()
                        If objDBDataReader("Messwert35") IsNot DBNull.Value Then objW2Messdaten.Messwert35 = objDBDataReader("Messwert35").ToString()
                        If objDBDataReader("MesswertTyp36") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp36 = objDBDataReader("MesswertTyp36").ToString()
                        If objDBDataReader("Messwert36") IsNot DBNull.Value Then objW2Messdaten.Messwert36 = objDBDataReader("Messwert36").ToString()
                        If objDBDataReader("MesswertTyp37") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp37 = objDBDataReader("MesswertTyp37").ToString()
                        If objDBDataReader("Messwert37") IsNot DBNull.Value Then objW2Messdaten.Messwert37 = objDBDataReader("Messwert37").ToString()
                        If objDBDataReader("MesswertTyp38") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp38 = objDBDataReader("MesswertTyp38").ToString()
                        If objDBDataReader("Messwert38") IsNot DBNull.Value Then objW2Messdaten.Messwert38 = objDBDataReader("Messwert38").ToString()
                        If objDBDataReader("MesswertTyp39") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp39 = objDBDataReader("MesswertTyp39").ToString()
                        If objDBDataReader("Messwert39") IsNot DBNull.Value Then objW2Messdaten.Messwert39 = objDBDataReader("Messwert39").ToString()
                        If objDBDataReader("MesswertTyp40") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp40 = objDBDataReader("MesswertTyp40").ToString()
                        If objDBDataReader("Messwert40") IsNot DBNull.Value Then objW2Messdaten.Messwert40 = objDBDataReader("Messwert40").ToString()
                        If objDBDataReader("MesswertTyp41") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp41 = objDBDataReader("MesswertTyp41").ToString()
                        If objDBDataReader("Messwert41") IsNot DBNull.Value Then objW2Messdaten.Messwert41 = objDBDataReader("Messwert41").ToString()
                        If objDBDataReader("MesswertTyp42") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp42 = objDBDataReader("MesswertTyp42").ToString()
                        If objDBDataReader("Messwert42") IsNot DBNull.Value Then objW2Messdaten.Messwert42 = objDBDataReader("Messwert42").ToString()
                        If objDBDataReader("MesswertTyp43") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp43 = objDBDataReader("MesswertTyp43").ToString()
                        If objDBDataReader("Messwert43") IsNot DBNull.Value Then objW2Messdaten.Messwert43 = objDBDataReader("Messwert43").ToString()
                        If objDBDataReader("MesswertTyp44") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp44 = objDBDataReader("MesswertTyp44").ToString()
                        If objDBDataReader("Messwert44") IsNot DBNull.Value Then objW2Messdaten.Messwert44 = objDBDataReader("Messwert44").ToString()
                        If objDBDataReader("MesswertTyp45") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp45 = objDBDataReader("MesswertTyp45").ToString()
                        If objDBDataReader("Messwert45") IsNot DBNull.Value Then objW2Messdaten.Messwert45 = objDBDataReader("Messwert45").ToString()
                        If objDBDataReader("MesswertTyp46") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp46 = objDBDataReader("MesswertTyp46").ToString()
                        If objDBDataReader("Messwert46") IsNot DBNull.Value Then objW2Messdaten.Messwert46 = objDBDataReader("Messwert46").ToString()
                        If objDBDataReader("MesswertTyp47") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp47 = objDBDataReader("MesswertTyp47").ToString()
                        If objDBDataReader("Messwert47") IsNot DBNull.Value Then objW2Messdaten.Messwert47 = objDBDataReader("Messwert47").ToString()
                        If objDBDataReader("MesswertTyp48") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp48 = objDBDataReader("MesswertTyp48").ToString()
                        If objDBDataReader("Messwert48") IsNot DBNull.Value Then objW2Messdaten.Messwert48 = objDBDataReader("Messwert48").ToString()
                        If objDBDataReader("MesswertTyp49") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp49 = objDBDataReader("MesswertTyp49").ToString()
                        If objDBDataReader("Messwert49") IsNot DBNull.Value Then objW2Messdaten.Messwert49 = objDBDataReader("Messwert49").ToString()
                        If objDBDataReader("MesswertTyp50") IsNot DBNull.Value Then objW2Messdaten.MesswertTyp50 = objDBDataReader("MesswertTyp50").ToString()
                        If objDBDataReader("Messwert50") IsNot DBNull.Value Then objW2Messdaten.Messwert50 = objDBDataReader("Messwert50").ToString()

                        ' The object is added only after all its columns are copied. An exception
                        ' in any column therefore leaves that row out entirely, while rows added
                        ' earlier remain in the list.
                        listW2Messdaten.Add(objW2Messdaten)
                    Loop
                End If
            End Using

        Catch ex As Exception

            ' The error is shown in a modal message box with the provider's message appended, and
            ' then it is swallowed. The call blocks until the user clicks OK. Afterwards the
            ' caller cannot tell a failure from a short or empty result.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Messdaten/W2-MessdatenINSERT. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)

        End Try

        ' The same list is returned on every path: full after a clean run, partial after an error
        ' inside the loop, or empty after an error before the first row or when nothing matched.
        Return listW2Messdaten

    End Function

#End Region


#End Region


End Class
