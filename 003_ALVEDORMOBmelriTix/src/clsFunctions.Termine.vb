' Reads and writes Termin rows (table MontStrgTermine) and the person rows linked to them (table
' MontStrgPers) in a Jet database through OLE DB, and reads Lohnarten rows from a second database
' file. Each method opens its own OleDbConnection, so calls share no connection state. getTermin
' loads one row and then its person rows with a second query. getTermine builds an IN list, loads
' all person rows once through getTerminPers and matches them in memory. insertTermin replaces a
' row by calling deleteTermin before it inserts, then writes each person row through
' insertTerminPers, while updateTermin changes only some columns.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class clsFunctions

    ''' <summary>
    ''' Returns the Termin with this TerminID with its person rows attached, or Nothing when no
    ''' MontStrgTermine row has that ID. There is no Try here, so a failing open or query raises to
    ''' the caller.
    ''' </summary>
    Public Shared Function getTermin(ByVal iTerminId As Integer) As cls_Termin

        Dim oTermin As New cls_Termin
        ' Every method in this file builds its connection this way: the Jet OLE DB provider opens
        ' the file formed by joining Path2App_Data and a file name member, here
        ' FileNamebnMOBTermine.
        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)
        Dim strSelect As String
        Dim oCommand As OleDbCommand
        Dim oDataReader As OleDbDataReader

        ' The ID is an Integer, so its text holds only digits and an optional minus sign. For
        ' example, 42 gives WHERE (MontStrgTermine.TerminID = 42). TOP 1 keeps the result to one
        ' row even if the ID occurs more than once.
        strSelect = "SELECT TOP 1 MontStrgTermine.TerminID As TerminID, MontStrgTermine.Art As Art, MontStrgTermine.Typ As Typ, " & _
                                "MontStrgTermine.Status As Status, MontStrgTermine.TypNr As TypNr, " & _
                                "MontStrgTermine.TerminArt As TerminArt, MontStrgTermine.WV As WV, " & _
                                "MontStrgTermine.Kurzbezeichnung As Kurzbezeichnung, MontStrgTermine.Beschreibung As Beschreibung,  " & _
                                "MontStrgTermine.TerminDauertermin As TerminDauertermin, MontStrgTermine.Adresse As Adresse, " & _
                                "MontStrgTermine.WartMK As WartMK, MontStrgTermine.WartTerminNr As WartTerminNr, MontStrgTermine.TerminVon As TerminVon, " & _
                                "MontStrgTermine.TerminBis As TerminBis, MontStrgTermine.WVDatum As WVDatum, MontStrgTermine.Private As Private, " & _
                                "MontStrgTermine.InternExtern As InternExtern, MontStrgTermine.BStatus As BStatus, MontStrgTermine.BTyp As BTyp, " & _
                                "MontStrgTermine.TerminSerieID As TerminSerieID, MontStrgTermine.Createuser As Createuser, MontStrgTermine.Createdate As Createdate, " & _
                                "MontStrgTermine.Edituser As Edituser, MontStrgTermine.Editdate As Editdate " & _
                        "FROM MontStrgTermine WHERE (MontStrgTermine.TerminID = " & iTerminId.ToString & ")"
        oCommand = New OleDbCommand(strSelect, oConnection)

        oConnection.Open()
        ' The Using block closes and disposes the connection when the block is left, normally or
        ' by an exception.
        Using oConnection
            oDataReader = oCommand.ExecuteReader
            ' HasRows decides between filling the object and returning Nothing.
            If oDataReader.HasRows Then
                oDataReader.Read()
                ' The key is read with Integer.Parse, not TryParse, so a value that is not numeric
                ' throws instead of quietly becoming 0.
                oTermin.TerminID = Integer.Parse(oDataReader("TerminID").ToString)
                ' Each nullable column is copied only when it is not DBNull. Otherwise the
                ' property keeps the value it had when cls_Termin was created.
                If Not oDataReader("Art") Is DBNull.Value Then
                    oTermin.Art = CType(oDataReader("Art"), String)
                End If
                If Not oDataReader("Typ") Is DBNull.Value Then
                    oTermin.Typ = CType(oDataReader("Typ"), String)
                End If
                If Not oDataReader("Status") Is DBNull.Value Then
                    oTermin.Status = CStr(oDataReader("Status"))
                End If
                If Not oDataReader("TypNr") Is DBNull.Value Then
                    oTermin.TypNr = CStr(oDataReader("TypNr"))
                End If
                If Not oDataReader("TerminArt") Is DBNull.Value Then
                    oTermin.TerminArt = CStr(oDataReader("TerminArt"))
                End If
                If Not oDataReader("WV") Is DBNull.Value Then
                    ' TryParse gets the property ByRef, and VB copies the result back into it. A
                    ' failed parse therefore sets the TryParse default (False, 0 or
                    ' DateTime.MinValue), not the earlier value. A Yes/No column reads as Boolean
                    ' True, whose text "True" parses back to True.
                    Boolean.TryParse(oDataReader("WV").ToString, oTermin.WV)
                End If
                If Not oDataReader("Kurzbezeichnung") Is DBNull.Value Then
                    oTermin.Kurzbezeichnung = CStr(oDataReader("Kurzbezeichnung"))
                End If
                If Not oDataReader("Beschreibung") Is DBNull.Value Then
                    oTermin.Beschreibung = CStr(oDataReader("Beschreibung"))
                End If
                If Not oDataReader("TerminDauertermin") Is DBNull.Value Then
                    oTermin.TerminDauertermin = CStr(oDataReader("TerminDauertermin"))
                End If
                If Not oDataReader("Adresse") Is DBNull.Value Then
                    oTermin.Adresse = CStr(oDataReader("Adresse"))
                End If
                If Not oDataReader("WartMK") Is DBNull.Value Then
                    Integer.TryParse(oDataReader("WartMK").ToString, oTermin.WartMK)
                End If
                If Not oDataReader("WartTerminNr") Is DBNull.Value Then
                    oTermin.WartTerminNr = CStr(oDataReader("WartTerminNr"))
                End If
                If Not oDataReader("TerminVon") Is DBNull.Value Then
                    ' The date is turned into text and parsed back in the current culture.
                    ' insertTermin and updateTermin write a date still equal to #00:00:00# as
                    ' NULL.
                    DateTime.TryParse(oDataReader("TerminVon").ToString, oTermin.TerminVon)
                End If
                If Not oDataReader("TerminBis") Is DBNull.Value Then
                    DateTime.TryParse(oDataReader("TerminBis").ToString, oTermin.TerminBis)
                End If
                If Not oDataReader("WVDatum") Is DBNull.Value Then
                    DateTime.TryParse(oDataReader("WVDatum").ToString, oTermin.WVDatum)
                End If
                If Not oDataReader("Private") Is DBNull.Value Then
                    ' The column is named Private in the query, but the property it fills is
                    ' Privat.
                    Boolean.TryParse(oDataReader("Private").ToString, oTermin.Privat)
                End If
                If Not oDataReader("InternExtern") Is DBNull.Value Then
                    Boolean.TryParse(oDataReader("InternExtern").ToString, oTermin.InternExtern)
                End If
                If Not oDataReader("BStatus") Is DBNull.Value Then
                    Integer.TryParse(oDataReader("BStatus").ToString, oTermin.BStatus)
                End If
                If Not oDataReader("BTyp") Is DBNull.Value Then
                    Integer.TryParse(oDataReader("BTyp").ToString, oTermin.BTyp)
                End If
                If Not oDataReader("TerminSerieID") Is DBNull.Value Then
                    Integer.TryParse(oDataReader("TerminSerieID").ToString, oTermin.TerminSerieID)
                End If
                If Not oDataReader("Createuser") Is DBNull.Value Then
                    oTermin.Createuser = CStr(oDataReader("Createuser"))
                End If
                If Not oDataReader("Createdate") Is DBNull.Value Then
                    DateTime.TryParse(oDataReader("Createdate").ToString, oTermin.Createdate)
                End If
                If Not oDataReader("Edituser") Is DBNull.Value Then
                    oTermin.Edituser = CStr(oDataReader("Edituser"))
                End If
                If Not oDataReader("Editdate") Is DBNull.Value Then
                    DateTime.TryParse(oDataReader("Editdate").ToString, oTermin.Editdate)
                End If
                '++++++++++++++++++++++++++++++++++++++++++++++++++++

                strSelect = "SELECT MontStrgPers.ID As ID, MontStrgPers.fkTerminID As fkTerminID, MontStrgPers.PersNr As PersNr, MontStrgPers.PersArt As PersArt " & _
                            "FROM MontStrgPers WHERE MontStrgPers.fkTerminID = " & iTerminId.ToString
                ' Person rows are loaded only when the Termin row exists, and they use the same
                ' open connection. Every MontStrgPers row with this fkTerminID is added, in the
                ' order the provider returns them.
                oCommand = New OleDbCommand(strSelect, oConnection)
                oDataReader = oCommand.ExecuteReader
                If oDataReader.HasRows Then
                    Do While oDataReader.Read()
                        Dim oTermPers = New cls_TerminPers
                        ' If the text is not an integer, TryParse leaves 0 in ID or fkTerminId.
                        Integer.TryParse(CStr(oDataReader("ID")), oTermPers.ID)
                        Integer.TryParse(CStr(oDataReader("fkTerminID")), oTermPers.fkTerminId)
                        If Not oDataReader("PersNr") Is DBNull.Value Then
                            oTermPers.PersNr = CStr(oDataReader("PersNr"))
                        End If
                        If Not oDataReader("PersArt") Is DBNull.Value Then
                            Integer.TryParse(CStr(oDataReader("PersArt")), oTermPers.PersArt)
                        End If
                        ' insertTermin later writes back the rows it finds in
                        ' TerminPersItemContainer.
                        oTermin.TerminPersItemsContainerAdd(oTermPers)
                    Loop
                End If

                '++++++++++++++++++++++++++++++++++++++++++++++++++++
            Else
                ' Nothing means "not found", so callers must test for it before using the result.
                oTermin = Nothing
            End If
        End Using

        Return oTermin

    End Function
    ''' <summary>
    ''' Returns one cls_Termin for each matching row. IDs that have no row are simply absent. An ID
    ''' listed twice still gives one entry, because IN matches each row once. There is no ORDER BY,
    ''' so the result order is the provider's and not the order of the list.
    ''' </summary>
    Public Shared Function getTermine(ByVal iTerminIDList As List(Of Integer)) As List(Of cls_Termin)
        Dim iRetList As New List(Of cls_Termin)
        ' An empty list returns at once, because the IN list would otherwise be "()", which is not
        ' valid SQL. This also keeps getTerminPers from ever being called with an empty list.
        If iTerminIDList.Count = 0 Then Return iRetList
        ' The counter i puts a comma before every ID but the first. For example, [3, 7, 12]
        ' becomes "(3,7,12)".
        Dim IDString As String = "("
        Dim i As Integer = 0
        For Each iId As Integer In iTerminIDList
            If i > 0 Then
                IDString = IDString & ","
            End If
            IDString = IDString & iId.ToString
            i += 1
        Next
        IDString = IDString & ")"

        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)
        Dim oCommand As OleDbCommand
        Dim oDataReader As OleDbDataReader

        ' The person rows for all requested IDs are read in one query before the main query. Each
        ' Termin is then matched in memory, instead of running one query per Termin as getTermin
        ' does.
        Dim oTermPersDT As DataTable = getTerminPers(iTerminIDList)


        ' The column list and aliases match getTermin, and IN replaces the equality test. The
        ' mapping below repeats getTermin field for field.
        Dim strSelect As String = "SELECT MontStrgTermine.TerminID As TerminID, MontStrgTermine.Art As Art, MontStrgTermine.Typ As Typ, " & _
                "MontStrgTermine.Status As Status, MontStrgTermine.TypNr As TypNr, MontStrgTermine.TerminArt As TerminArt, " & _
                "MontStrgTermine.WV As WV, MontStrgTermine.Kurzbezeichnung As Kurzbezeichnung, MontStrgTermine.Beschreibung As Beschreibung, " & _
                " MontStrgTermine.TerminDauertermin As TerminDauertermin, MontStrgTermine.Adresse As Adresse, MontStrgTermine.WartMK As WartMK, " & _
                "MontStrgTermine.WartTerminNr As WartTerminNr, MontStrgTermine.TerminVon As TerminVon, MontStrgTermine.TerminBis As TerminBis, " & _
                        "MontStrgTermine.WVDatum As WVDatum, MontStrgTermine.Private As Private, MontStrgTermine.InternExtern As InternExtern, " & _
                                    "MontStrgTermine.BStatus As BStatus, MontStrgTermine.BTyp As BTyp, MontStrgTermine.TerminSerieID As TerminSerieID, " & _
                                    "MontStrgTermine.Createuser As Createuser, MontStrgTermine.Createdate As Createdate, MontStrgTermine.Edituser As Edituser, " & _
                                    "MontStrgTermine.Editdate As Editdate " & _
                                        "FROM MontStrgTermine WHERE (MontStrgTermine.TerminID IN " & IDString & ")"
        oCommand = New OleDbCommand(strSelect, oConnection)

        oConnection.Open()
        Using oConnection
            oDataReader = oCommand.ExecuteReader
            If oDataReader.HasRows Then
                Do While oDataReader.Read()
                    ' Each row gets a new object, so no state carries over from one row to the
                    ' next.
                    Dim oTermin As New cls_Termin
                    oTermin.TerminID = Integer.Parse(oDataReader("TerminID").ToString)
                    If Not oDataReader("Art") Is DBNull.Value Then
                        oTermin.Art = CType(oDataReader("Art"), String)
                    End If
                    If Not oDataReader("Typ") Is DBNull.Value Then
                        oTermin.Typ = CType(oDataReader("Typ"), String)
                    End If
                    If Not oDataReader("Status") Is DBNull.Value Then
                        oTermin.Status = CType(oDataReader("Status"), String)
                    End If
                    If Not oDataReader("TypNr") Is DBNull.Value Then
                        oTermin.TypNr = CStr(oDataReader("TypNr"))
                    End If
                    If Not oDataReader("TerminArt") Is DBNull.Value Then
                        oTermin.TerminArt = CStr(oDataReader("TerminArt"))
                    End If
                    If Not oDataReader("WV") Is DBNull.Value Then
                        Boolean.TryParse(oDataReader("WV").ToString, oTermin.WV)
                    End If
                    If Not oDataReader("Kurzbezeichnung") Is DBNull.Value Then
                        oTermin.Kurzbezeichnung = CType(oDataReader("Kurzbezeichnung"), String)
                    End If
                    If Not oDataReader("Beschreibung") Is DBNull.Value Then
                        oTermin.Beschreibung = CType(oDataReader("Beschreibung"), String)
                    End If
                    If Not oDataReader("TerminDauertermin") Is DBNull.Value Then
                        oTermin.TerminDauertermin = CStr(oDataReader("TerminDauertermin"))
                    End If
                    If Not oDataReader("Adresse") Is DBNull.Value Then
                        oTermin.Adresse = CStr(oDataReader("Adresse"))
                    End If
                    If Not oDataReader("WartMK") Is DBNull.Value Then
                        Integer.TryParse(oDataReader("WartMK").ToString, oTermin.WartMK)
                    End If
                    If Not oDataReader("WartTerminNr") Is DBNull.Value Then
                        oTermin.WartTerminNr = CStr(oDataReader("WartTerminNr"))
                    End If
                    If Not oDataReader("TerminVon") Is DBNull.Value Then
                        DateTime.TryParse(oDataReader("TerminVon").ToString, oTermin.TerminVon)
                    End If
                    If Not oDataReader("TerminBis") Is DBNull.Value Then
                        DateTime.TryParse(oDataReader("TerminBis").ToString, oTermin.TerminBis)
                    End If
                    If Not oDataReader("WVDatum") Is DBNull.Value Then
                        DateTime.TryParse(oDataReader("WVDatum").ToString, oTermin.WVDatum)
                    End If
                    If Not oDataReader("Private") Is DBNull.Value Then
                        Boolean.TryParse(oDataReader("Private").ToString, oTermin.Privat)
                    End If
                    If Not oDataReader("InternExtern") Is DBNull.Value Then
                        Boolean.TryParse(oDataReader("InternExtern").ToString, oTermin.InternExtern)
                    End If
                    If Not oDataReader("BStatus") Is DBNull.Value Then
                        Integer.TryParse(oDataReader("BStatus").ToString, oTermin.BStatus)
                    End If
                    If Not oDataReader("BTyp") Is DBNull.Value Then
                        Integer.TryParse(oDataReader("BTyp").ToString, oTermin.BTyp)
                    End If
                    If Not oDataReader("TerminSerieID") Is DBNull.Value Then
                        Integer.TryParse(oDataReader("TerminSerieID").ToString, oTermin.TerminSerieID)
                    End If
                    If Not oDataReader("Createuser") Is DBNull.Value Then
                        oTermin.Createuser = CType(oDataReader("Createuser"), String)
                    End If
                    If Not oDataReader("Createdate") Is DBNull.Value Then
                        DateTime.TryParse(oDataReader("Createdate").ToString, oTermin.Createdate)
                    End If
                    If Not oDataReader("Edituser") Is DBNull.Value Then
                        oTermin.Edituser = CType(oDataReader("Edituser"), String)
                    End If
                    If Not oDataReader("Editdate") Is DBNull.Value Then
                        DateTime.TryParse(oDataReader("Editdate").ToString, oTermin.Editdate)
                    End If
                    '++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Dim aDRTerminPers As DataRow() = oTermPersDT.Select("fkTerminID=" & oTermin.TerminID.ToString)
                    ' The Select filters the preloaded table by fkTerminID. For example,
                    ' "fkTerminID=7" returns only the rows of Termin 7. With no match the array is
                    ' empty and the Termin gets no person rows.
                    For Each oDRac As DataRow In aDRTerminPers
                        Dim oTermPers = New cls_TerminPers
                        ' These reads use the column aliases from getTerminPers, so renaming an
                        ' alias there breaks both this code and the filter above.
                        Integer.TryParse(CStr(oDRac("ID")), oTermPers.ID)
                        Integer.TryParse(CStr(oDRac("fkTerminID")), oTermPers.fkTerminId)
                        If Not oDRac("PersNr") Is DBNull.Value Then
                            oTermPers.PersNr = CStr(oDRac("PersNr"))
                        End If
                        If Not oDRac("PersArt") Is DBNull.Value Then
                            Integer.TryParse(CStr(oDRac("PersArt")), oTermPers.PersArt)
                        End If
                        oTermin.TerminPersItemsContainerAdd(oTermPers)
                    Next

                    '++++++++++++++++++++++++++++++++++++++++++++++++++++
                    iRetList.Add(oTermin)
                Loop
            End If
        End Using

        Return iRetList

    End Function
    ''' <summary>
    ''' Returns the MontStrgPers rows whose fkTerminID is in the list, as the first table of a
    ''' DataSet filled by an OleDbDataAdapter, or Nothing if Fill created no table.
    ''' </summary>
    Private Shared Function getTerminPers(ByVal iTerminIDList As List(Of Integer)) As DataTable

        Dim IDString As String = "("
        Dim i As Integer = 0
        Dim oConnection As OleDbConnection
        Dim oDataA As OleDbDataAdapter
        Dim strSelectStd As String
        Dim oDataSet As DataSet = New DataSet

        ' Builds the same IN list as getTermine. An empty list would give "()", and that is why it
        ' is only reached after getTermine checks for an empty list.
        For Each iId As Integer In iTerminIDList
            If i > 0 Then
                IDString = IDString & ","
            End If
            IDString = IDString & iId.ToString
            i += 1
        Next
        IDString = IDString & ")"

        oConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)

        strSelectStd = "SELECT MontStrgPers.ID As ID, MontStrgPers.fkTerminID As fkTerminID, MontStrgPers.PersNr As PersNr, MontStrgPers.PersArt As PersArt " & _
                                "FROM MontStrgPers WHERE MontStrgPers.fkTerminID IN " & IDString
        oConnection.Open()
        Using oConnection
            ' The adapter is given a connection that is already open, so Fill leaves it open and
            ' the Using block closes it.
            oDataA = New OleDbDataAdapter(strSelectStd, oConnection)
            oDataA.Fill(oDataSet)
        End Using
        If oDataSet.Tables.Count > 0 Then
            Return oDataSet.Tables(0)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Removes the MontStrgTermine row with this ID. It returns True even when no row matched, and
    ''' False only when the open or the command raised, after the exception text is shown.
    ''' MontStrgPers rows are not touched here.
    ''' </summary>
    Public Shared Function deleteTermin(ByVal iTerminId As Integer) As Boolean

        Dim bReturn As Boolean = True
        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)

        Try
            ' DELETE * FROM is the Jet form of the DELETE statement.
            Dim strInsert As String = "DELETE * FROM MontStrgTermine WHERE TerminID=" & iTerminId.ToString
            Dim oCommand As OleDbCommand

            oConnection.Open()
            Using oConnection
                oCommand = New OleDbCommand(strInsert, oConnection)
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bReturn = False
        End Try

        Return bReturn

    End Function
    ''' <summary>
    ''' Writes the Termin as a new row, replacing any row with the same TerminID, then writes each
    ''' of its person rows. The result is False if deleteTermin or the insert raised. A failing
    ''' person row shows its own message but does not change the result, because insertTerminPers
    ''' catches its own exceptions.
    ''' </summary>
    Public Shared Function insertTermin(ByVal oTermin As cls_Termin) As Boolean

        Dim bReturn As Boolean = True

        'zuerst löschen falls vorhanden ohne Nachfrage
        bReturn = deleteTermin(oTermin.TerminID)

        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)
        Dim oCommand As OleDbCommand
        ' The column order here must match the VALUES list built below, item by item. Numbers,
        ' Booleans and dates are written as literals, and strings go through ? placeholders.
        Dim strInsert As String = "INSERT INTO MontStrgTermine " & _
        "(TerminID, Art, Typ, Status, TypNr, TerminArt, WV, Kurzbezeichnung, Beschreibung, TerminDauertermin, Adresse, WartMK, WartTerminNr, " & _
        "TerminVon, TerminBis, WVDatum, Private, InternExtern, BStatus, BTyp, TerminSerieID, Createuser, Createdate, Edituser, Editdate) "
        ' OLE DB binds ? by position, not by name. The twelve placeholders must stay in the same
        ' order as the twelve AddWithValue calls: Art, Typ, Status, TypNr, TerminArt,
        ' Kurzbezeichnung, Beschreibung, TerminDauertermin, Adresse, WartTerminNr, Createuser,
        ' Edituser. A Boolean such as WV becomes the literal True or False, which Jet SQL accepts.
        strInsert = strInsert & "VALUES (" & _
                        oTermin.TerminID.ToString & ", " & _
                        "?, " & _
                        "?, " & _
                        "?, " & _
                        "?, " & _
                        "?, " & _
                        oTermin.WV.ToString & ", " & _
                        "?, " & _
                        "?, " & _
                        "?, " & _
                        "?, " & _
                        oTermin.WartMK.ToString & ", " & _
                        "?, "

        ' #00:00:00# equals DateTime.MinValue, the value a date keeps after a failed parse in the
        ' readers. A date at that value is written as NULL, and any other date as quoted text in
        ' the current culture's format. For example, TerminVon = MinValue adds "NULL, ".
        If Not oTermin.TerminVon = #00:00:00# Then
            strInsert = strInsert & "'" & oTermin.TerminVon.ToString & "', "
        Else
            strInsert = strInsert & "NULL, "
        End If
        If Not oTermin.TerminBis = #00:00:00# Then
            strInsert = strInsert & "'" & oTermin.TerminBis.ToString & "', "
        Else
            strInsert = strInsert & "NULL, "
        End If
        If Not oTermin.WVDatum = #00:00:00# Then
            strInsert = strInsert & "'" & oTermin.WVDatum.ToString & "', "
        Else
            strInsert = strInsert & "NULL, "
        End If
        ' Createdate and Editdate are always written as quoted dates, with no NULL case, unlike
        ' the three dates above.
        strInsert = strInsert & _
                        oTermin.Privat.ToString & ", " & _
                        oTermin.InternExtern.ToString & ", " & _
                        oTermin.BStatus.ToString & ", " & _
                        oTermin.BTyp.ToString & ", " & _
                        oTermin.TerminSerieID.ToString & ", " & _
                        "?, " & _
                        "'" & oTermin.Createdate.ToString & "', " & _
                        "?, " & _
                        "'" & oTermin.Editdate.ToString & "')"

        oCommand = New OleDbCommand(strInsert, oConnection)
        ' If(x, "") turns a Nothing string into an empty string, so the column receives "" rather
        ' than NULL.
        oCommand.Parameters.AddWithValue("?", If(oTermin.Art, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Typ, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Status, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.TypNr, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.TerminArt, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Kurzbezeichnung, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Beschreibung, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.TerminDauertermin, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Adresse, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.WartTerminNr, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Createuser, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Edituser, ""))
        Try
            ' The open is inside the Try here, so a failure to connect is reported by the message
            ' box and a result of False.
            oConnection.Open()
            Using oConnection
                oCommand.ExecuteNonQuery()
            End Using
            ' Each person row is written through insertTerminPers on its own connection, after the
            ' main connection has been closed. Each row keeps its own fkTerminId, which is not
            ' reset to this TerminID. Rows in MontStrgPers that are not in the container stay in
            ' the table.
            For Each oTP As cls_TerminPers In oTermin.TerminPersItemContainer
                insertTerminPers(oTP)
            Next
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der Termin-Daten: " & ex.ToString)
            bReturn = False
        End Try

        Return bReturn

    End Function
    ''' <summary>
    ''' Changes only Status, TerminVon, TerminBis, Edituser, Editdate, Kurzbezeichnung,
    ''' Beschreibung, TypNr and Adresse of the row with this TerminID. Other columns and the person
    ''' rows stay as they are. The result is True even if no row matched.
    ''' </summary>
    Public Shared Function updateTermin(ByVal oTermin As cls_Termin) As Boolean

        Dim bReturn As Boolean = True

        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)
        Dim oCommand As OleDbCommand
        Dim strSQL As String = "UPDATE MontStrgTermine SET "
        strSQL = strSQL & "Status = ?, "
        ' The same rule as in insertTermin applies: a date equal to #00:00:00# sets the column to
        ' NULL.
        If Not oTermin.TerminVon = #00:00:00# Then
            strSQL = strSQL & "TerminVon = '" & oTermin.TerminVon.ToString & "', "
        Else
            strSQL = strSQL & "TerminVon = NULL, "
        End If
        If Not oTermin.TerminBis = #00:00:00# Then
            strSQL = strSQL & "TerminBis = '" & oTermin.TerminBis.ToString & "', "
        Else
            strSQL = strSQL & "TerminBis = NULL, "
        End If
        ' With Status above, the placeholder order is Status, Edituser, Kurzbezeichnung,
        ' Beschreibung, TypNr, Adresse. This matches the AddWithValue calls that follow, so both
        ' must change together.
        strSQL = strSQL & "Edituser = ?, Editdate = '" & oTermin.Editdate.ToString & "', Kurzbezeichnung = ?, Beschreibung = ? " & _
                 ",TypNr = ?, " & _
                 "Adresse = ? " & _
                 "WHERE TerminID = " & oTermin.TerminID.ToString

        oCommand = New OleDbCommand(strSQL, oConnection)
        oCommand.Parameters.AddWithValue("?", If(oTermin.Status, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Edituser, ""))
        ' Apostrophes are removed from these two texts before storing. For example, "Kunde's Hof"
        ' is saved as "Kundes Hof".
        oCommand.Parameters.AddWithValue("?", oTermin.Kurzbezeichnung.Replace("'", ""))
        oCommand.Parameters.AddWithValue("?", oTermin.Beschreibung.Replace("'", ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.TypNr, ""))
        oCommand.Parameters.AddWithValue("?", If(oTermin.Adresse, ""))
        Try
            oConnection.Open()
            Using oConnection
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Update der Termin-Daten: " & ex.ToString)
            bReturn = False
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Replaces one MontStrgPers row by deleting it by ID and then inserting ID, fkTerminId, PersNr
    ''' and PersArt. Both commands run in that order on one connection. If the insert raises after
    ''' the delete, the old row is already gone, the exception is shown and the result is False.
    ''' </summary>
    Private Shared Function insertTerminPers(ByVal myTP As cls_TerminPers) As Boolean
        Dim bReturn As Boolean = True

        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTermine)
        Dim oCommand As OleDbCommand
        Dim oCommand1 As OleDbCommand
        Dim strDelete As String = "DELETE FROM MontStrgPers WHERE ID = " & myTP.ID.ToString
        Dim strInsert As String = "INSERT INTO MontStrgPers " & _
                                    "(ID, fkTerminId, PersNr, PersArt) " & _
                                    "VALUES (" & myTP.ID.ToString & ", " & myTP.fkTerminId.ToString & ", ?, " & myTP.PersArt.ToString & ")"

        oCommand = New OleDbCommand(strDelete, oConnection)
        oCommand1 = New OleDbCommand(strInsert, oConnection)
        ' Only PersNr goes through a placeholder, and a Nothing value is stored as an empty
        ' string.
        oCommand1.Parameters.AddWithValue("?", If(myTP.PersNr, ""))
        Try
            oConnection.Open()
            Using oConnection
                oCommand.ExecuteNonQuery()
                oCommand1.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bReturn = False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Reads all wage types from bribeLix.mdb. On an error the message is shown and the rows
    ''' read up to that point are returned, so the list may be shorter than the table or empty.
    ''' </summary>
    Public Shared Function getLohnarten() As List(Of cls_Lohnart)
        Dim oRetList As New List(Of cls_Lohnart)

        ' Wage types come from the file named by FileNamebribeLix, not from the Termin database.
        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim oCommand As OleDbCommand = New OleDbCommand("SELECT Lohnarten.* FROM Lohnarten", oConnection)

        Try
            oConnection.Open()

            Using oConnection
                Dim oDataReader As OleDbDataReader = oCommand.ExecuteReader()
                If oDataReader.HasRows Then
                    Do While oDataReader.Read
                        Dim oLohnart As New cls_Lohnart
                        ' The LohnArt column fills LohnartID. Unlike the Termin readers, LohnArt,
                        ' VerarbMerker, BewertungsFaktor and FixBetrag use Parse, so any value
                        ' that does not parse ends the whole read through the Catch.
                        oLohnart.LohnartID = Integer.Parse(oDataReader("LohnArt").ToString)
                        If Not oDataReader("Beschriftung") Is DBNull.Value Then
                            oLohnart.Beschriftung = CStr(oDataReader("Beschriftung"))
                        End If
                        If Not oDataReader("VerarbMerker") Is DBNull.Value Then
                            oLohnart.VerarbMerker = Integer.Parse(oDataReader("VerarbMerker").ToString)
                        End If
                        If Not oDataReader("VerarbBez") Is DBNull.Value Then
                            oLohnart.VerarbBez = CStr(oDataReader("VerarbBez"))
                        End If
                        If Not oDataReader("BewertungsFaktor") Is DBNull.Value Then
                            ' The number is turned into text and parsed back in the current
                            ' culture, which gives the same value within one culture.
                            oLohnart.BewertungsFaktor = Double.Parse(oDataReader("BewertungsFaktor").ToString)
                        End If
                        If Not oDataReader("FixBetrag") Is DBNull.Value Then
                            oLohnart.FixBetrag = Decimal.Parse(oDataReader("FixBetrag").ToString)
                        End If
                        If Not oDataReader("Unproduktiv") Is DBNull.Value Then
                            ' The two flags use TryParse, so text that does not parse becomes
                            ' False without stopping the read.
                            Boolean.TryParse(oDataReader("Unproduktiv").ToString, oLohnart.Unproduktiv)
                        End If
                        If Not oDataReader("Inaktiv") Is DBNull.Value Then
                            Boolean.TryParse(oDataReader("Inaktiv").ToString, oLohnart.Inaktiv)
                        End If

                        oRetList.Add(oLohnart)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Lohnarten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return oRetList

    End Function
    ''' <summary>
    ''' Returns the wage type with this LohnArt value. Unlike getTermin it never returns Nothing.
    ''' With no matching row, or after an error shown in the message box, the caller gets the object
    ''' created here, filled only as far as the read got.
    ''' </summary>
    Public Shared Function getLohnart(ByVal iLohnArt As Integer) As cls_Lohnart

        Dim oRetLohnart As New cls_Lohnart
        ' TOP 1 picks a single row if LohnArt occurs more than once.
        Dim SQLString As String = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.LohnArt = " & iLohnArt.ToString
        Dim oConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim oCommand As OleDbCommand = New OleDbCommand(SQLString, oConnection)

        Try
            oConnection.Open()

            Using oConnection
                Dim oDataReader As OleDbDataReader = oCommand.ExecuteReader()
                If oDataReader.HasRows Then
                    ' Only one Read is needed because the query returns at most one row. The field
                    ' mapping is the same as in getLohnarten.
                    oDataReader.Read()
                    oRetLohnart.LohnartID = Integer.Parse(oDataReader("LohnArt").ToString)
                    If Not oDataReader("Beschriftung") Is DBNull.Value Then
                        oRetLohnart.Beschriftung = CStr(oDataReader("Beschriftung"))
                    End If
                    If Not oDataReader("VerarbMerker") Is DBNull.Value Then
                        oRetLohnart.VerarbMerker = Integer.Parse(oDataReader("VerarbMerker").ToString)
                    End If
                    If Not oDataReader("VerarbBez") Is DBNull.Value Then
                        oRetLohnart.VerarbBez = CStr(oDataReader("VerarbBez"))
                    End If
                    If Not oDataReader("BewertungsFaktor") Is DBNull.Value Then
                        oRetLohnart.BewertungsFaktor = Double.Parse(oDataReader("BewertungsFaktor").ToString)
                    End If
                    If Not oDataReader("FixBetrag") Is DBNull.Value Then
                        oRetLohnart.FixBetrag = Decimal.Parse(oDataReader("FixBetrag").ToString)
                    End If
                    If Not oDataReader("Unproduktiv") Is DBNull.Value Then
                        Boolean.TryParse(oDataReader("Unproduktiv").ToString, oRetLohnart.Unproduktiv)
                    End If
                    If Not oDataReader("Inaktiv") Is DBNull.Value Then
                        Boolean.TryParse(oDataReader("Inaktiv").ToString, oRetLohnart.Inaktiv)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Lohnarten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return oRetLohnart

    End Function

End Class
