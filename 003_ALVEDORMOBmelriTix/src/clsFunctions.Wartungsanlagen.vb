' Reads, deletes and saves maintenance installation records in the WartAnlagen table of the Jet
' database at Path2App_Data & FileNamebnMOBWartung, and keeps the WartAntritt code table in step.
' The two read methods map every selected column onto a cls_Wartungsanlage and skip DBNull values.
' The save method writes the same columns back. It first makes sure the Antritt code exists, then
' replaces the row in one transaction, then clears and refills the dependent tables. Each method
' opens its own connection and shares only the file path. Read methods let exceptions reach the
' caller, while write methods show a message box and return False.
Option Strict Off
Option Explicit On

Partial Public Class clsFunctions

       ''' <summary>
       ''' liefert die durch sAnlagenNr definierte Wartungsanlage zurück 
       ''' </summary>
       Public Shared Function getWartungsanlage(ByVal sAnlagenNr As String) As cls_Wartungsanlage
           ' The object is created up front and filled one field at a time. Columns that are NULL
           ' keep whatever a new cls_Wartungsanlage holds, and the reference becomes Nothing when
           ' no row matches.
           Dim oWartungsanlage As New cls_Wartungsanlage
           ' Every method builds its own connection from the same path, so no open connection or
           ' transaction is shared between calls. The Jet 4.0 provider reads an Access .mdb file.
           Dim Connection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
           Dim Cmd As System.Data.OleDb.OleDbCommand
           Dim Reader As System.Data.OleDb.OleDbDataReader
           Dim strSQL As String

           ' TOP 1 limits the result to a single row even if several rows share the AnlagenNr.
           ' Each column is aliased to its own name so that the Reader.Item lookups below can use
           ' the plain names.
           strSQL = "SELECT TOP 1 WartAnlagen.AnlagenNr As AnlagenNr, WartAnlagen.AnlagenAdr As AnlagenAdr, WartAnlagen.EigentuemerAdr As EigentuemerAdr, WartAnlagen.MieterAdr As MieterAdr, WartAnlagen.HausverwalterAdr As HausverwalterAdr, WartAnlagen.HausmeisterAdr As HausmeisterAdr, WartAnlagen.PaechterAdr As PaechterAdr, WartAnlagen.RechnungsAdr As RechnungsAdr, WartAnlagen.Bezeichnung As Bezeichnung, WartAnlagen.AnlagenOrt As AnlagenOrt, WartAnlagen.Antritt As Antritt, WartAnlagen.Selekt As Selekt, WartAnlagen.InfoText As InfoText, WartAnlagen.Monteur As Monteur, WartAnlagen.TextNr2Abrech As TextNr2Abrech, WartAnlagen.Bemerkungen As Bemerkungen, WartAnlagen.AbteilungsNr As AbteilungsNr, WartAnlagen.Brennstoffart As Brennstoffart, WartAnlagen.ErfasstUser As ErfasstUser, WartAnlagen.ErfasstDatum As ErfasstDatum, WartAnlagen.GeaendertUser As GeaendertUser, WartAnlagen.GeaendertDatum As GeaendertDatum, WartAnlagen.BenutzerFeld1 As BenutzerFeld1, WartAnlagen.BenutzerFeld2 As BenutzerFeld2, WartAnlagen.BenutzerFeld3 As BenutzerFeld3, WartAnlagen.BenutzerFeld4 As BenutzerFeld4, WartAnlagen.BenutzerFeld5 As BenutzerFeld5, WartAnlagen.BenutzerFeld6 As BenutzerFeld6, WartAnlagen.BenutzerFeld7 As BenutzerFeld7, WartAnlagen.BenutzerFeld8 As BenutzerFeld8, WartAnlagen.BenutzerFeld9 As BenutzerFeld9, WartAnlagen.BenutzerFeld10 As BenutzerFeld10 " _
           & "FROM WartAnlagen"
           ' The number is bound through a positional "?" placeholder rather than pasted into the
           ' text, so a quote inside it cannot change the SQL.
           strSQL = strSQL & " WHERE WartAnlagen.AnlagenNr = ?"

           Cmd = New System.Data.OleDb.OleDbCommand(strSQL, Connection)
           ' A Nothing number is sent as "", which matches only a row whose AnlagenNr is an empty
           ' string.
           Cmd.Parameters.AddWithValue("?", If(sAnlagenNr, ""))
           ' No Try surrounds the open, read or conversions. A missing file, a locked database or
           ' a bad value below propagates to the caller, unlike in the write methods of this
           ' class.
           Connection.Open()

           ' End Using disposes and so closes the connection. The reader is only used inside the
           ' block.
           Using Connection
               Reader = Cmd.ExecuteReader
               With Reader
                   If (.HasRows = True) Then
                       ' HasRows guarantees that this first Read returns True, so its result is
                       ' not tested. Only this one row is consumed.
                       Reader.Read()
                       'Wartungsanlage
                       If (Not Reader.Item("AnlagenNr") Is System.DBNull.Value) Then oWartungsanlage.AnlagenNr = CType(Reader.Item("AnlagenNr"), String)
                       ' Every copy is guarded by a DBNull test because CType(DBNull.Value,
                       ' String) throws. A NULL column therefore leaves the property at the new
                       ' object's value.
                       If (Not Reader.Item("AnlagenAdr") Is System.DBNull.Value) Then oWartungsanlage.AnlagenAdr = CType(Reader.Item("AnlagenAdr"), String)
                       If (Not Reader.Item("EigentuemerAdr") Is System.DBNull.Value) Then oWartungsanlage.EigentuemerAdr = CType(Reader.Item("EigentuemerAdr"), String)
                       If (Not Reader.Item("MieterAdr") Is System.DBNull.Value) Then oWartungsanlage.MieterAdr = CType(Reader.Item("MieterAdr"), String)
                       If (Not Reader.Item("HausverwalterAdr") Is System.DBNull.Value) Then oWartungsanlage.HausverwalterAdr = CType(Reader.Item("HausverwalterAdr"), String)
                       If (Not Reader.Item("HausmeisterAdr") Is System.DBNull.Value) Then oWartungsanlage.HausmeisterAdr = CType(Reader.Item("HausmeisterAdr"), String)
                       If (Not Reader.Item("PaechterAdr") Is System.DBNull.Value) Then oWartungsanlage.PaechterAdr = CType(Reader.Item("PaechterAdr"), String)
                       If (Not Reader.Item("RechnungsAdr") Is System.DBNull.Value) Then oWartungsanlage.RechnungsAdr = CType(Reader.Item("RechnungsAdr"), String)
                       If (Not Reader.Item("Bezeichnung") Is System.DBNull.Value) Then oWartungsanlage.Bezeichnung = CType(Reader.Item("Bezeichnung"), String)
                       If (Not Reader.Item("AnlagenOrt") Is System.DBNull.Value) Then oWartungsanlage.AnlagenOrt = CType(Reader.Item("AnlagenOrt"), String)
                       ' Antritt goes through ToString and Integer.Parse, so a stored number 7 or
                       ' the text "7" both give 7. Text such as "7a", or a value beyond Integer's
                       ' range, throws FormatException or OverflowException out of this method.
                       If (Not Reader.Item("Antritt") Is System.DBNull.Value) Then oWartungsanlage.Antritt = Integer.Parse(Reader.Item("Antritt").ToString)
                       If (Not Reader.Item("Selekt") Is System.DBNull.Value) Then oWartungsanlage.Selekt = CType(Reader.Item("Selekt"), String)
                       If (Not Reader.Item("InfoText") Is System.DBNull.Value) Then oWartungsanlage.InfoText = CType(Reader.Item("InfoText"), String)
                       If (Not Reader.Item("Monteur") Is System.DBNull.Value) Then oWartungsanlage.Monteur = CType(Reader.Item("Monteur"), String)
                       If (Not Reader.Item("TextNr2Abrech") Is System.DBNull.Value) Then oWartungsanlage.TextNr2Abrech = CType(Reader.Item("TextNr2Abrech"), String)
                       If (Not Reader.Item("Bemerkungen") Is System.DBNull.Value) Then oWartungsanlage.Bemerkungen = CType(Reader.Item("Bemerkungen"), String)
                       ' AbteilungsNr uses the same parse as Antritt, with the same exceptions for
                       ' non-integer content.
                       If (Not Reader.Item("AbteilungsNr") Is System.DBNull.Value) Then oWartungsanlage.AbteilungsNr = Integer.Parse(Reader.Item("AbteilungsNr").ToString)
                       If (Not Reader.Item("Brennstoffart") Is System.DBNull.Value) Then oWartungsanlage.Brennstoffart = CType(Reader.Item("Brennstoffart"), String)
                       If (Not Reader.Item("ErfasstUser") Is System.DBNull.Value) Then oWartungsanlage.ErfasstUser = CType(Reader.Item("ErfasstUser"), String)
                       ' Dates are turned into text and parsed back with the current culture. The
                       ' result is only correct when that culture can read the text produced,
                       ' which also covers the text that insertWartungsanlage stores.
                       If (Not Reader.Item("ErfasstDatum") Is System.DBNull.Value) Then oWartungsanlage.ErfasstDatum = DateTime.Parse(Reader.Item("ErfasstDatum").ToString)
                       If (Not Reader.Item("GeaendertUser") Is System.DBNull.Value) Then oWartungsanlage.GeaendertUser = CType(Reader.Item("GeaendertUser"), String)
                       If (Not Reader.Item("GeaendertDatum") Is System.DBNull.Value) Then oWartungsanlage.GeaendertDatum = DateTime.Parse(Reader.Item("GeaendertDatum").ToString)
                       If (Not Reader.Item("BenutzerFeld1") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld1 = CType(Reader.Item("BenutzerFeld1"), String)
                       If (Not Reader.Item("BenutzerFeld2") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld2 = CType(Reader.Item("BenutzerFeld2"), String)
                       If (Not Reader.Item("BenutzerFeld3") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld3 = CType(Reader.Item("BenutzerFeld3"), String)
                       If (Not Reader.Item("BenutzerFeld4") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld4 = CType(Reader.Item("BenutzerFeld4"), String)
                       If (Not Reader.Item("BenutzerFeld5") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld5 = CType(Reader.Item("BenutzerFeld5"), String)
                       If (Not Reader.Item("BenutzerFeld6") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld6 = CType(Reader.Item("BenutzerFeld6"), String)
                       If (Not Reader.Item("BenutzerFeld7") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld7 = CType(Reader.Item("BenutzerFeld7"), String)
                       If (Not Reader.Item("BenutzerFeld8") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld8 = CType(Reader.Item("BenutzerFeld8"), String)
                       If (Not Reader.Item("BenutzerFeld9") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld9 = CType(Reader.Item("BenutzerFeld9"), String)
                       If (Not Reader.Item("BenutzerFeld10") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld10 = CType(Reader.Item("BenutzerFeld10"), String)
                   Else
                       ' Nothing is the "not found" signal, so callers must test the result before
                       ' touching its properties.
                       oWartungsanlage = Nothing
                   End If
               End With
           End Using

           Return oWartungsanlage
       End Function

       ''' <summary>
       ''' liefert alle Wartungsanlagen zur übergebenen Aliste zurück
       ''' </summary>
       Public Shared Function getWartungsanlagen(ByVal sListAnlagenNr As List(Of String)) As List(Of cls_Wartungsanlage)
           ' Rows are appended in the order the database returns them, which need not follow the
           ' order of sListAnlagenNr.
           Dim lReturn As New List(Of cls_Wartungsanlage)
           ' One "?" is built per list entry, so three numbers give "(?,?,?)". The parameters
           ' below must be added in the same order and count. An empty list returns an empty
           ' result at once, since "IN ()" is not valid. A Nothing list throws here.
           If sListAnlagenNr.Count = 0 Then Return lReturn
           Dim sTMP As String = "("
           Dim i As Integer = 0
           ' Only the number of entries matters in this loop; their values are bound in the second
           ' loop below.
           For Each sAnlagennr As String In sListAnlagenNr
               If i > 0 Then
                   sTMP &= ","
               End If
               sTMP &= "?"
               i += 1
           Next
           sTMP &= ")"

           Dim Connection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
           Dim Cmd As System.Data.OleDb.OleDbCommand
           Dim Reader As System.Data.OleDb.OleDbDataReader
           Dim strSQL As String

           strSQL = "SELECT WartAnlagen.AnlagenNr As AnlagenNr, WartAnlagen.AnlagenAdr As AnlagenAdr, WartAnlagen.EigentuemerAdr As EigentuemerAdr, WartAnlagen.MieterAdr As MieterAdr, WartAnlagen.HausverwalterAdr As HausverwalterAdr, WartAnlagen.HausmeisterAdr As HausmeisterAdr, WartAnlagen.PaechterAdr As PaechterAdr, WartAnlagen.RechnungsAdr As RechnungsAdr, WartAnlagen.Bezeichnung As Bezeichnung, WartAnlagen.AnlagenOrt As AnlagenOrt, WartAnlagen.Antritt As Antritt, WartAnlagen.Selekt As Selekt, WartAnlagen.InfoText As InfoText, WartAnlagen.Monteur As Monteur, WartAnlagen.TextNr2Abrech As TextNr2Abrech, WartAnlagen.Bemerkungen As Bemerkungen, WartAnlagen.AbteilungsNr As AbteilungsNr, WartAnlagen.Brennstoffart As Brennstoffart, WartAnlagen.ErfasstUser As ErfasstUser, WartAnlagen.ErfasstDatum As ErfasstDatum, WartAnlagen.GeaendertUser As GeaendertUser, WartAnlagen.GeaendertDatum As GeaendertDatum, WartAnlagen.BenutzerFeld1 As BenutzerFeld1, WartAnlagen.BenutzerFeld2 As BenutzerFeld2, WartAnlagen.BenutzerFeld3 As BenutzerFeld3, WartAnlagen.BenutzerFeld4 As BenutzerFeld4, WartAnlagen.BenutzerFeld5 As BenutzerFeld5, WartAnlagen.BenutzerFeld6 As BenutzerFeld6, WartAnlagen.BenutzerFeld7 As BenutzerFeld7, WartAnlagen.BenutzerFeld8 As BenutzerFeld8, WartAnlagen.BenutzerFeld9 As BenutzerFeld9, WartAnlagen.BenutzerFeld10 As BenutzerFeld10 " _
           & "FROM WartAnlagen"
           ' sTMP contains only "?" and commas, so no value from the list becomes part of the SQL
           ' text.
           strSQL = strSQL & " WHERE WartAnlagen.AnlagenNr IN " & sTMP

           Cmd = New System.Data.OleDb.OleDbCommand(strSQL, Connection)
           ' One parameter is added per list entry, duplicates included. For {"A1","B2","A1"}
           ' three parameters are bound, but IN matches each row once, so A1 and B2 each appear
           ' once. Numbers with no row are simply absent, so the result can be shorter than the
           ' list.
           For Each sAnlagennr As String In sListAnlagenNr
               Cmd.Parameters.AddWithValue("?", If(sAnlagennr, ""))
           Next
           ' As in getWartungsanlage, open, query and conversion errors are not caught here.
           Connection.Open()

           Using Connection
               Reader = Cmd.ExecuteReader
               With Reader
                   ' With no matching rows the loop is skipped and the empty list is returned,
                   ' never Nothing.
                   If (.HasRows = True) Then
                       While Reader.Read()
                           ' A new object is created per row, so entries in lReturn share no
                           ' instance.
                           Dim oWartungsanlage As New cls_Wartungsanlage

                           'Wartungsanlage
                           If (Not Reader.Item("AnlagenNr") Is System.DBNull.Value) Then oWartungsanlage.AnlagenNr = CType(Reader.Item("AnlagenNr"), String)
                           If (Not Reader.Item("AnlagenAdr") Is System.DBNull.Value) Then oWartungsanlage.AnlagenAdr = CType(Reader.Item("AnlagenAdr"), String)
                           If (Not Reader.Item("EigentuemerAdr") Is System.DBNull.Value) Then oWartungsanlage.EigentuemerAdr = CType(Reader.Item("EigentuemerAdr"), String)
                           If (Not Reader.Item("MieterAdr") Is System.DBNull.Value) Then oWartungsanlage.MieterAdr = CType(Reader.Item("MieterAdr"), String)
                           If (Not Reader.Item("HausverwalterAdr") Is System.DBNull.Value) Then oWartungsanlage.HausverwalterAdr = CType(Reader.Item("HausverwalterAdr"), String)
                           If (Not Reader.Item("HausmeisterAdr") Is System.DBNull.Value) Then oWartungsanlage.HausmeisterAdr = CType(Reader.Item("HausmeisterAdr"), String)
                           If (Not Reader.Item("PaechterAdr") Is System.DBNull.Value) Then oWartungsanlage.PaechterAdr = CType(Reader.Item("PaechterAdr"), String)
                           If (Not Reader.Item("RechnungsAdr") Is System.DBNull.Value) Then oWartungsanlage.RechnungsAdr = CType(Reader.Item("RechnungsAdr"), String)
                           If (Not Reader.Item("Bezeichnung") Is System.DBNull.Value) Then oWartungsanlage.Bezeichnung = CType(Reader.Item("Bezeichnung"), String)
                           If (Not Reader.Item("AnlagenOrt") Is System.DBNull.Value) Then oWartungsanlage.AnlagenOrt = CType(Reader.Item("AnlagenOrt"), String)
                           ' The parse rules for Antritt, AbteilungsNr and the two dates match
                           ' getWartungsanlage. One unparsable row aborts the whole call, not just
                           ' that entry.
                           If (Not Reader.Item("Antritt") Is System.DBNull.Value) Then oWartungsanlage.Antritt = Integer.Parse(Reader.Item("Antritt").ToString)
                           If (Not Reader.Item("Selekt") Is System.DBNull.Value) Then oWartungsanlage.Selekt = CType(Reader.Item("Selekt"), String)
                           If (Not Reader.Item("InfoText") Is System.DBNull.Value) Then oWartungsanlage.InfoText = CType(Reader.Item("InfoText"), String)
                           If (Not Reader.Item("Monteur") Is System.DBNull.Value) Then oWartungsanlage.Monteur = CType(Reader.Item("Monteur"), String)
                           If (Not Reader.Item("TextNr2Abrech") Is System.DBNull.Value) Then oWartungsanlage.TextNr2Abrech = CType(Reader.Item("TextNr2Abrech"), String)
                           If (Not Reader.Item("Bemerkungen") Is System.DBNull.Value) Then oWartungsanlage.Bemerkungen = CType(Reader.Item("Bemerkungen"), String)
                           If (Not Reader.Item("AbteilungsNr") Is System.DBNull.Value) Then oWartungsanlage.AbteilungsNr = Integer.Parse(Reader.Item("AbteilungsNr").ToString)
                           If (Not Reader.Item("Brennstoffart") Is System.DBNull.Value) Then oWartungsanlage.Brennstoffart = CType(Reader.Item("Brennstoffart"), String)
                           If (Not Reader.Item("ErfasstUser") Is System.DBNull.Value) Then oWartungsanlage.ErfasstUser = CType(Reader.Item("ErfasstUser"), String)
                           If (Not Reader.Item("ErfasstDatum") Is System.DBNull.Value) Then oWartungsanlage.ErfasstDatum = DateTime.Parse(Reader.Item("ErfasstDatum").ToString)
                           If (Not Reader.Item("GeaendertUser") Is System.DBNull.Value) Then oWartungsanlage.GeaendertUser = CType(Reader.Item("GeaendertUser"), String)
                           If (Not Reader.Item("GeaendertDatum") Is System.DBNull.Value) Then oWartungsanlage.GeaendertDatum = DateTime.Parse(Reader.Item("GeaendertDatum").ToString)
                           If (Not Reader.Item("BenutzerFeld1") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld1 = CType(Reader.Item("BenutzerFeld1"), String)
                           If (Not Reader.Item("BenutzerFeld2") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld2 = CType(Reader.Item("BenutzerFeld2"), String)
                           If (Not Reader.Item("BenutzerFeld3") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld3 = CType(Reader.Item("BenutzerFeld3"), String)
                           If (Not Reader.Item("BenutzerFeld4") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld4 = CType(Reader.Item("BenutzerFeld4"), String)
                           If (Not Reader.Item("BenutzerFeld5") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld5 = CType(Reader.Item("BenutzerFeld5"), String)
                           If (Not Reader.Item("BenutzerFeld6") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld6 = CType(Reader.Item("BenutzerFeld6"), String)
                           If (Not Reader.Item("BenutzerFeld7") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld7 = CType(Reader.Item("BenutzerFeld7"), String)
                           If (Not Reader.Item("BenutzerFeld8") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld8 = CType(Reader.Item("BenutzerFeld8"), String)
                           If (Not Reader.Item("BenutzerFeld9") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld9 = CType(Reader.Item("BenutzerFeld9"), String)
                           If (Not Reader.Item("BenutzerFeld10") Is System.DBNull.Value) Then oWartungsanlage.BenutzerFeld10 = CType(Reader.Item("BenutzerFeld10"), String)

                           ' The object is added only after all columns are copied, so the list
                           ' never holds a half-filled entry from an earlier row.
                           lReturn.Add(oWartungsanlage)
                       End While
                   End If
               End With
           End Using
           Return lReturn
       End Function

       ''' <summary>
       ''' löscht die definierte Wartungsanlage aus der Datenbank 
       ''' </summary>
       Public Shared Function deleteWartungsanlage(ByVal sAnlagenNr As String) As Boolean
           ' bRet starts True and turns False only in the Catch. A number with no matching row
           ' therefore still returns True, because the row count from ExecuteNonQuery is not
           ' examined.
           Dim bRet As Boolean = True
           Dim Connection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
           Dim Cmd As System.Data.OleDb.OleDbCommand
           Dim strSQL As String

           Try
               ' "DELETE * FROM" is Jet SQL. It removes every row with this AnlagenNr, not just
               ' one, and only from WartAnlagen; the dependent tables are left as they are.
               strSQL = "DELETE * FROM WartAnlagen WHERE AnlagenNr=?"
               Connection.Open()

               Using Connection
                   Cmd = New System.Data.OleDb.OleDbCommand(strSQL, Connection)
                   Cmd.Parameters.AddWithValue("?", If(sAnlagenNr, ""))
                   Cmd.ExecuteNonQuery()
               End Using

           Catch ex As Exception
               ' The full exception text is shown to the user and the failure is reported as False
               ' instead of being thrown.
               MessageBox.Show(ex.ToString)
               bRet = False
           End Try

           Return bRet
       End Function

       ''' <summary>
       ''' fügt die übergebene Wartungsanlage in die zentrale MDB ein 
       ''' </summary>
       Public Shared Function insertWartungsanlage(ByVal oWartungsanlage As cls_Wartungsanlage) As Boolean
           ' bRet carries the result of the Antritt step into the decision about the dependent
           ' tables further down.
           Dim bRet As Boolean = True
           ' The old row is removed below, in the same transaction as the INSERT, so that the
           ' INSERT replaces the record with this AnlagenNr instead of adding a second one. A
           ' number with no existing row still counts as success. A Nothing AnlagenNr is deleted
           ' and inserted as "".
           ' For Antritt 0 or higher, the WartAntritt row with that Kennziffer is created if it
           ' does not exist yet. An existing row is left as it is.
           If bRet And oWartungsanlage.Antritt >= 0 Then
               ' If this step fails, bRet becomes False. The WartAnlagen row below is still
               ' written, but the dependent-table refresh is skipped and the method returns False.
               bRet = insertAntrittIfMissing(oWartungsanlage.Antritt)
           End If
           Dim Connection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
           Dim Cmd As System.Data.OleDb.OleDbCommand
           Dim strSQL As String = ""

           ' OleDb binds "?" placeholders by position, not by name. The AddWithValue calls below
           ' must therefore follow this 32-column list exactly, and adding or moving a column
           ' means changing both places.
           strSQL = "INSERT INTO WartAnlagen (AnlagenNr, AnlagenAdr, EigentuemerAdr, MieterAdr, HausverwalterAdr, HausmeisterAdr, PaechterAdr, RechnungsAdr, Bezeichnung, AnlagenOrt, Antritt, Selekt, InfoText, Monteur, TextNr2Abrech, Bemerkungen, AbteilungsNr, Brennstoffart, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum, BenutzerFeld1, BenutzerFeld2, BenutzerFeld3, BenutzerFeld4, BenutzerFeld5, BenutzerFeld6, BenutzerFeld7, BenutzerFeld8, BenutzerFeld9, BenutzerFeld10) "
           strSQL = strSQL & "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
           Cmd = New System.Data.OleDb.OleDbCommand(strSQL, Connection)
           ' String properties that are Nothing are written as "", so no NULL reaches these
           ' columns. On the next read they come back as "" rather than Nothing.
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.AnlagenNr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.AnlagenAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.EigentuemerAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.MieterAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.HausverwalterAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.HausmeisterAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.PaechterAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.RechnungsAdr, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.Bezeichnung, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.AnlagenOrt, ""))
           ' Antritt and AbteilungsNr are passed as Integer values, matching the Integer.Parse
           ' used when reading them.
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.Antritt)
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.Selekt, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.InfoText, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.Monteur, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.TextNr2Abrech, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.Bemerkungen, ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.AbteilungsNr)
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.Brennstoffart, ""))
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.ErfasstUser, ""))
           ' Both dates are stored as their ToString text in the current culture, and the readers
           ' in this class parse that text back with DateTime.Parse.
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.ErfasstDatum.ToString)
           Cmd.Parameters.AddWithValue("?", If(oWartungsanlage.GeaendertUser, ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.GeaendertDatum.ToString)
           ' Single quotes are removed from the user fields, so "it's" is stored as "its", and a
           ' later read returns the changed text. These ten fields get no "" default, unlike the
           ' strings above.
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld1.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld2.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld3.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld4.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld5.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld6.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld7.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld8.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld9.Replace("'", ""))
           Cmd.Parameters.AddWithValue("?", oWartungsanlage.BenutzerFeld10.Replace("'", ""))

           Try
               Connection.Open()
               Using Connection
                   ' Both commands must have Trans assigned, because OleDb refuses to execute a
                   ' command on a connection with a pending local transaction unless that command
                   ' carries the transaction.
                   Dim Trans = Connection.BeginTransaction()
                   Dim CmdDel As New System.Data.OleDb.OleDbCommand("DELETE * FROM WartAnlagen WHERE AnlagenNr=?", Connection)
                   CmdDel.Transaction = Trans
                   CmdDel.Parameters.AddWithValue("?", If(oWartungsanlage.AnlagenNr, ""))
                   ' The delete runs first, so saving an existing AnlagenNr overwrites it instead
                   ' of adding a duplicate row or failing on a unique key.
                   CmdDel.ExecuteNonQuery()
                   Cmd.Transaction = Trans
                   Cmd.ExecuteNonQuery()
                   ' Commit is reached only when both the delete and the INSERT succeed. An
                   ' exception skips it, and End Using disposes the connection with the
                   ' transaction left uncommitted.
                   Trans.Commit()
               End Using

               ' At this point bRet reflects only the Antritt step, since a failure in the
               ' transaction above throws instead of setting bRet.
               If bRet Then
                   ' The five dependent tables are each cleared and refilled from the object, in
                   ' delete-then-insert pairs, after the commit and outside the transaction. Their
                   ' return values are not checked. An exception from any of them lands in the
                   ' Catch and returns False even though the WartAnlagen row is already committed.
                   deleteWartAufträge(oWartungsanlage)
                   insertWartAufträge(oWartungsanlage)
                   deleteWartEbenen(oWartungsanlage)
                   insertWartEbenen(oWartungsanlage)
                   deleteWartGeräte(oWartungsanlage)
                   insertWartGeräte(oWartungsanlage)
                   deleteWartMessdaten(oWartungsanlage)
                   insertWartMessdaten(oWartungsanlage)
                   deleteWartVerträge(oWartungsanlage)
                   insertWartVerträge(oWartungsanlage)

               End If

           Catch ex As Exception
               ' The insert error is shown to the user and returned as False, not thrown. The old
               ' row is kept when the delete or the INSERT fails.
               MessageBox.Show("Fehler beim Einfügen der Wartungsanlage-Daten (innerVersion 1): " & ex.ToString)
               ' False here covers open, delete, INSERT and dependent-table failures alike, so a
               ' caller cannot tell from the result how far the save got.
               bRet = False
           End Try

           Return bRet
       End Function

       ''' <summary>
       ''' update die Namens-Zuordnung (Beschreibung) für die Antritte in der Datenbank 
       ''' </summary>
       Public Shared Function updateAntritt(ByVal Kennziffer As Integer, ByVal Beschreibung As String, ByVal Farbe As Integer) As Boolean
           ' bRet turns False only in the Catch, so both the update and the insert path count as
           ' success.
           Dim bRet As Boolean = True
           Dim Connection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
           ' Kennziffer and Farbe are integers placed directly into the SQL text. Integer.ToString
           ' yields only digits and an optional minus sign, for example -1, so the statement stays
           ' well-formed. Only Beschreibung is bound as a parameter.
           Dim Cmd As New System.Data.OleDb.OleDbCommand("SELECT WartAntritt.* FROM WartAntritt WHERE WartAntritt.Kennziffer = " & Kennziffer.ToString, Connection)
           Dim Reader As System.Data.OleDb.OleDbDataReader
           Dim strSQL As String

           Try
               Connection.Open()
               Using Connection
                   Reader = Cmd.ExecuteReader
                   With Reader
                       ' This is an update-or-insert. For Kennziffer 3 and Farbe 5 with an
                       ' existing row, the SQL is "UPDATE WartAntritt SET Beschreibung = ?, Farbe
                       ' = 5 WHERE Kennziffer = 3". Without a row it is "INSERT INTO WartAntritt
                       ' (Kennziffer, Beschreibung, Farbe) VALUES (3, ?, 5)".
                       If (.HasRows = True) Then
                           strSQL = "UPDATE WartAntritt SET Beschreibung = ?, Farbe = " & Farbe.ToString & " WHERE Kennziffer = " & Kennziffer.ToString
                           ' The new command runs on the same connection while the reader from the
                           ' existence check is still open.
                           Cmd = New System.Data.OleDb.OleDbCommand(strSQL, Connection)
                           ' A Nothing description is stored as "".
                           Cmd.Parameters.AddWithValue("?", If(Beschreibung, ""))
                           Cmd.ExecuteNonQuery()
                       Else
                           strSQL = "INSERT INTO WartAntritt (Kennziffer, Beschreibung, Farbe) VALUES (" & Kennziffer.ToString & ", ?, " & Farbe.ToString & ")"
                           Cmd = New System.Data.OleDb.OleDbCommand(strSQL, Connection)
                           Cmd.Parameters.AddWithValue("?", If(Beschreibung, ""))
                           Cmd.ExecuteNonQuery()
                       End If
                   End With
               End Using
           Catch ex As Exception
               ' The exception is shown to the user and reported as False, so a failed update or
               ' insert does not reach the caller as an exception.
               bRet = False
               MessageBox.Show("Fehler beim Update des Wartungs-Antritt's: " & ex.ToString)
           End Try

           Return bRet
       End Function

       ''' <summary>
       ''' Creates a WartAntritt row for Kennziffer only when none exists, so every Antritt code
       ''' saved with a WartAnlagen row also has an entry here. An existing description and colour
       ''' are never overwritten. Errors are shown and returned as False.
       ''' </summary>
       Private Shared Function insertAntrittIfMissing(ByVal Kennziffer As Integer) As Boolean
           Dim bRet As Boolean = True
           Dim Connection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
           Try
               Connection.Open()
               Using Connection
                   ' COUNT(*) returns exactly one value, which ExecuteScalar picks up directly
                   ' without a reader.
                   Dim Cmd As New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM WartAntritt WHERE Kennziffer = " & Kennziffer.ToString, Connection)
                   ' Any count above zero, including several rows with the same code, skips the
                   ' insert.
                   If CInt(Cmd.ExecuteScalar()) = 0 Then
                       ' The row gets the description "-" and the colour -1. updateAntritt can
                       ' later replace both through its UPDATE branch.
                       Cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO WartAntritt (Kennziffer, Beschreibung, Farbe) VALUES (" & Kennziffer.ToString & ", ?, -1)", Connection)
                       Cmd.Parameters.AddWithValue("?", "-")
                       Cmd.ExecuteNonQuery()
                   End If
               End Using
           Catch ex As Exception
               bRet = False
               ' The message text is the same as in updateAntritt, so it alone does not show which
               ' of the two methods failed.
               MessageBox.Show("Fehler beim Update des Wartungs-Antritt's: " & ex.ToString)
           End Try
           ' A False result makes insertWartungsanlage skip its dependent tables, but the
           ' WartAnlagen row is still written.
           Return bRet
       End Function

   End Class
