Imports ALVEDOR.MOB.bnCOMLib.C1.C1FlexGrid
Imports C1.Win.C1FlexGrid

Imports System.Globalization.CultureInfo

#Region "bribeLix"
Partial Public Class clsFunctions

#Region "   Const"

#End Region


#Region "bnMOBWartung.mdb   -   WartMessdaten / WartMessdatenINSERT"


    ''' <summary>
    ''' Returns the WartMessdaten rows whose AnlagenNr equals the argument, earliest Datum first,
    ''' each as a cls_WartungMessdaten tagged Bestand_Hauptsystem. An empty list means no row
    ''' matched. Database errors propagate to the caller after the connection is disposed.
    ''' </summary>
    Public Shared Function getWartMessdatenBestehendeOnly(ByVal sAnlagenNr As String) As List(Of cls_WartungMessdaten)

        Dim ret As New List(Of cls_WartungMessdaten)

        ' The Jet 4.0 OLE DB provider needs an Access .mdb file. The path is a plain concatenation
        ' of Path2App_Data and FileNamebnMOBWartung, so one of the two must supply the directory
        ' separator.
        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        ' No connection is kept in a field, so each call opens the database file on its own and
        ' shares nothing with other calls except the path values.
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        ' Each loop pass assigns a new instance to this variable, so the entries added to ret
        ' never share one object.
        Dim MWartMessdaten As cls_WartungMessdaten

        ' Open is called before the Try, so a failure to open the database throws straight to the
        ' caller without passing through the Finally.
        con.Open()
        With con
            Try
                '   ---------------------------------------------------------------------------------
                '       Bestehende Messdaten aus Haupt-DB
                '           Die Daten sind bereits als URLDecoded gespeichert!
                '               -> muss nicht ein zweites mal gemacht werden!
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartMessdaten.* " & _
                       "FROM WartMessdaten " & _
                       "WHERE WartMessdaten.AnlagenNr = ? " & _
                       "ORDER BY WartMessdaten.Datum ASC"
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                ' OleDb binds '?' placeholders by position, and the name given here plays no role.
                ' A Nothing argument is sent as an empty string, so it matches rows whose
                ' AnlagenNr is '' and never rows where AnlagenNr is NULL.
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                dataReader = command.ExecuteReader()

                ' When nothing matches, ret stays empty and is returned as an empty list, not as
                ' Nothing.
                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' The constructor argument records the source table. Callers can read it
                        ' to tell existing data from INSERT data once lists are combined.
                        MWartMessdaten = New cls_WartungMessdaten(cls_WartungMessdaten.eHerkunftstyp.Bestand_Hauptsystem)

                        ' A column is copied only when it is not DBNull, so a NULL leaves the
                        ' member at whatever value the constructor gave it.
                        If dataReader("MDatenKey") IsNot System.DBNull.Value Then MWartMessdaten.MDatenKey = dataReader("MDatenKey").ToString
                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartMessdaten.AnlagenNr = dataReader("AnlagenNr").ToString
                        ' Datum goes to text and back through Date.TryParse with the current
                        ' culture. Unparsable text writes Date.MinValue into the member instead of
                        ' throwing.
                        If dataReader("Datum") IsNot System.DBNull.Value Then Date.TryParse(dataReader("Datum").ToString, MWartMessdaten.Datum)
                        If dataReader("Messdaten") IsNot System.DBNull.Value Then MWartMessdaten.Messdaten = dataReader("Messdaten").ToString

                        ' Entries are appended in reader order, so the list keeps the ORDER BY
                        ' Datum of the query.
                        ret.Add(MWartMessdaten)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

            Finally
                ' This runs on success and on exception. With no Catch, errors from ExecuteReader
                ' or the column mapping still reach the caller after the connection is released.
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With

        ' All rows were copied into plain objects inside the Try, so the returned list stays
        ' usable after the connection is closed.
        Return ret
    End Function
    ''' <summary>
    ''' Maps rows the same way as getWartMessdatenBestehendeOnly, but reads WartMessdatenINSERT. It
    ''' filters on both AnlagenNr and Montageauftragsnummer and orders by MDatenKey instead of
    ''' Datum. Objects are tagged INSERT_MobMonteur and also get Montageauftragsnummer filled.
    ''' </summary>
    Public Shared Function getWartMessdatenINSERTsOnly(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As List(Of cls_WartungMessdaten)

        Dim ret As New List(Of cls_WartungMessdaten)

        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        Dim MWartMessdaten As cls_WartungMessdaten

        con.Open()
        With con
            Try
                '   ---------------------------------------------------------------------------------
                '       INSERT-Daten aus MobFSM
                '           Die Daten sind bereits als URLDecoded gespeichert!
                '               -> muss nicht ein zweites mal gemacht werden!
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartMessdatenINSERT.* " & _
                       "FROM WartMessdatenINSERT " & _
                       "WHERE WartMessdatenINSERT.AnlagenNr = ? " & _
                       "AND WartMessdatenINSERT.Montageauftragsnummer = ? " & _
                       "ORDER BY WartMessdatenINSERT.MDatenKey ASC"
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                ' Values must be added in the same order as the '?' marks: AnlagenNr first, then
                ' Montageauftragsnummer. Swapping these two lines would compare each column with
                ' the other value, and the query would usually return nothing, without any error.
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                ' A Nothing Montageauftragsnummer becomes an empty string, so only rows with '' in
                ' that column match, not rows where it is NULL.
                command.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' The INSERT_MobMonteur tag separates these objects from those of
                        ' getWartMessdatenBestehendeOnly, which are built by the same field
                        ' mapping.
                        MWartMessdaten = New cls_WartungMessdaten(cls_WartungMessdaten.eHerkunftstyp.INSERT_MobMonteur)

                        If dataReader("MDatenKey") IsNot System.DBNull.Value Then MWartMessdaten.MDatenKey = dataReader("MDatenKey").ToString
                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartMessdaten.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Datum") IsNot System.DBNull.Value Then Date.TryParse(dataReader("Datum").ToString, MWartMessdaten.Datum)
                        If dataReader("Messdaten") IsNot System.DBNull.Value Then MWartMessdaten.Messdaten = dataReader("Messdaten").ToString

                        ' This column is read here but not in getWartMessdatenBestehendeOnly, so
                        ' only INSERT-tagged measurement objects have Montageauftragsnummer set
                        ' from the database.
                        If dataReader("Montageauftragsnummer") IsNot System.DBNull.Value Then MWartMessdaten.Montageauftragsnummer = dataReader("Montageauftragsnummer").ToString

                        ret.Add(MWartMessdaten)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

            Finally
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With

        Return ret
    End Function
#End Region

#Region "bnMOBWartung.mdb   -   WartGridMasken WartGeraete WartGeraeteINSERT WartGeraeteUPDATE"
    ''' <summary>
    ''' Returns the WartGridMasken rows with the fixed Kennung 'A' whose Name column equals the
    ''' passed AnlagenNr, in ascending Ebene order, as cls_WartungGeräteEbene objects. The argument
    ''' is compared with Name, not with an AnlagenNr column. A Nothing argument is sent as '' and
    ''' matches only rows whose Name is empty.
    ''' </summary>
    Public Shared Function getWartGeräteEbenen(ByVal sAnlagenNr As String) As List(Of cls_WartungGeräteEbene)

        Dim ret As New List(Of cls_WartungGeräteEbene)

        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        Dim MWartGeräteEbene As cls_WartungGeräteEbene

        '   ---------------------------------------------------------------------------------
        '       WartGridMasken
        '   ---------------------------------------------------------------------------------
        sSQL = "SELECT WartGridMasken.* " & _
               "FROM WartGridMasken " & _
               "WHERE WartGridMasken.Kennung = 'A' " & _
               "AND WartGridMasken.Name = ? " & _
               "ORDER BY WartGridMasken.Ebene"

        ' Unlike the other functions, the command is built before Open. That works because an
        ' OleDbCommand needs an open connection only when it executes.
        command = New System.Data.OleDb.OleDbCommand(sSQL, con)
        command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))

        con.Open()
        With con
            Try
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' cls_WartungGeräteEbene takes no source tag, because only a single table
                        ' is read here.
                        MWartGeräteEbene = New cls_WartungGeräteEbene

                        If dataReader("Name") IsNot System.DBNull.Value Then MWartGeräteEbene.Name = dataReader("Name").ToString
                        If dataReader("Kennung") IsNot System.DBNull.Value Then MWartGeräteEbene.Kennung = dataReader("Kennung").ToString
                        If dataReader("Beschreibung") IsNot System.DBNull.Value Then MWartGeräteEbene.Beschreibung = dataReader("Beschreibung").ToString
                        If dataReader("SpaltenDef") IsNot System.DBNull.Value Then MWartGeräteEbene.SpaltenDef = dataReader("SpaltenDef").ToString
                        ' ZeilenHoehe, idWartGridMasken and Ebene are read as text and parsed with
                        ' Integer.TryParse. Text such as '12.5' fails to parse and writes 0 into
                        ' the member rather than throwing.
                        If dataReader("ZeilenHoehe") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("ZeilenHoehe").ToString, MWartGeräteEbene.ZeilenHoehe)

                        If dataReader("idWartGridMasken") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGridMasken").ToString, MWartGeräteEbene.idWartGridMasken)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGeräteEbene.Ebene)
                        If dataReader("EbeneBeschr") IsNot System.DBNull.Value Then MWartGeräteEbene.EbeneBeschr = dataReader("EbeneBeschr").ToString

                        ' The Erfasst and Geaendert columns follow the same rules: NULL keeps the
                        ' constructor value, and unparsable date text becomes Date.MinValue.
                        If dataReader("ErfasstUser") IsNot System.DBNull.Value Then MWartGeräteEbene.ErfasstUser = dataReader("ErfasstUser").ToString
                        If dataReader("ErfasstDatum") IsNot System.DBNull.Value Then Date.TryParse(dataReader("ErfasstDatum").ToString, MWartGeräteEbene.ErfasstDatum)
                        If dataReader("GeaendertUser") IsNot System.DBNull.Value Then MWartGeräteEbene.GeaendertUser = dataReader("GeaendertUser").ToString
                        If dataReader("GeaendertDatum") IsNot System.DBNull.Value Then Date.TryParse(dataReader("GeaendertDatum").ToString, MWartGeräteEbene.GeaendertDatum)

                        ret.Add(MWartGeräteEbene)
                    Loop
                End If
            Finally
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With
        ' The list is in Ebene order because of the ORDER BY, and rows with equal Ebene come in
        ' the order the database returns them.
        Return ret

    End Function

    ''' <summary>
    ''' Builds the device list for one Ebene and AnlagenNr in three passes over one connection:
    ''' existing WartGeraete rows, then WartGeraeteINSERT rows appended after them, then
    ''' WartGeraeteUPDATE rows applied to the existing entries. The result lists existing devices in
    ''' SortIndex order, then inserted devices in SortIndex order. Update rows only change or remove
    ''' entries and never add any. Unlike the *Only functions, neither the INSERT pass nor the
    ''' UPDATE pass filters on Montageauftragsnummer.
    ''' </summary>
    Public Shared Function getWartGeräte(ByVal iEbene As Integer, _
                                         ByVal sAnlagenNr As String) As List(Of cls_WartungGerät)
        Dim ret As New List(Of cls_WartungGerät)

        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        Dim MWartGerät As cls_WartungGerät

        ' One connection serves all three passes. The Finally below closes it whichever pass
        ' fails.
        con.Open()
        With con
            Try
                '   ---------------------------------------------------------------------------------
                '       Bestehende Geräte aus Haupt-DB
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartGeraete.* " & _
                       "FROM WartGeraete " & _
                       "WHERE WartGeraete.Ebene = " & iEbene.ToString & " " & _
                       "AND WartGeraete.AnlagenNr = ? " & _
                       "ORDER BY WartGeraete.SortIndex"
                ' iEbene is an Integer, so the concatenated text is only digits, for example
                ' 'WartGeraete.Ebene = 2 '. AnlagenNr is the only '?' and therefore the only
                ' parameter.
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' These entries are tagged Bestand_Hauptsystem. The UPDATE pass below
                        ' matches only entries that carry this tag.
                        MWartGerät = New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem)

                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartGerät.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Geraetedaten") IsNot System.DBNull.Value Then MWartGerät.Geraetedaten = dataReader("Geraetedaten").ToString

                        If dataReader("Bauteil") IsNot System.DBNull.Value Then MWartGerät.Bauteil = dataReader("Bauteil").ToString

                        If dataReader("Hersteller") IsNot System.DBNull.Value Then MWartGerät.Hersteller = dataReader("Hersteller").ToString

                        If dataReader("Type") IsNot System.DBNull.Value Then MWartGerät.Type = dataReader("Type").ToString
                        If dataReader("SerienNr") IsNot System.DBNull.Value Then MWartGerät.SerienNr = dataReader("SerienNr").ToString
                        ' Baujahr stays text, while Ebene, SortIndex and idWartGeraete are parsed
                        ' to integers.
                        If dataReader("Baujahr") IsNot System.DBNull.Value Then MWartGerät.Baujahr = dataReader("Baujahr").ToString
                        If dataReader("TextNr") IsNot System.DBNull.Value Then MWartGerät.TextNr = dataReader("TextNr").ToString
                        If dataReader("ArtikelNummer") IsNot System.DBNull.Value Then MWartGerät.ArtikelNummer = dataReader("ArtikelNummer").ToString

                        If dataReader("InfoText") IsNot System.DBNull.Value Then MWartGerät.InfoText = dataReader("InfoText").ToString

                        ' Boolean.TryParse accepts only 'True' and 'False' in any case, with
                        ' surrounding spaces allowed. Any other text, such as '1' or '-1', writes
                        ' False into GeraetDrucken.
                        If dataReader("GeraetDrucken") IsNot System.DBNull.Value Then Boolean.TryParse(dataReader("GeraetDrucken").ToString, MWartGerät.GeraetDrucken)

                        ' idWartGeraete is the key the UPDATE pass compares. An unparsable value
                        ' becomes 0 and can then be matched by an UPDATE row whose idWartGeraete
                        ' also parses to 0.
                        If dataReader("idWartGeraete") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGeraete").ToString, MWartGerät.idWartGeraete)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGerät.Ebene)
                        If dataReader("SortIndex") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("SortIndex").ToString, MWartGerät.SortIndex)

                        ' Existing devices fill the front of ret before any INSERT row is added.
                        ' Their list index therefore equals their position in the For Each of the
                        ' UPDATE pass.
                        ret.Add(MWartGerät)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

                '   ---------------------------------------------------------------------------------
                '       INSERT-Daten aus MobFSM
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartGeraeteINSERT.* " & _
                       "FROM WartGeraeteINSERT " & _
                       "WHERE WartGeraeteINSERT.Ebene = " & iEbene.ToString & " " & _
                       "AND WartGeraeteINSERT.AnlagenNr = ? " & _
                       "ORDER BY WartGeraeteINSERT.SortIndex"
                ' The INSERT pass only appends. An INSERT row that has the same idWartGeraete as
                ' an existing row therefore gives two entries, not one merged entry.
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' The INSERT_MobMonteur tag keeps these entries out of the UPDATE matching
                        ' below, so update rows never alter an inserted device.
                        MWartGerät = New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.INSERT_MobMonteur)

                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartGerät.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Geraetedaten") IsNot System.DBNull.Value Then MWartGerät.Geraetedaten = dataReader("Geraetedaten").ToString

                        If dataReader("Bauteil") IsNot System.DBNull.Value Then MWartGerät.Bauteil = dataReader("Bauteil").ToString

                        If dataReader("Hersteller") IsNot System.DBNull.Value Then MWartGerät.Hersteller = dataReader("Hersteller").ToString

                        If dataReader("Type") IsNot System.DBNull.Value Then MWartGerät.Type = dataReader("Type").ToString

                        If dataReader("SerienNr") IsNot System.DBNull.Value Then MWartGerät.SerienNr = dataReader("SerienNr").ToString
                        If dataReader("Baujahr") IsNot System.DBNull.Value Then MWartGerät.Baujahr = dataReader("Baujahr").ToString
                        If dataReader("TextNr") IsNot System.DBNull.Value Then MWartGerät.TextNr = dataReader("TextNr").ToString
                        If dataReader("ArtikelNummer") IsNot System.DBNull.Value Then MWartGerät.ArtikelNummer = dataReader("ArtikelNummer").ToString

                        If dataReader("InfoText") IsNot System.DBNull.Value Then MWartGerät.InfoText = dataReader("InfoText").ToString

                        If dataReader("GeraetDrucken") IsNot System.DBNull.Value Then Boolean.TryParse(dataReader("GeraetDrucken").ToString, MWartGerät.GeraetDrucken)

                        If dataReader("idWartGeraete") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGeraete").ToString, MWartGerät.idWartGeraete)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGerät.Ebene)
                        If dataReader("SortIndex") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("SortIndex").ToString, MWartGerät.SortIndex)

                        ' Only INSERT and UPDATE entries get Montageauftragsnummer in this
                        ' function, because the WartGeraete pass does not read that column.
                        If dataReader("Montageauftragsnummer") IsNot System.DBNull.Value Then MWartGerät.Montageauftragsnummer = dataReader("Montageauftragsnummer").ToString

                        ret.Add(MWartGerät)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

                '   ---------------------------------------------------------------------------------
                '       UPDATE-Daten aus MobFSM
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartGeraeteUPDATE.* " & _
                       "FROM WartGeraeteUPDATE " & _
                       "WHERE WartGeraeteUPDATE.Ebene = " & iEbene.ToString & " " & _
                       "AND WartGeraeteUPDATE.AnlagenNr = ? " & _
                       "ORDER BY WartGeraeteUPDATE.SortIndex"
                ' Example: existing ids 10, 11 and 12, one INSERT with id 50, and UPDATE rows for
                ' 11 with '|DELETE|', for 12 with new data, and for 99. The result is 10, 12 (the
                ' UPDATE version), 50. The row for 99 finds no existing entry and is dropped.
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' Each UPDATE row is fully built first. It then replaces an existing
                        ' entry, removes one, or is discarded, and it is never appended to ret.
                        MWartGerät = New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.UPDATE_MobMonteur)

                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartGerät.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Geraetedaten") IsNot System.DBNull.Value Then MWartGerät.Geraetedaten = dataReader("Geraetedaten").ToString

                        If dataReader("Bauteil") IsNot System.DBNull.Value Then MWartGerät.Bauteil = dataReader("Bauteil").ToString

                        If dataReader("Hersteller") IsNot System.DBNull.Value Then MWartGerät.Hersteller = dataReader("Hersteller").ToString

                        If dataReader("Type") IsNot System.DBNull.Value Then MWartGerät.Type = dataReader("Type").ToString

                        If dataReader("SerienNr") IsNot System.DBNull.Value Then MWartGerät.SerienNr = dataReader("SerienNr").ToString
                        If dataReader("Baujahr") IsNot System.DBNull.Value Then MWartGerät.Baujahr = dataReader("Baujahr").ToString
                        If dataReader("TextNr") IsNot System.DBNull.Value Then MWartGerät.TextNr = dataReader("TextNr").ToString
                        If dataReader("ArtikelNummer") IsNot System.DBNull.Value Then MWartGerät.ArtikelNummer = dataReader("ArtikelNummer").ToString

                        If dataReader("InfoText") IsNot System.DBNull.Value Then MWartGerät.InfoText = dataReader("InfoText").ToString

                        If dataReader("GeraetDrucken") IsNot System.DBNull.Value Then Boolean.TryParse(dataReader("GeraetDrucken").ToString, MWartGerät.GeraetDrucken)

                        If dataReader("idWartGeraete") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGeraete").ToString, MWartGerät.idWartGeraete)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGerät.Ebene)
                        If dataReader("SortIndex") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("SortIndex").ToString, MWartGerät.SortIndex)

                        ' ID, UpdateZeitpunkt and UpdateUser are read only in this pass. Objects
                        ' from getWartGeräteUPDATEsOnly do not get these members filled from the
                        ' database.
                        If dataReader("ID") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("ID").ToString, MWartGerät.ID)
                        If dataReader("UpdateZeitpunkt") IsNot System.DBNull.Value Then Date.TryParse(dataReader("UpdateZeitpunkt").ToString, MWartGerät.UpdateZeitpunkt)
                        If dataReader("UpdateUser") IsNot System.DBNull.Value Then MWartGerät.UpdateUser = dataReader("UpdateUser").ToString

                        If dataReader("Montageauftragsnummer") IsNot System.DBNull.Value Then MWartGerät.Montageauftragsnummer = dataReader("Montageauftragsnummer").ToString

                        '   ------------------------------------------------------------------------------------
                        '       Prüfen ob ein Update vom Bestandsgerät bereits durchgeführt wurde!
                        '           Diese Datensätze aus der Liste entfernen!
                        '   ------------------------------------------------------------------------------------
                        Dim i As Integer = 0
                        ' Each UPDATE row is compared with the entries of ret in order until it
                        ' finds a match. i counts the visited positions so that RemoveAt and the
                        ' indexer act on the entry just compared.
                        For Each MWartGerätBestehend As cls_WartungGerät In ret
                            ' A match needs the Bestand_Hauptsystem tag and the same
                            ' idWartGeraete. A replaced entry carries UPDATE_MobMonteur, so a
                            ' second UPDATE row for the same id finds nothing and is ignored. With
                            ' rows A then B for id 11 in SortIndex order, A is applied. 'And'
                            ' evaluates both sides, which is harmless here because both are plain
                            ' comparisons.
                            If MWartGerätBestehend.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem And MWartGerätBestehend.idWartGeraete = MWartGerät.idWartGeraete Then
                                '   ------------------------------------------------------------------------------------
                                '       Gerät soll gelöscht werden -> kein Update mehr durchführen!
                                '   ------------------------------------------------------------------------------------
                                If MWartGerät.Geraetedaten.ToUpper = "|DELETE|" Then
                                    ' Geraetedaten is upper-cased before the comparison, so
                                    ' '|delete|' or '|Delete|' also removes the existing device.
                                    ' Later entries shift down by one. If Geraetedaten is Nothing,
                                    ' ToUpper throws, and the Finally then closes the connection.
                                    ret.RemoveAt(i)
                                Else
                                    ' The replacement stays at the existing device's position, so
                                    ' the order from the first pass is kept. The entry now carries
                                    ' the UPDATE row's SortIndex, Ebene and other values.
                                    ret.Item(i) = MWartGerät
                                End If
                                ' Leaving the loop right after ret is changed keeps the For Each
                                ' from going on over a list that no longer matches its enumerator.
                                ' It also limits each UPDATE row to one existing entry.
                                Exit For
                            End If

                            ' i only grows when no match was found, so it always equals the index
                            ' of the element the next pass will compare.
                            i += 1
                        Next

                    Loop
                End If
                '   ---------------------------------------------------------------------------------
            Finally
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With

        ' Entries can carry three different Herkunftstyp values, which tells callers which table
        ' each device came from.
        Return ret
    End Function
    ''' <summary>
    ''' Works like the first pass of getWartGeräte, but covers every Ebene of the AnlagenNr and
    ''' orders by SortIndex alone. Devices of different Ebene are therefore mixed by SortIndex. The
    ''' INSERT and UPDATE tables are not read.
    ''' </summary>
    Public Shared Function getWartGeräteBestehendeOnly(ByVal sAnlagenNr As String) As List(Of cls_WartungGerät)

        Dim ret As New List(Of cls_WartungGerät)

        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        Dim MWartGerät As cls_WartungGerät

        con.Open()
        With con
            Try
                '   ---------------------------------------------------------------------------------
                '       Bestehende Geräte aus Haupt-DB
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartGeraete.* " & _
                       "FROM WartGeraete " & _
                       "WHERE WartGeraete.AnlagenNr = ? " & _
                       "ORDER BY WartGeraete.SortIndex"
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                ' A Nothing AnlagenNr is sent as '' and matches only rows with an empty AnlagenNr,
                ' never NULL ones.
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        MWartGerät = New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem)

                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartGerät.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Geraetedaten") IsNot System.DBNull.Value Then MWartGerät.Geraetedaten = dataReader("Geraetedaten").ToString

                        If dataReader("Bauteil") IsNot System.DBNull.Value Then MWartGerät.Bauteil = dataReader("Bauteil").ToString

                        If dataReader("Hersteller") IsNot System.DBNull.Value Then MWartGerät.Hersteller = dataReader("Hersteller").ToString

                        If dataReader("Type") IsNot System.DBNull.Value Then MWartGerät.Type = dataReader("Type").ToString
                        If dataReader("SerienNr") IsNot System.DBNull.Value Then MWartGerät.SerienNr = dataReader("SerienNr").ToString
                        If dataReader("Baujahr") IsNot System.DBNull.Value Then MWartGerät.Baujahr = dataReader("Baujahr").ToString
                        If dataReader("TextNr") IsNot System.DBNull.Value Then MWartGerät.TextNr = dataReader("TextNr").ToString
                        If dataReader("ArtikelNummer") IsNot System.DBNull.Value Then MWartGerät.ArtikelNummer = dataReader("ArtikelNummer").ToString

                        If dataReader("InfoText") IsNot System.DBNull.Value Then MWartGerät.InfoText = dataReader("InfoText").ToString

                        If dataReader("GeraetDrucken") IsNot System.DBNull.Value Then Boolean.TryParse(dataReader("GeraetDrucken").ToString, MWartGerät.GeraetDrucken)

                        If dataReader("idWartGeraete") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGeraete").ToString, MWartGerät.idWartGeraete)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGerät.Ebene)
                        If dataReader("SortIndex") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("SortIndex").ToString, MWartGerät.SortIndex)

                        ' Entries are in SortIndex order; rows with equal SortIndex come in
                        ' whatever order the database returns them.
                        ret.Add(MWartGerät)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

            Finally
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With

        Return ret
    End Function
    ''' <summary>
    ''' Reads only WartGeraeteINSERT for one AnlagenNr and Montageauftragsnummer across all Ebene
    ''' values, in SortIndex order, and tags each object INSERT_MobMonteur. No merge with existing
    ''' devices takes place.
    ''' </summary>
    Public Shared Function getWartGeräteINSERTsOnly(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As List(Of cls_WartungGerät)

        Dim ret As New List(Of cls_WartungGerät)

        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        Dim MWartGerät As cls_WartungGerät

        con.Open()
        With con
            Try
                '   ---------------------------------------------------------------------------------
                '       INSERT-Daten aus MobFSM
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartGeraeteINSERT.* " & _
                       "FROM WartGeraeteINSERT " & _
                       "WHERE WartGeraeteINSERT.AnlagenNr = ? " & _
                       "AND WartGeraeteINSERT.Montageauftragsnummer = ? " & _
                       "ORDER BY WartGeraeteINSERT.SortIndex"
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                ' The parameters bind by position: the first '?' is AnlagenNr and the second is
                ' Montageauftragsnummer. These two lines must keep the same order as the WHERE
                ' clause.
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                command.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        MWartGerät = New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.INSERT_MobMonteur)

                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartGerät.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Geraetedaten") IsNot System.DBNull.Value Then MWartGerät.Geraetedaten = dataReader("Geraetedaten").ToString

                        If dataReader("Bauteil") IsNot System.DBNull.Value Then MWartGerät.Bauteil = dataReader("Bauteil").ToString

                        If dataReader("Hersteller") IsNot System.DBNull.Value Then MWartGerät.Hersteller = dataReader("Hersteller").ToString

                        If dataReader("Type") IsNot System.DBNull.Value Then MWartGerät.Type = dataReader("Type").ToString

                        If dataReader("SerienNr") IsNot System.DBNull.Value Then MWartGerät.SerienNr = dataReader("SerienNr").ToString
                        If dataReader("Baujahr") IsNot System.DBNull.Value Then MWartGerät.Baujahr = dataReader("Baujahr").ToString
                        If dataReader("TextNr") IsNot System.DBNull.Value Then MWartGerät.TextNr = dataReader("TextNr").ToString
                        If dataReader("ArtikelNummer") IsNot System.DBNull.Value Then MWartGerät.ArtikelNummer = dataReader("ArtikelNummer").ToString

                        If dataReader("InfoText") IsNot System.DBNull.Value Then MWartGerät.InfoText = dataReader("InfoText").ToString

                        If dataReader("GeraetDrucken") IsNot System.DBNull.Value Then Boolean.TryParse(dataReader("GeraetDrucken").ToString, MWartGerät.GeraetDrucken)

                        If dataReader("idWartGeraete") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGeraete").ToString, MWartGerät.idWartGeraete)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGerät.Ebene)
                        If dataReader("SortIndex") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("SortIndex").ToString, MWartGerät.SortIndex)

                        ' Montageauftragsnummer is copied from the row even though the WHERE
                        ' clause already fixes it. With a Nothing argument, that is the empty
                        ' string that matched.
                        If dataReader("Montageauftragsnummer") IsNot System.DBNull.Value Then MWartGerät.Montageauftragsnummer = dataReader("Montageauftragsnummer").ToString

                        ret.Add(MWartGerät)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

            Finally
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With

        Return ret
    End Function
    ''' <summary>
    ''' Returns the WartGeraeteUPDATE rows for one AnlagenNr and Montageauftragsnummer, ordered by
    ''' idWartGeraete instead of SortIndex. They are not applied to existing devices and get no
    ''' '|DELETE|' handling, so a delete marker shows up as an ordinary entry whose Geraetedaten
    ''' holds that text.
    ''' </summary>
    Public Shared Function getWartGeräteUPDATEsOnly(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As List(Of cls_WartungGerät)

        Dim ret As New List(Of cls_WartungGerät)

        Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                    "Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim con As New System.Data.OleDb.OleDbConnection(sConnString)

        Dim sSQL As String
        Dim command As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        Dim MWartGerät As cls_WartungGerät

        con.Open()
        With con
            Try
                '   ---------------------------------------------------------------------------------
                '       UPDATE-Daten aus MobFSM
                '   ---------------------------------------------------------------------------------
                sSQL = "SELECT WartGeraeteUPDATE.* " & _
                       "FROM WartGeraeteUPDATE " & _
                       "WHERE WartGeraeteUPDATE.AnlagenNr = ? " & _
                       "AND WartGeraeteUPDATE.Montageauftragsnummer = ? " & _
                       "ORDER BY WartGeraeteUPDATE.idWartGeraete"
                command = New System.Data.OleDb.OleDbCommand(sSQL, con)
                ' Same positional binding as in the other two-parameter functions: AnlagenNr
                ' first, then Montageauftragsnummer.
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                command.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
                dataReader = command.ExecuteReader()

                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        ' The UPDATE_MobMonteur tag is set here as in getWartGeräte. Unlike that
                        ' pass, this function does not read ID, UpdateZeitpunkt or UpdateUser.
                        MWartGerät = New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.UPDATE_MobMonteur)

                        If dataReader("AnlagenNr") IsNot System.DBNull.Value Then MWartGerät.AnlagenNr = dataReader("AnlagenNr").ToString
                        If dataReader("Geraetedaten") IsNot System.DBNull.Value Then MWartGerät.Geraetedaten = dataReader("Geraetedaten").ToString

                        If dataReader("Bauteil") IsNot System.DBNull.Value Then MWartGerät.Bauteil = dataReader("Bauteil").ToString

                        If dataReader("Hersteller") IsNot System.DBNull.Value Then MWartGerät.Hersteller = dataReader("Hersteller").ToString

                        If dataReader("Type") IsNot System.DBNull.Value Then MWartGerät.Type = dataReader("Type").ToString

                        If dataReader("SerienNr") IsNot System.DBNull.Value Then MWartGerät.SerienNr = dataReader("SerienNr").ToString
                        If dataReader("Baujahr") IsNot System.DBNull.Value Then MWartGerät.Baujahr = dataReader("Baujahr").ToString
                        If dataReader("TextNr") IsNot System.DBNull.Value Then MWartGerät.TextNr = dataReader("TextNr").ToString
                        If dataReader("ArtikelNummer") IsNot System.DBNull.Value Then MWartGerät.ArtikelNummer = dataReader("ArtikelNummer").ToString

                        If dataReader("InfoText") IsNot System.DBNull.Value Then MWartGerät.InfoText = dataReader("InfoText").ToString

                        If dataReader("GeraetDrucken") IsNot System.DBNull.Value Then Boolean.TryParse(dataReader("GeraetDrucken").ToString, MWartGerät.GeraetDrucken)

                        ' Because the query orders by idWartGeraete, several UPDATE rows for the
                        ' same device end up next to each other in the result.
                        If dataReader("idWartGeraete") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("idWartGeraete").ToString, MWartGerät.idWartGeraete)
                        If dataReader("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("Ebene").ToString, MWartGerät.Ebene)
                        If dataReader("SortIndex") IsNot System.DBNull.Value Then Integer.TryParse(dataReader("SortIndex").ToString, MWartGerät.SortIndex)

                        If dataReader("Montageauftragsnummer") IsNot System.DBNull.Value Then MWartGerät.Montageauftragsnummer = dataReader("Montageauftragsnummer").ToString

                        ' Every matching row is appended, including several rows for the same
                        ' idWartGeraete, because nothing here filters out duplicates.
                        ret.Add(MWartGerät)
                    Loop
                End If
                '   ---------------------------------------------------------------------------------

            Finally
                If Not con Is Nothing Then CType(con, IDisposable).Dispose()
            End Try
        End With

        ' As in the other functions, an empty list only means that no row matched. Failures
        ' surface as exceptions, not as an empty result.
        Return ret
    End Function
#End Region

End Class
#End Region
