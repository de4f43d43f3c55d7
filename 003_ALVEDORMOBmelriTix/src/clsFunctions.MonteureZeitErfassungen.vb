' Reads and writes Monteur records, article access records and time entries held in Jet database
' files under Path2App_Data, and each method opens its own OleDb connection, which its Using block
' disposes. Personal rows live in one file, Artikelaufzeichnung rows in a second and ZeitErfassung
' rows in a third. Every time-entry read goes through one private helper that maps rows to
' cls_ZeitErfassung objects. Writers inline numbers and dates into the SQL text and bind strings
' as positional ? parameters. Failures inside the Try blocks are shown in a message box rather
' than thrown, so readers return what they have gathered and writers return False.
Option Strict On
Option Explicit On
Imports System.Data.OleDb

Partial Public Class clsFunctions


    'Current filenames and paths in/of App_Data folder

#Region "Monteure"

    ''' <summary>
    ''' Looks up a Monteur by exact Name and fills a new cls_Monteur from the first matching row
    ''' only. With no match the caller gets the object with its defaults, so fields such as
    ''' PersonalNr must be checked to tell a hit from a miss. DBNull columns are skipped and keep
    ''' those defaults, but PersonalNr is cast without that check.
    ''' </summary>
    Public Shared Function getMonteur(ByVal MonteurName As String) As cls_Monteur
        Dim oMonteur As New cls_Monteur
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebribeLix)
        Dim myCommand As New OleDbCommand("SELECT Personal.* FROM Personal WHERE Personal.Name = ?", myConnection)
        ' A Nothing name is bound as an empty string, which matches rows whose Name is empty text
        ' but not rows where it is NULL.
        myCommand.Parameters.AddWithValue("?", If(MonteurName, ""))
        Try
            myConnection.Open()
            Dim myReader As OleDbDataReader
            Using (myConnection)
                myReader = myCommand.ExecuteReader()
                ' HasRows followed by a single Read takes the first row only, so further rows with
                ' the same Name are ignored.
                If myReader.HasRows Then
                    myReader.Read()
                    oMonteur.PersonalNr = CType(myReader.Item("PersonalNr"), Integer)
                    If Not (myReader.Item("Name") Is DBNull.Value) Then oMonteur.Name = CType(myReader.Item("Name"), String)
                    If Not (myReader.Item("AdrKuerzel") Is DBNull.Value) Then oMonteur.AdrKuerzel = CType(myReader.Item("AdrKuerzel"), String)
                    If Not (myReader.Item("BenutzerID") Is DBNull.Value) Then oMonteur.BenutzerID = CType(myReader.Item("BenutzerID"), String)
                    If Not (myReader.Item("PersArtikelNr") Is DBNull.Value) Then oMonteur.PersArtikelNr = CType(myReader.Item("PersArtikelNr"), String)
                    If Not (myReader.Item("mobDeviceID") Is DBNull.Value) Then oMonteur.mobDeviceID = CType(myReader.Item("mobDeviceID"), String)
                    If Not (myReader.Item("MobMonteurLager") Is DBNull.Value) Then oMonteur.MobMonteurLager = CType(myReader.Item("MobMonteurLager"), String)
                End If
            End Using
        Catch ex As Exception
            ' After the message the object is returned as filled so far, so an error partway
            ' through the mapping yields a partly filled Monteur.
            MessageBox.Show("Fehler beim Zugriff auf die Monteure. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return oMonteur
    End Function
    ''' <summary>
    ''' Uses the same mapping as the name overload, keyed on PersonalNr. The integer is inlined into
    ''' the SQL because an Integer's text holds only digits and an optional minus sign.
    ''' </summary>
    Public Shared Function getMonteur(ByVal PersonalNr As Integer) As cls_Monteur
        Dim oMonteur As New cls_Monteur
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebribeLix)
        Dim myCommand As New OleDbCommand("SELECT Personal.* FROM Personal WHERE Personal.PersonalNr = " & PersonalNr.ToString(), myConnection)
        Try
            myConnection.Open()
            Dim myReader As OleDbDataReader
            Using (myConnection)
                myReader = myCommand.ExecuteReader()
                If myReader.HasRows Then
                    myReader.Read()
                    oMonteur.PersonalNr = CType(myReader.Item("PersonalNr"), Integer)
                    If Not (myReader.Item("Name") Is DBNull.Value) Then oMonteur.Name = CType(myReader.Item("Name"), String)
                    If Not (myReader.Item("AdrKuerzel") Is DBNull.Value) Then oMonteur.AdrKuerzel = CType(myReader.Item("AdrKuerzel"), String)
                    If Not (myReader.Item("BenutzerID") Is DBNull.Value) Then oMonteur.BenutzerID = CType(myReader.Item("BenutzerID"), String)
                    If Not (myReader.Item("PersArtikelNr") Is DBNull.Value) Then oMonteur.PersArtikelNr = CType(myReader.Item("PersArtikelNr"), String)
                    If Not (myReader.Item("mobDeviceID") Is DBNull.Value) Then oMonteur.mobDeviceID = CType(myReader.Item("mobDeviceID"), String)
                    If Not (myReader.Item("MobMonteurLager") Is DBNull.Value) Then oMonteur.MobMonteurLager = CType(myReader.Item("MobMonteurLager"), String)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Monteure. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return oMonteur
    End Function

    ''' <summary>
    ''' Removes every row from Personal in one statement. The affected-row count is ignored, so an
    ''' already empty table still yields True, and False means the statement failed and its full
    ''' exception text was shown.
    ''' </summary>
    Public Shared Function deleteMonteure() As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebribeLix)
        Try
            Dim strDelete As String = "DELETE * FROM Personal"
            Dim myDeleteCommand As OleDbCommand
            myConnection.Open()
            Using (myConnection)
                myDeleteCommand = New OleDbCommand(strDelete, myConnection)
                myDeleteCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

    ''' <summary>
    ''' Inserts one Monteur with PersonalNr inlined and the six string columns as ? parameters.
    ''' OleDb binds these by position, not by name, so the AddWithValue calls below must keep the
    ''' order of the column list.
    ''' </summary>
    Public Shared Function insertMonteur(ByVal objMonteur As cls_Monteur) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebribeLix)
        Dim strInsert As String
        strInsert = "INSERT INTO Personal (PersonalNr, Name, AdrKuerzel, BenutzerID, PersArtikelNr, mobDeviceID, MobMonteurLager) " _
                  & "VALUES (" & objMonteur.PersonalNr.ToString() & ", ?, ?, ?, ?, ?, ?)"

        Dim myInsertCommand As New OleDbCommand(strInsert, myConnection)
        ' The name is bound as given, so getMonteur finds it with the same spelling. Name must
        ' not be Nothing: it has no empty-string fallback.
        myInsertCommand.Parameters.AddWithValue("?", objMonteur.Name)
        ' For the remaining strings, Nothing is stored as an empty string rather than as NULL.
        myInsertCommand.Parameters.AddWithValue("?", If(objMonteur.AdrKuerzel, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(objMonteur.BenutzerID, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(objMonteur.PersArtikelNr, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(objMonteur.mobDeviceID, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(objMonteur.MobMonteurLager, ""))

        Try
            myConnection.Open()
            Using (myConnection)
                myInsertCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

    ''' <summary>
    ''' Bulk insert through a DataAdapter: the TOP 1 select supplies the column schema, the command
    ''' builder derives an INSERT from that select, and Update sends one INSERT for each row in the
    ''' Added state.
    ''' </summary>
    Public Shared Function insertMonteure(ByVal objMonteure As List(Of cls_Monteur)) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebribeLix)
        Dim ds As New DataSet
        Dim strSelect As String
        '1 Datensatz lesen zum Ermitteln der Feldstrukturen
        strSelect = "SELECT TOP 1 Personal.* FROM Personal"
        Try
            myConnection.Open()
            Using (myConnection)
                Dim da As New OleDbDataAdapter(strSelect, myConnection)
                ' Fill leaves the fetched row Unchanged, so Update does not write it back, and an
                ' empty Personal table still yields the columns.
                da.Fill(ds)
                'Schreibmechanismus aufbauen  
                Dim cb As New OleDbCommandBuilder(da)
                ' The builder takes effect by attaching itself to da, which is why it is created
                ' before da.Update and needs no further call.
                Dim newRow As DataRow

                ' Each list entry becomes one new row, and its strings are assigned as they are,
                ' without the empty-string fallback that insertMonteur applies. An empty list adds
                ' no rows, so Update has nothing to send and the method returns True.
                For Each Artikel As cls_Monteur In objMonteure
                    newRow = ds.Tables(0).NewRow
                    newRow.Item("PersonalNr") = Artikel.PersonalNr
                    newRow.Item("Name") = Artikel.Name
                    newRow.Item("AdrKuerzel") = Artikel.AdrKuerzel
                    newRow.Item("BenutzerID") = Artikel.BenutzerID
                    newRow.Item("PersArtikelNr") = Artikel.PersArtikelNr
                    newRow.Item("mobDeviceID") = Artikel.mobDeviceID
                    newRow.Item("MobMonteurLager") = Artikel.MobMonteurLager

                    ' Rows.Add marks the row as Added, and only such rows receive an INSERT from
                    ' Update.
                    ds.Tables(0).Rows.Add(newRow)
                Next
                'Datensatz updaten  
                da.Update(ds)
            End Using
        Catch ex As Exception
            ' Update stops at the first row that fails, rows sent before it stay in the table, and
            ' the method returns False.
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

#End Region

#Region "Artikelzugriffsstatistik"

    ''' <summary>
    ''' Appends one access record to the Artikelaufzeichnung table of a separate database file. The
    ''' two Art values and Date.Now are inlined, the time as quoted text in the current culture's
    ''' format. The four strings are bound in the order Bereich, Artikelnummer,
    ''' Montageauftragsnummer, VorgangsNr, which matches the ? positions.
    ''' </summary>
    Public Shared Function insertArtikelaufzeichnung(ByVal oArtikel As cls_Artikel,
                                       ByVal oAuftrag As cls_Auftrag) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBArtikelstatistik)
        Dim strInsert As String = "INSERT INTO Artikelaufzeichnung (Bereich, Artikelnummer, MontageauftragsART, Montageauftragsnummer, VorgangsArt, VorgangsNr, Zeitpunkt) " _
                  & "VALUES (?, ?, " & oAuftrag.MontageauftragsART.ToString() & ", ?, " & oAuftrag.VorgangsArt.ToString() & ", ?, '" & Date.Now.ToString & "')"
        Dim myInsertCommand As New OleDbCommand(strInsert, myConnection)
        myInsertCommand.Parameters.AddWithValue("?", If(oArtikel.Bereich, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(oArtikel.Artikelnummer, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(oAuftrag.Montageauftragsnummer, ""))
        myInsertCommand.Parameters.AddWithValue("?", If(oAuftrag.VorgangsNr, ""))
        Try
            myConnection.Open()
            Using (myConnection)
                myInsertCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Schreiben der Artikelstatistik: " & ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

#End Region

#Region "Zeiterfassungen"

    ''' <summary>
    ''' Runs a SELECT against the time-entry file and maps every returned row to a new
    ''' cls_ZeitErfassung. sParams fills the query's ? markers in order, with Nothing turned into an
    ''' empty string, and a query without markers passes none. Each column is read through ToString
    ''' and then parsed, and a DBNull column leaves the property at whatever a new object starts
    ''' with.
    ''' </summary>
    Private Shared Function getZeitErfassungen(ByVal sQuery As String, ByVal ParamArray sParams() As String) As List(Of cls_ZeitErfassung)
        Dim liRv As New List(Of cls_ZeitErfassung)
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBZeiterfassung)
        Dim myCommand As New OleDbCommand(sQuery, myConnection)
        For Each sParam As String In sParams
            myCommand.Parameters.AddWithValue("?", If(sParam, ""))
        Next
        Try
            myConnection.Open()
            Dim myReader As OleDbDataReader
            Using (myConnection)
                myReader = myCommand.ExecuteReader()
                If myReader.HasRows Then
                    ' If an error occurs mid-loop, the rows already added remain, so after the
                    ' message box the caller receives a partial list.
                    Do While (myReader.Read())
                        Dim oZeitErfassung As New cls_ZeitErfassung
                        ' Integer.Parse throws for text that is not a whole number, which ends the
                        ' read for all remaining rows.
                        If Not (myReader.Item("ID") Is DBNull.Value) Then oZeitErfassung.ID = Integer.Parse(myReader.Item("ID").ToString())
                        ' Date.TryParse writes back through the property even when it fails, so
                        ' unparsable text sets Datum to Date.MinValue. The same holds for Von,
                        ' Bis, Createdate and Editdate, and Double.TryParse likewise sets
                        ' StdBzwAnzahl to 0.
                        If Not (myReader.Item("Datum") Is DBNull.Value) Then Date.TryParse(myReader.Item("Datum").ToString(), oZeitErfassung.Datum)
                        If Not (myReader.Item("PersonalNr") Is DBNull.Value) Then oZeitErfassung.PersonalNr = Integer.Parse(myReader.Item("PersonalNr").ToString())
                        If Not (myReader.Item("Name") Is DBNull.Value) Then oZeitErfassung.Name = myReader.Item("Name").ToString()
                        If Not (myReader.Item("StdBzwAnzahl") Is DBNull.Value) Then Double.TryParse(myReader.Item("StdBzwAnzahl").ToString(), oZeitErfassung.StdBzwAnzahl)
                        If Not (myReader.Item("Von") Is DBNull.Value) Then Date.TryParse(myReader.Item("Von").ToString(), oZeitErfassung.Von)
                        If Not (myReader.Item("Bis") Is DBNull.Value) Then Date.TryParse(myReader.Item("Bis").ToString(), oZeitErfassung.Bis)
                        If Not (myReader.Item("Lohnart") Is DBNull.Value) Then oZeitErfassung.Lohnart = Integer.Parse(myReader.Item("Lohnart").ToString())
                        If Not (myReader.Item("Bemerkung") Is DBNull.Value) Then oZeitErfassung.Bemerkung = myReader.Item("Bemerkung").ToString()
                        If Not (myReader.Item("KTR") Is DBNull.Value) Then oZeitErfassung.KTR = myReader.Item("KTR").ToString()
                        If Not (myReader.Item("KST") Is DBNull.Value) Then oZeitErfassung.KST = myReader.Item("KST").ToString()
                        If Not (myReader.Item("KoArt") Is DBNull.Value) Then oZeitErfassung.KoArt = Integer.Parse(myReader.Item("KoArt").ToString())
                        If Not (myReader.Item("Createuser") Is DBNull.Value) Then oZeitErfassung.CreateUser = myReader.Item("Createuser").ToString()
                        If Not (myReader.Item("Createdate") Is DBNull.Value) Then Date.TryParse(myReader.Item("Createdate").ToString(), oZeitErfassung.CreateDate)
                        If Not (myReader.Item("Edituser") Is DBNull.Value) Then oZeitErfassung.EditUser = myReader.Item("Edituser").ToString()
                        If Not (myReader.Item("Editdate") Is DBNull.Value) Then Date.TryParse(myReader.Item("Editdate").ToString(), oZeitErfassung.EditDate)
                        If Not (myReader.Item("ErfassungArt") Is DBNull.Value) Then oZeitErfassung.ErfassungArt = Integer.Parse(myReader.Item("ErfassungArt").ToString())
                        If Not (myReader.Item("VorgangsArt") Is DBNull.Value) Then oZeitErfassung.VorgangsArt = Integer.Parse(myReader.Item("VorgangsArt").ToString())
                        If Not (myReader.Item("VorgangsNr") Is DBNull.Value) Then oZeitErfassung.VorgangsNr = myReader.Item("VorgangsNr").ToString()
                        If Not (myReader.Item("WAnlagenNr") Is DBNull.Value) Then oZeitErfassung.WAnlagenNr = myReader.Item("WAnlagenNr").ToString()
                        ' KM, EntfWO, FixBetrag, Lohn, BewertLohn and ErmBetrag pass through
                        ' Double before CDec. ToString and Parse both use the current culture, so
                        ' the decimal separator round-trips consistently.
                        If Not (myReader.Item("KM") Is DBNull.Value) Then oZeitErfassung.KM = CDec(Double.Parse(myReader.Item("KM").ToString()))
                        If Not (myReader.Item("EntfWO") Is DBNull.Value) Then oZeitErfassung.EntfWO = CDec(Double.Parse(myReader.Item("EntfWO").ToString()))
                        ' CType from Double to Integer rounds half to even, so 2.5 becomes 2 and
                        ' 3.5 becomes 4.
                        If Not (myReader.Item("AbwWO") Is DBNull.Value) Then oZeitErfassung.AbwWO = CType(Double.Parse(myReader.Item("AbwWO").ToString()), Integer)
                        If Not (myReader.Item("LohnMerker") Is DBNull.Value) Then oZeitErfassung.LohnMerker = myReader.Item("LohnMerker").ToString()
                        If Not (myReader.Item("FixBetrag") Is DBNull.Value) Then oZeitErfassung.FixBetrag = CDec(Double.Parse(myReader.Item("FixBetrag").ToString()))
                        If Not (myReader.Item("Lohn") Is DBNull.Value) Then oZeitErfassung.Lohn = CDec(Double.Parse(myReader.Item("Lohn").ToString()))
                        If Not (myReader.Item("BewertLohn") Is DBNull.Value) Then oZeitErfassung.BewertLohn = CDec(Double.Parse(myReader.Item("BewertLohn").ToString()))
                        If Not (myReader.Item("ErmBetrag") Is DBNull.Value) Then oZeitErfassung.ErmBetrag = CDec(Double.Parse(myReader.Item("ErmBetrag").ToString()))
                        If Not (myReader.Item("PosKey") Is DBNull.Value) Then oZeitErfassung.PosKey = myReader.Item("PosKey").ToString()
                        liRv.Add(oZeitErfassung)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Zeiterfassungen. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return liRv
    End Function

    ''' <summary>
    ''' Returns the entries of one PersonalNr whose Datum falls on any day from DatumVon to DatumBis
    ''' inclusive. Only the date parts count, because the literals run from midnight of the first
    ''' day to 23:59:59 of the last; the 5th of March, for example, gives #03/05/yyyy 00:00:00#. The
    ''' slashes are concatenated outside Format, so the month-first order holds in any culture.
    ''' </summary>
    Public Shared Function getZeitErfassungen(ByVal iPersonalNr As Integer, ByVal DatumVon As Date, DatumBis As Date) As List(Of cls_ZeitErfassung)
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
        ' Rows are sorted by Datum, then Von, then ID, so the entries of one day come in time
        ' order with ID breaking ties.
        Dim sSQL As String = "SELECT ZeitErfassung.* FROM ZeitErfassung WHERE ZeitErfassung.PersonalNr = " & iPersonalNr.ToString() & " AND ZeitErfassung.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis & " ORDER BY ZeitErfassung.Datum, ZeitErfassung.Von ASC, ZeitErfassung.ID ASC"
        Return clsFunctions.getZeitErfassungen(sSQL)
    End Function

    ''' <summary>
    ''' Uses the same whole-day range, with VorgangsArt inlined and VorgangsNr passed to the helper
    ''' as the query's single ? parameter.
    ''' </summary>
    Public Shared Function getZeitErfassungen(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, DatumBis As Date) As List(Of cls_ZeitErfassung)
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
        Dim sSQL As String = "SELECT ZeitErfassung.* FROM ZeitErfassung WHERE ZeitErfassung.VorgangsArt = " & iVorgangsArt.ToString() & " AND ZeitErfassung.VorgangsNr = ? AND ZeitErfassung.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis & " ORDER BY ZeitErfassung.Datum, ZeitErfassung.Von ASC, ZeitErfassung.ID ASC"
        Return clsFunctions.getZeitErfassungen(sSQL, sVorgangsNr)
    End Function

    ''' <summary>
    ''' Reads the row with the given ID. The caller must pass an existing ID, because an empty
    ''' result, including one left by an error inside the helper, makes the (0) index raise an
    ''' exception outside the helper's error handling.
    ''' </summary>
    Public Shared Function getZeitErfassung(ByVal iID As Integer) As cls_ZeitErfassung
        Dim sSQL As String = "SELECT TOP 1 ZeitErfassung.* FROM ZeitErfassung WHERE ZeitErfassung.ID = " & iID.ToString
        Return clsFunctions.getZeitErfassungen(sSQL)(0)
    End Function

    ''' <summary>
    ''' Builds the INSERT with numbers and dates inlined and nine strings as ? parameters. The calls
    ''' below bind them in the order Name, Bemerkung, KTR, KST, CreateUser, VorgangsNr, WAnlagenNr,
    ''' LohnMerker, PosKey, which must match the markers from left to right. ID, EditUser and
    ''' EditDate are not in the column list. The reader maps KM, EntfWO, AbwWO, FixBetrag, Lohn and
    ''' BewertLohn, but neither this insert nor the update writes them.
    ''' </summary>
    Public Shared Function insertZeitErfassung(ByVal insAZt As cls_ZeitErfassung) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBZeiterfassung)
        Dim strInsert As String
        strInsert = "INSERT INTO ZeitErfassung (Datum, PersonalNr, Name, StdBzwAnzahl, Von, Bis, Lohnart, Bemerkung, KTR, KST, KoArt, Createuser, Createdate, ErfassungArt, VorgangsArt, VorgangsNr, WAnlagenNr, LohnMerker, PosKey, ErmBetrag) " _
                  & "VALUES ('" & insAZt.Datum.ToString() & "', " & insAZt.PersonalNr.ToString() & ", ?, " & insAZt.StdBzwAnzahl.ToString().Replace(",", ".") & ", "
        ' Date.MinValue is written as SQL NULL, and any other value is inlined as quoted text in
        ' the current culture's format.
        If insAZt.Von = Date.MinValue Then
            strInsert = strInsert & "NULL, "
        Else
            strInsert = strInsert & "'" & insAZt.Von.ToString() & "', "
        End If
        If insAZt.Bis = Date.MinValue Then
            strInsert = strInsert & "NULL, "
        Else
            strInsert = strInsert & "'" & insAZt.Bis.ToString() & "', "
        End If
        strInsert = strInsert & insAZt.Lohnart.ToString() & ", ?, ?, ?, " & insAZt.KoArt.ToString() & ", "
        strInsert = strInsert & "?, "
        ' CreateDate follows the same rule as Von and Bis.
        If insAZt.CreateDate = Date.MinValue Then
            strInsert = strInsert & "NULL, "
        Else
            strInsert = strInsert & "'" & insAZt.CreateDate.ToString() & "', "
        End If
        strInsert = strInsert & insAZt.ErfassungArt.ToString() & ", "
        strInsert = strInsert & insAZt.VorgangsArt.ToString() & ", "
        ' These four markers take VorgangsNr, WAnlagenNr, LohnMerker and PosKey, and ErmBetrag
        ' then closes the list as a number.
        strInsert = strInsert & "?, "
        strInsert = strInsert & "?,"
        strInsert = strInsert & "?,"
        strInsert = strInsert & "?,"
        ' Replacing the comma gives the number a point as its decimal separator. In a German
        ' culture, for example, 7.5 formats as 7,5 and is written as 7.5, and StdBzwAnzahl above
        ' gets the same treatment.
        strInsert = strInsert & insAZt.ErmBetrag.ToString().Replace(",", ".")
        strInsert = strInsert & ")"

        Dim myCommand As New OleDbCommand(strInsert, myConnection)
        myCommand.Parameters.AddWithValue("?", If(insAZt.Name, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.Bemerkung, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.KTR, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.KST, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.CreateUser, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.VorgangsNr, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.WAnlagenNr, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.LohnMerker, ""))
        myCommand.Parameters.AddWithValue("?", If(insAZt.PosKey, ""))
        Try
            myConnection.Open()
            Using (myConnection)
                myCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

    ''' <summary>
    ''' Returns the entry with the highest ID by sorting descending and taking the first row. On an
    ''' empty table the list is empty and the (0) index raises an exception.
    ''' </summary>
    Public Shared Function getZeitErfassungMAXID() As cls_ZeitErfassung
        Dim sSQL As String = "SELECT TOP 1 ZeitErfassung.* FROM ZeitErfassung ORDER BY ZeitErfassung.ID DESC"
        Return clsFunctions.getZeitErfassungen(sSQL)(0)
    End Function

    ''' <summary>
    ''' Rewrites the written columns of the row with updAZt.ID and leaves Createuser and Createdate
    ''' untouched. Nine strings are bound in the order Name, KTR, KST, Bemerkung, EditUser,
    ''' VorgangsNr, WAnlagenNr, LohnMerker, PosKey, which differs from the insert's, so each block
    ''' of AddWithValue calls must follow its own SQL text. An ID that matches no row changes
    ''' nothing and still returns True.
    ''' </summary>
    Public Shared Function updateZeitErfassung(ByVal updAZt As cls_ZeitErfassung) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBZeiterfassung)
        Dim strUpdate As String
        strUpdate = "UPDATE ZeitErfassung SET Datum = '" & updAZt.Datum.ToString & "', PersonalNr = " & updAZt.PersonalNr.ToString() & ", Name = ?, StdBzwAnzahl = " & updAZt.StdBzwAnzahl.ToString().Replace(",", ".") & ", Lohnart = " & updAZt.Lohnart.ToString() & ", KoArt = " & updAZt.KoArt.ToString() & ", KTR = ?, KST = ?, Bemerkung = ?, "
        ' Von and Bis follow the insert's rule, so an object that holds Date.MinValue there writes
        ' NULL.
        If updAZt.Von = Date.MinValue Then
            strUpdate = strUpdate & "Von = NULL, "
        Else
            strUpdate = strUpdate & "Von = '" & updAZt.Von.ToString() & "', "
        End If
        If updAZt.Bis = Date.MinValue Then
            strUpdate = strUpdate & "Bis = NULL, "
        Else
            strUpdate = strUpdate & "Bis = '" & updAZt.Bis.ToString() & "', "
        End If
        strUpdate = strUpdate & "EditUser = ?, "
        ' EditDate has no MinValue branch and is always inlined as quoted text.
        strUpdate = strUpdate & "EditDate = '" & updAZt.EditDate.ToString & "', "
        strUpdate = strUpdate & "ErfassungArt = " & updAZt.ErfassungArt.ToString & ", VorgangsArt = " & updAZt.VorgangsArt.ToString & ", VorgangsNr = ?, WAnlagenNr = ?, LohnMerker = ?, PosKey = ?, ErmBetrag = " & updAZt.ErmBetrag.ToString().Replace(",", ".") & " "
        strUpdate = strUpdate & "WHERE ID = " & updAZt.ID.ToString()

        Dim myCommand As New OleDbCommand(strUpdate, myConnection)
        myCommand.Parameters.AddWithValue("?", If(updAZt.Name, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.KTR, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.KST, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.Bemerkung, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.EditUser, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.VorgangsNr, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.WAnlagenNr, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.LohnMerker, ""))
        myCommand.Parameters.AddWithValue("?", If(updAZt.PosKey, ""))
        Try
            myConnection.Open()
            Using (myConnection)
                myCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

    ''' <summary>
    ''' Deletes the entry with that ID, and an ID that matches no row affects nothing and still
    ''' returns True.
    ''' </summary>
    Public Shared Function deleteZeitErfassung(ByVal iID As Integer) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBZeiterfassung)
        Try
            Dim strDelete As String = "DELETE FROM ZeitErfassung WHERE ZeitErfassung.ID = " & iID.ToString()
            Dim myDeleteCommand As OleDbCommand
            myConnection.Open()
            Using (myConnection)
                myDeleteCommand = New OleDbCommand(strDelete, myConnection)
                myDeleteCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

    ''' <summary>
    ''' Applies the same whole-day range and PersonalNr filter as the matching getZeitErfassungen
    ''' overload, so the same arguments remove exactly the rows that overload lists.
    ''' </summary>
    Public Shared Function deleteZeitErfassungen(ByVal iPersonalNr As Integer, ByVal DatumVon As Date, DatumBis As Date) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBZeiterfassung)
        Try
            Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
            Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
            Dim strDelete As String = "DELETE FROM ZeitErfassung WHERE ZeitErfassung.PersonalNr = " & iPersonalNr.ToString() & " AND ZeitErfassung.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis
            Dim myDeleteCommand As OleDbCommand
            myConnection.Open()
            Using (myConnection)
                myDeleteCommand = New OleDbCommand(strDelete, myConnection)
                myDeleteCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

    ''' <summary>
    ''' Mirrors the VorgangsArt and VorgangsNr reader, with the single VorgangsNr parameter added
    ''' directly and Nothing again bound as an empty string.
    ''' </summary>
    Public Shared Function deleteZeitErfassungen(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, DatumBis As Date) As Boolean
        Dim bRv As Boolean = True
        Dim myConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBZeiterfassung)
        Try
            Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
            Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
            Dim strDelete As String = "DELETE FROM ZeitErfassung WHERE ZeitErfassung.VorgangsArt = " & iVorgangsArt.ToString() & " AND ZeitErfassung.VorgangsNr = ? AND ZeitErfassung.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis
            Dim myDeleteCommand As OleDbCommand
            myConnection.Open()
            Using (myConnection)
                myDeleteCommand = New OleDbCommand(strDelete, myConnection)
                myDeleteCommand.Parameters.AddWithValue("?", If(sVorgangsNr, ""))
                myDeleteCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRv = False
        End Try
        Return bRv
    End Function

#End Region

End Class
