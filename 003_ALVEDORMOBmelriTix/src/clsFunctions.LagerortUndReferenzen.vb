' Reads and writes the Jet database file built from Path2App_Data and FileNamebnMOBLager, covering
' storage locations (hptl_Lagerorte), references (Referenzen) and the top items of the article
' tree (cls_ArtVzStruktur). Each method opens its own OleDbConnection, runs one query or one
' adapter update, and lets Using close the connection, so no state is shared between calls and
' they can be called in any order. Most methods catch every exception, show it in a MessageBox and
' then return a default: an empty object, 0, an empty list, Nothing or False. The two tree-root
' loaders open the connection outside any Try, so their database errors reach the caller. Inserts
' read a TOP 1 row only to get the table schema, then let an OleDbCommandBuilder generate the
' INSERT statements.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class clsFunctions

    '#################################################################################################################################
    ' Lagerorte
    '#################################################################################################################################
    Public Shared Function getLagerort(iLagerOrtID As Integer) As cls_Lagerorte

        ' Returned unchanged when no row matches or the query fails, so the caller gets a default
        ' cls_Lagerorte, never Nothing.
        Dim oLagerOrt As New cls_Lagerorte

        ' Jet OLE DB provider; the data source is the concatenated folder and file name, the same
        ' pattern used by every method here.
        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        ' iLagerOrtID is an Integer, so the concatenated text holds only a number; TOP 1 limits
        ' the result to at most one row.
        Dim oCmd1 As New OleDbCommand("SELECT TOP 1 hptl_Lagerorte.* FROM hptl_Lagerorte WHERE hptl_Lagerorte.ID = " & iLagerOrtID.ToString, oConn1)

        Try
            oConn1.Open()
            ' Using closes the connection when the reader loop ends, including when an exception
            ' leaves the block.
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    ' Runs at most once because of TOP 1; the fully filled temporary object
                    ' replaces the default only at the end of the iteration.
                    Do While oRead.Read
                        Dim oLagerOrtTemp As New cls_Lagerorte

                        If oRead("ID") IsNot System.DBNull.Value Then
                            ' Integer.TryParse writes 0 into ID when the text does not parse, so a
                            ' bad value looks the same as a missing one.
                            Integer.TryParse(oRead("ID").ToString, oLagerOrtTemp.ID)
                        End If

                        If oRead("Lagername") IsNot System.DBNull.Value Then
                            oLagerOrtTemp.Lagername = oRead("Lagername").ToString
                        End If

                        ' Always False here; the value is not read from the row.
                        oLagerOrtTemp.TeilEinheiten = False

                        If oRead("AngelegtAm") IsNot System.DBNull.Value Then
                            ' The date goes through its string form with the current culture; if
                            ' parsing fails, AngelegtAm becomes Date.MinValue.
                            Date.TryParse(oRead("AngelegtAm").ToString, oLagerOrtTemp.AngelegtAm)
                        End If

                        If oRead("AngelegtDurch") IsNot System.DBNull.Value Then
                            oLagerOrtTemp.AngelegtDurch = oRead("AngelegtDurch").ToString
                        End If

                        If oRead("GeaendertAm") IsNot System.DBNull.Value Then
                            Date.TryParse(oRead("GeaendertAm").ToString, oLagerOrtTemp.GeaendertAm)
                        End If

                        If oRead("GeaendertDurch") IsNot System.DBNull.Value Then
                            oLagerOrtTemp.GeaendertDurch = oRead("GeaendertDurch").ToString
                        End If


                        If oRead("Besitzer") IsNot System.DBNull.Value Then
                            ' Besitzer holds a parent value; loadArtVzLagerItemsHauptläger treats
                            ' rows with Besitzer = -1 as top-level locations.
                            Integer.TryParse(oRead("Besitzer").ToString, oLagerOrtTemp.Besitzer)
                        End If

                        If oRead("PfadKomplett") IsNot System.DBNull.Value Then
                            oLagerOrtTemp.PfadKomplett = oRead("PfadKomplett").ToString
                        End If

                        oLagerOrt = oLagerOrtTemp
                    Loop
                End If

            End Using

        Catch ex As Exception
            ' The error is only shown; the caller still receives the default object from above.
            MessageBox.Show("Fehler beim Zugriff auf die Lagerorte Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oLagerOrt

    End Function

    Public Shared Function getLagerortCount() As Integer

        Dim iReturn As Integer = 0

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        ' COUNT on ID counts only rows whose ID is not null.
        Dim oCmd1 As New OleDbCommand("SELECT COUNT(hptl_Lagerorte.ID) As Anzahl FROM hptl_Lagerorte", oConn1)

        Try
            oConn1.Open()
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                ' An aggregate query returns exactly one row even for an empty table, so a single
                ' Read is enough.
                If oRead.HasRows Then
                    oRead.Read()

                    If oRead("Anzahl") IsNot System.DBNull.Value Then
                        ' On a null or unparsable count, iReturn stays 0, the same value returned
                        ' after an exception.
                        Integer.TryParse(oRead("Anzahl").ToString, iReturn)
                    End If

                End If

            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Lagerorte Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return iReturn
    End Function

    '#################################################################################################################################
    ' Referenzen
    '#################################################################################################################################
    Public Shared Function deleteReferenzen(sQueryWhereString As String) As Boolean
        ' Starts True; only an exception during open or execution sets it to False.
        Dim bReturn As Boolean = True

        Dim sDBName As String = FileNamebnMOBLager

        ' With no condition, this statement removes every row of Referenzen.
        Dim sDefaultQuery As String = "DELETE FROM Referenzen"

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)

        Try
            ' The condition is appended verbatim, so the caller must include the WHERE keyword:
            ' "WHERE LinkId = 5" gives "DELETE FROM Referenzen WHERE LinkId = 5".
            If sQueryWhereString <> "" Then
                sDefaultQuery = sDefaultQuery & " " & sQueryWhereString
            End If

            oConn1.Open()
            Using oConn1

                Dim oCmd1 As New OleDbCommand(sDefaultQuery, oConn1)

                oCmd1.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, before the method reports
            ' False.
            MessageBox.Show(ex.ToString)
            bReturn = False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Adds one Referenzen row per list element in a single adapter update; an empty list runs no
    ''' INSERT and returns True.
    ''' </summary>
    Public Shared Function insertReferenzen(lReferenzen As List(Of cls_Referenzen)) As Boolean
        Dim bReturn As Boolean = True
        Dim sDBName As String = FileNamebnMOBLager

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim oDataSet1 As New DataSet

        Dim oDataAdapter As OleDb.OleDbDataAdapter
        ' sSQL holds a step marker, not SQL text; the error message shows it to tell how far the
        ' method got before an exception.
        Dim sSQL As String = "0"

        ' The TOP 1 row is fetched only to give the DataTable its columns; it stays Unchanged, so
        ' Update does not write it back.
        Dim sSQL1 As String = "SELECT TOP 1 Referenzen.* FROM Referenzen"
        Dim oCMDBuild As OleDb.OleDbCommandBuilder
        Dim oRowNew As DataRow

        Try
            oConn1.Open()
            sSQL = "1"
            Using oConn1
                sSQL = "2"
                oDataAdapter = New OleDb.OleDbDataAdapter(sSQL1, oConn1)
                sSQL = "3"
                ' Fill into a DataSet without a table name creates the table named "Table", which
                ' is the table Update(DataSet) later writes.
                oDataAdapter.Fill(oDataSet1)
                sSQL = "4"
                ' The command builder derives the INSERT command from the single-table SELECT and
                ' must exist before Update is called.
                oCMDBuild = New OleDb.OleDbCommandBuilder(oDataAdapter)
                sSQL = "5"

                For Each oRef As cls_Referenzen In lReferenzen
                    ' Only Nummer, LinkId and Typ are set; every other column of the new row keeps
                    ' its DataTable default.
                    oRowNew = oDataSet1.Tables(0).NewRow()
                    sSQL = "6"
                    oRowNew("Nummer") = oRef.Nummer
                    oRowNew("LinkId") = oRef.LinkId
                    oRowNew("Typ") = oRef.Typ
                    sSQL = "6"
                    oDataSet1.Tables(0).Rows.Add(oRowNew)
                    sSQL = "7"
                Next


                ' Sends one INSERT for each row added in the loop; any failure jumps to the Catch
                ' and the method returns False.
                oDataAdapter.Update(oDataSet1)

                sSQL = "8"


            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sSQL)
            bReturn = False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Overload that copies rows from another DataTable; the outcome is not returned, and a failure
    ''' is only shown in a message.
    ''' </summary>
    Public Shared Sub insertReferenzen(ByRef myRows As DataRowCollection)
        Dim blnError As Boolean = True
        Dim sDBName As String = FileNamebnMOBLager

        Dim sSQL As String = ""

        ' A Nothing collection is skipped without any database access.
        If Not myRows Is Nothing Then
            Dim oConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)

            Try

                oConn.Open()
                Using oConn
                    Dim sSQL1 As String = "SELECT TOP 1 Referenzen.* FROM Referenzen"
                    Dim ds As New DataSet()
                    Dim cmd As New OleDb.OleDbCommand(sSQL1, oConn)
                    Dim ad As New OleDb.OleDbDataAdapter(cmd)
                    ad.Fill(ds)

                    Dim cb As New OleDb.OleDbCommandBuilder(ad)
                    ' Assigns the generated INSERT command explicitly so Update has a command for
                    ' the added rows.
                    ad.InsertCommand = cb.GetInsertCommand()

                    For Each dr As DataRow In myRows
                        ' SetAdded marks the caller's row as Added; ImportRow keeps that state, so
                        ' Update inserts it. SetAdded only works on rows that are Unchanged, and
                        ' the caller's rows stay Added afterwards.
                        dr.SetAdded()
                        ds.Tables(0).ImportRow(dr)
                    Next

                    ' Update writes only rows in the Added state; the schema row from the TOP 1
                    ' query stays Unchanged.
                    ad.Update(ds.Tables(0))
                End Using
            Catch ex As Exception
                MessageBox.Show("Fehler beim Einfügen der Referenzen, bei folgender Anweisung: " & vbNewLine & vbNewLine & sSQL & vbNewLine & vbNewLine & "Systemmeldung: " & vbNewLine & ex.ToString, "Fehler bei Abfrage", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                blnError = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Lists the distinct catalog prefixes, meaning the first four characters of Nummer, found in
    ''' Referenzen.
    ''' </summary>
    Public Shared Function getReferenzenKataloge() As List(Of String)

        Dim oKataloge As New List(Of String)

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        ' Nummer values "ABCD123" and "ABCD999" both give the single entry "ABCD"; without ORDER
        ' BY, the order of the list is not set by the query.
        Dim oCmd1 As New OleDbCommand("SELECT DISTINCT LEFT(Nummer, 4) AS Katalog FROM Referenzen", oConn1)

        Try
            oConn1.Open()
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    Do While oRead.Read

                        ' A null prefix is added as an empty string, so the list can contain "".
                        Dim sKatalog As String = ""

                        If oRead("Katalog") IsNot System.DBNull.Value Then
                            sKatalog = oRead("Katalog").ToString
                        End If

                        oKataloge.Add(sKatalog)

                    Loop
                End If

            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oKataloge

    End Function

    ''' <summary>
    ''' Returns Nothing when no row has this exact Nummer or when the query fails.
    ''' </summary>
    Public Shared Function getReferenzFuerArtikel(sKatalogUndNummer As String) As cls_Referenzen
        Dim oReferenz As cls_Referenzen = Nothing

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim oCmd1 As New OleDbCommand("SELECT Nummer, LinkId, Typ FROM Referenzen WHERE Nummer = ?", oConn1)
        ' OleDb binds parameters by position to the ? placeholder; a Nothing argument is sent as
        ' an empty string.
        oCmd1.Parameters.AddWithValue("@Nummer", If(sKatalogUndNummer, ""))

        Try
            oConn1.Open()
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    Do While oRead.Read
                        ' A new object is created for each row, so if Nummer occurs more than
                        ' once, the last row read is returned.
                        oReferenz = New cls_Referenzen

                        If oRead("Nummer") IsNot System.DBNull.Value Then
                            oReferenz.Nummer = oRead("Nummer").ToString
                        End If

                        If oRead("LinkId") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("LinkId").ToString, oReferenz.LinkId)
                        End If

                        If oRead("Typ") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("Typ").ToString, oReferenz.Typ)
                        End If

                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oReferenz
    End Function

    Public Shared Function getReferenzenByLinkId(iLinkId As Integer) As List(Of cls_Referenzen)
        Dim oReferenzen As New List(Of cls_Referenzen)

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        ' The integer is concatenated into the text; the result is an empty list when no row has
        ' this LinkId.
        Dim oCmd1 As New OleDbCommand("SELECT Nummer, LinkId, Typ FROM Referenzen WHERE LinkId = " & iLinkId.ToString, oConn1)

        Try
            oConn1.Open()
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    Do While oRead.Read
                        Dim oReferenz As New cls_Referenzen

                        If oRead("Nummer") IsNot System.DBNull.Value Then
                            oReferenz.Nummer = oRead("Nummer").ToString
                        End If

                        If oRead("LinkId") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("LinkId").ToString, oReferenz.LinkId)
                        End If

                        If oRead("Typ") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("Typ").ToString, oReferenz.Typ)
                        End If

                        oReferenzen.Add(oReferenz)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oReferenzen
    End Function

    ''' <summary>
    ''' Returns the first reference for a LinkId whose catalog prefix is in the given list, or any
    ''' prefix when the list is empty.
    ''' </summary>
    Public Shared Function getReferenzenByLinkIdDistinctInKataloge(iLinkId As Integer, lVerfügbareKataloge As List(Of String)) As cls_Referenzen

        ' Unlike getReferenzFuerArtikel, a blank object is returned when nothing matches, so the
        ' caller must test its fields, not Nothing.
        Dim oReferenz As New cls_Referenzen

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim oCmd1 As OleDbCommand
        Dim oRead As OleDbDataReader

        Dim sInCriteria As String = ""

        Dim iCount As Integer

        ' A Nothing or empty list adds no catalog filter at all.
        If lVerfügbareKataloge IsNot Nothing Then
            If lVerfügbareKataloge.Count > 0 Then
                ' Adds one placeholder per catalog; three catalogs give " AND LEFT(Nummer, 4) IN
                ' (?, ?, ?)".
                sInCriteria = " AND LEFT(Nummer, 4) IN ("
                iCount = 0
                For Each sKatalog As String In lVerfügbareKataloge
                    If iCount > 0 Then
                        sInCriteria = sInCriteria & ", "
                    End If
                    sInCriteria = sInCriteria & "?"
                    iCount += 1
                Next
                sInCriteria = sInCriteria & ")"
            End If
        End If

        ' Rows whose first four characters of Nummer equal '@@@@' are always excluded; TOP 1
        ' without ORDER BY leaves the choice among several matches to the database.
        oCmd1 = New OleDbCommand("SELECT TOP 1 [Nummer], LinkId, Typ FROM Referenzen WHERE LinkId = " & iLinkId.ToString & " AND LEFT([Nummer], 4) <> '@@@@'" & sInCriteria, oConn1)

        If sInCriteria <> "" Then
            ' Parameters are added in the same order as the placeholders; OleDb binds by position,
            ' so sharing the name "@Katalog" does no harm.
            For Each sKatalog As String In lVerfügbareKataloge
                oCmd1.Parameters.AddWithValue("@Katalog", If(sKatalog, ""))
            Next
        End If

        Try
            oConn1.Open()
            Using oConn1
                oRead = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    ' Runs at most once because of TOP 1.
                    Do While oRead.Read

                        If oRead("Nummer") IsNot System.DBNull.Value Then
                            oReferenz.Nummer = oRead("Nummer").ToString
                        End If

                        If oRead("LinkId") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("LinkId").ToString, oReferenz.LinkId)
                        End If

                        If oRead("Typ") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("Typ").ToString, oReferenz.Typ)
                        End If

                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oReferenz
    End Function

    Public Shared Function getReferenzenAlle() As List(Of cls_Referenzen)
        Dim oReferenzen As New List(Of cls_Referenzen)

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        ' Sorted by Nummer so the caller receives the references in a stable, ascending order.
        Dim oCmd1 As New OleDbCommand("SELECT Nummer, LinkId, Typ FROM Referenzen ORDER BY Nummer ASC", oConn1)

        Try
            oConn1.Open()
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    Do While oRead.Read
                        Dim oReferenz As New cls_Referenzen

                        If oRead("Nummer") IsNot System.DBNull.Value Then
                            oReferenz.Nummer = oRead("Nummer").ToString
                        End If

                        If oRead("LinkId") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("LinkId").ToString, oReferenz.LinkId)
                        End If

                        If oRead("Typ") IsNot System.DBNull.Value Then
                            Integer.TryParse(oRead("Typ").ToString, oReferenz.Typ)
                        End If

                        oReferenzen.Add(oReferenz)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oReferenzen
    End Function

    Public Shared Function getReferenzenCount() As Integer
        Dim iReturn As Integer = 0

        Dim oConn1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        ' COUNT on Nummer skips rows where Nummer is null, so the result can be lower than the
        ' number of rows.
        Dim oCmd1 As New OleDbCommand("SELECT COUNT(Nummer) AS Anzahl FROM Referenzen", oConn1)

        Try
            oConn1.Open()
            Using oConn1
                Dim oRead As OleDbDataReader = oCmd1.ExecuteReader()

                If oRead.HasRows Then
                    oRead.Read()

                    If oRead("Anzahl") IsNot System.DBNull.Value Then
                        Integer.TryParse(oRead("Anzahl").ToString, iReturn)
                    End If
                End If

            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return iReturn
    End Function

    '#################################################################################################################################
    ' Artikelbaum
    '#################################################################################################################################

    Public Shared Function loadArtVzLagerItem(ByRef _ArtVzGlobalItem As cls_ArtVzStruktur) As Boolean
        ' Never changes, so the method always returns True; a failing Open or Fill throws to the
        ' caller.
        Dim bReturn As Boolean = True
        Dim myCRoot As cls_ArtVzStruktur
        Dim myPRoot As cls_ArtVzStruktur

        'Top Element erzeugen

        Dim oConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim sSQl_IL As String
        ' Reads all locations, ordered by Besitzer and then name; the whole table is handed to the
        ' root item.
        sSQl_IL = "SELECT hptl_Lagerorte.ID As ID, hptl_Lagerorte.Besitzer As Besitzer, hptl_Lagerorte.Lagername As Lagername "
        sSQl_IL = sSQl_IL & "FROM hptl_Lagerorte ORDER BY Besitzer ASC, Lagername ASC"

        Dim myDataSet As New DataSet()
        Dim myDataAdapter As OleDbDataAdapter
        oConnection.Open()
        Using oConnection
            myDataAdapter = New OleDbDataAdapter(sSQl_IL, oConnection)
            myDataAdapter.Fill(myDataSet)
        End Using

        ' Fill creates a table for a SELECT even when it returns no rows, so the inner check
        ' decides the label.
        If myDataSet.Tables.Count > 0 Then
            If myDataSet.Tables(0).Rows.Count > 0 Then
                Dim oRow As DataRow = myDataSet.Tables(0).Rows(0)
                ' The root gets IDVz -1, the same value as Besitzer of the top-level locations
                ' listed by loadArtVzLagerItemsHauptläger, and ParentID -2, which differs from -1.
                _ArtVzGlobalItem = New cls_ArtVzStruktur(myDataSet.Tables(0))
                _ArtVzGlobalItem.IDVz = -1
                _ArtVzGlobalItem.ParentID = -2
                _ArtVzGlobalItem.Bezeichnung = "Lagerverwaltung"
                _ArtVzGlobalItem.KatalogBezug = ""
                _ArtVzGlobalItem.iArt = 1
            Else
                Dim myRoot As DataRow = Nothing
                ' With an empty table a root is still built, only with the label "keine Läger
                ' gefunden", so the caller always receives a root object.
                _ArtVzGlobalItem = New cls_ArtVzStruktur(myDataSet.Tables(0))
                _ArtVzGlobalItem.IDVz = -1
                _ArtVzGlobalItem.ParentID = -2
                _ArtVzGlobalItem.Bezeichnung = "keine Läger gefunden"
                _ArtVzGlobalItem.KatalogBezug = ""
                _ArtVzGlobalItem.iArt = 1
            End If
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Returns the top-level locations, meaning rows with Besitzer = -1, as tree items sorted by
    ''' name.
    ''' </summary>
    Public Shared Function loadArtVzLagerItemsHauptläger() As List(Of cls_ArtVzStruktur)
        Dim bReturn As Boolean = True
        Dim oArtVzStrukturItems As New List(Of cls_ArtVzStruktur)

        Dim oConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim sSQl_IL As String
        sSQl_IL = "SELECT hptl_Lagerorte.ID As ID, hptl_Lagerorte.Besitzer As Besitzer, hptl_Lagerorte.Lagername As Lagername "
        sSQl_IL = sSQl_IL & "FROM hptl_Lagerorte "
        sSQl_IL = sSQl_IL & "WHERE hptl_Lagerorte.Besitzer = -1 "
        sSQl_IL = sSQl_IL & "ORDER BY Lagername ASC"

        Dim ocmd1 As New OleDbCommand(sSQl_IL, oConnection)

        Try
            oConnection.Open()
            Using oConnection
                Dim oRead As OleDbDataReader = ocmd1.ExecuteReader()


                If oRead.HasRows Then
                    Do While oRead.Read
                        Dim oArtVzStrukturItem As New cls_ArtVzStruktur

                        ' Same iArt value as the root item from loadArtVzLagerItem.
                        oArtVzStrukturItem.iArt = 1

                        If oRead("ID") IsNot System.DBNull.Value Then
                            ' Integer.Parse throws on unparsable text; the Catch then returns the
                            ' items added up to that row.
                            oArtVzStrukturItem.IDVz = Integer.Parse(oRead("ID").ToString)
                        End If

                        If oRead("Besitzer") IsNot System.DBNull.Value Then
                            ' ParentID takes the Besitzer value, -1 for every row this query
                            ' returns.
                            oArtVzStrukturItem.ParentID = Integer.Parse(oRead("Besitzer").ToString)
                        End If

                        If oRead("Lagername") IsNot System.DBNull.Value Then
                            oArtVzStrukturItem.Bezeichnung = oRead("Lagername").ToString
                        End If


                        oArtVzStrukturItems.Add(oArtVzStrukturItem)

                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Lagerorte Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Return oArtVzStrukturItems
    End Function

    ''' <summary>
    ''' Replaces the by-reference item with the location whose ID equals iLagerOrtID; if none
    ''' matches, the item is left unchanged and the result is still True.
    ''' </summary>
    Public Shared Function loadArtVzLagerPersönlichItem(ByRef _ArtVzGlobalItem As cls_ArtVzStruktur, iLagerOrtID As Integer) As Boolean
        Dim bReturn As Boolean = True
        Dim myCRoot As cls_ArtVzStruktur
        Dim myPRoot As cls_ArtVzStruktur

        'Top Element erzeugen
        Dim oConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim sSQl_IL As String
        sSQl_IL = "SELECT hptl_Lagerorte.ID As ID, hptl_Lagerorte.Besitzer As Besitzer, hptl_Lagerorte.Lagername As Lagername "
        sSQl_IL = sSQl_IL & "FROM hptl_Lagerorte ORDER BY Besitzer ASC, Lagername ASC"

        Dim myDataSet As New DataSet()
        Dim myDataAdapter As OleDbDataAdapter
        oConnection.Open()
        Using oConnection
            myDataAdapter = New OleDbDataAdapter(sSQl_IL, oConnection)
            myDataAdapter.Fill(myDataSet)
        End Using

        If myDataSet.Tables.Count > 0 Then
            ' Compared as text: iLagerOrtID 12 matches a row whose ID converts to "12".
            If myDataSet.Tables(0).Rows.Count > 0 Then
                For Each r As DataRow In myDataSet.Tables(0).Rows

                    If r("ID").ToString = iLagerOrtID.ToString Then
                        ' Das gesuchte Lager gefunden
                        _ArtVzGlobalItem = New cls_ArtVzStruktur(myDataSet.Tables(0))
                        ' As in loadArtVzLagerItem, the whole location table goes into the
                        ' constructor; the fields are then overwritten from the matching row.
                        If r("ID") IsNot System.DBNull.Value Then
                            _ArtVzGlobalItem.IDVz = Integer.Parse(r("ID").ToString)
                        End If

                        If r("Besitzer") IsNot System.DBNull.Value Then
                            _ArtVzGlobalItem.ParentID = Integer.Parse(r("Besitzer").ToString)
                        End If

                        If r("Lagername") IsNot System.DBNull.Value Then
                            _ArtVzGlobalItem.Bezeichnung = r("Lagername").ToString
                        End If


                        ' Cleared explicitly, while IDVz and ParentID come from the row, unlike
                        ' the fixed -1 and -2 of the global root.
                        _ArtVzGlobalItem.KatalogBezug = ""
                        _ArtVzGlobalItem.iArt = 1
                        ' Stops at the first match; IDs are compared row by row in the Besitzer,
                        ' Lagername order of the query.
                        Exit For
                    End If

                Next
            End If
        End If

        Return bReturn
    End Function


End Class
