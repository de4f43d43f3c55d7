' Reads and rewrites two local Jet databases through OleDb: an article directory (tables
' ArtVerzeichnisStruktur and ArtVerzeichnisDetails in the file Path2App_Data & FileNamebribeLix)
' and a text-block store (table Textbausteine in Path2App_Data & FileNamebnMOBTextbausteine). The
' load methods open a connection, fill a DataSet or walk a DataReader, and copy each column into
' cls_ArtVzStruktur, cls_ArtVzDetails or cls_Textbaustein objects, skipping DBNull columns so
' those properties keep their defaults. Refreshing works in pairs: a delete method (deleteArtVz or
' deleteTextbausteine) must run before the matching insert method, because calling the
' parameterless deletes afterwards would wipe the rows just written. Every method is Shared and
' opens its own connection, so no connection or reader is shared between calls.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Collections.Generic
Imports System.Windows.Forms

Partial Public Class clsFunctions

    'Procedure zum Füllen der Liste "_ArtVzRootItems" mit den Kategorien aus dem Katalog
    Public Shared Function loadArtVzRootItems(ByVal KatZ As String, ByRef _ArtVzRootItems As List(Of cls_ArtVzStruktur), ByRef ArtVzStruktur As DataTable) As Boolean
        ' Stays True on every return path; exceptions from Open or Fill are not caught here and
        ' reach the caller.
        Dim blnResult As Boolean = True
        'SQL-Query erzeugen und Ergebnisdatensatz laden
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        ' Each column gets an explicit alias so the row indexers below can find it by that short
        ' name.
        Dim SQLString As String = "SELECT ArtVerzeichnisStruktur.IDVz As IDVz, ArtVerzeichnisStruktur.ParentID As ParentID, ArtVerzeichnisStruktur.Bezeichnung As Bezeichnung, ArtVerzeichnisStruktur.KatalogBezug As KatalogBezug "
        ' The ? is a positional OleDb placeholder, so it is bound by order and not by the "@KatZ"
        ' name; sorting by Bezeichnung gives the root list in alphabetical order.
        SQLString &= "FROM ArtVerzeichnisStruktur WHERE ArtVerzeichnisStruktur.KatalogBezug = ? ORDER BY ArtVerzeichnisStruktur.Bezeichnung ASC"
        Dim ResultSet As New DataSet()
        'Datensätze in liste schreiben
        dbConn.Open()
        ' Leaving the Using block disposes the connection, but the filled DataSet is disconnected
        ' and stays usable afterwards.
        Using dbConn
            Dim mydataadapter As New OleDb.OleDbDataAdapter(SQLString, dbConn)
            ' If(KatZ, "") binds an empty string in place of Nothing; that matches only rows whose
            ' KatalogBezug is '', not rows where it is NULL.
            mydataadapter.SelectCommand.Parameters.AddWithValue("@KatZ", If(KatZ, ""))
            mydataadapter.Fill(ResultSet)
        End Using

        ' The list is cleared even when the query finds nothing, so afterwards the caller sees
        ' only this catalogue's roots.
        _ArtVzRootItems.Clear()
        If ResultSet.Tables.Count > 0 Then
            ' The whole catalogue table, child rows included, goes back to the caller by reference
            ' and is also handed to each root item's constructor.
            ArtVzStruktur = ResultSet.Tables(0)
            If ResultSet.Tables(0).Rows.Count > 0 Then
                For Each ResultRow As DataRow In ResultSet.Tables(0).Rows
                    ' A root is a row whose ParentID text is "0"; a NULL ParentID becomes "" and
                    ' is skipped. Example: rows (IDVz 5, ParentID 0) and (IDVz 9, ParentID 5)
                    ' yield one item, for 5.
                    If ResultRow("ParentID").ToString = "0" Then
                        Dim tmpitem As cls_ArtVzStruktur = New cls_ArtVzStruktur(ArtVzStruktur)

                        If Not ResultRow("IDVz") Is System.DBNull.Value Then
                            ' The guard only covers DBNull; non-numeric text would make
                            ' Integer.Parse throw, and nothing here catches it.
                            tmpitem.IDVz = Integer.Parse(ResultRow("IDVz").ToString)
                        End If
                        If Not ResultRow("ParentID") Is System.DBNull.Value Then
                            tmpitem.ParentID = Integer.Parse(ResultRow("ParentID").ToString)
                        End If
                        If Not ResultRow("Bezeichnung") Is System.DBNull.Value Then
                            tmpitem.Bezeichnung = ResultRow("Bezeichnung").ToString
                        End If
                        If Not ResultRow("KatalogBezug") Is System.DBNull.Value Then
                            tmpitem.KatalogBezug = ResultRow("KatalogBezug").ToString
                        End If
                        _ArtVzRootItems.Add(tmpitem)
                    End If
                Next
            End If
        End If

        Return blnResult
    End Function

    'Procedure zum Füllen der Liste "_ArtVzDetails" mit Beiträgen aus dem Katalog
    Public Shared Function loadArtVzDetails(ByVal fkArtVzItem As Integer, ByRef _ArtVzDetails As List(Of cls_ArtVzDetails), ByRef _ArtVzDetailsBezugsart As Integer) As Boolean
        ' Always returned as True; database errors propagate as exceptions.
        Dim blnResult As Boolean = True
        'SQL-Query erzeugen und Ergebnisdatensatz laden
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        ' There is no ORDER BY, so details arrive in whatever order the provider returns them.
        Dim SQLString As String = "SELECT ArtVerzeichnisDetails.IDDetails, ArtVerzeichnisDetails.fkIDVz, ArtVerzeichnisDetails.Bezugsnummer, ArtVerzeichnisDetails.BezugsArt, ArtVerzeichnisDetails.BezugsKatalog, " & _
                                  "ArtVerzeichnisDetails.Beschreibung FROM ArtVerzeichnisDetails WHERE ArtVerzeichnisDetails.fkIDVz = " & fkArtVzItem.ToString
        Dim ResultSet As New DataSet()
        'Datensätze in liste schreiben
        dbConn.Open()
        Using dbConn
            Dim mydataadapter As New OleDb.OleDbDataAdapter(SQLString, dbConn)
            mydataadapter.Fill(ResultSet)
        End Using

        ' The list is cleared first, so an id with no details leaves it empty.
        _ArtVzDetails.Clear()
        If ResultSet.Tables.Count > 0 Then
            If ResultSet.Tables(0).Rows.Count > 0 Then
                For Each ResultRow As DataRow In ResultSet.Tables(0).Rows
                    Dim tmpitem As cls_ArtVzDetails = New cls_ArtVzDetails
                    ' IDDetails and fkIDVz are parsed without a DBNull check, so both are treated
                    ' as required columns; Integer.Parse of an empty string throws.
                    tmpitem.IDDetails = Integer.Parse(ResultRow("IDDetails").ToString)
                    tmpitem.fkIDVz = Integer.Parse(ResultRow("fkIDVz").ToString)
                    If Not ResultRow("Bezugsnummer") Is System.DBNull.Value Then
                        tmpitem.Bezugsnummer = ResultRow("Bezugsnummer").ToString
                    End If
                    If Not ResultRow("BezugsArt") Is System.DBNull.Value Then
                        tmpitem.BezugsArt = Integer.Parse(ResultRow("BezugsArt").ToString)
                    End If
                    ' This is overwritten on every row, so after the loop it holds the BezugsArt
                    ' of the last row read. If that row's BezugsArt is NULL, it takes the new
                    ' item's default. If there are no rows, the caller's value is left as it was.
                    _ArtVzDetailsBezugsart = tmpitem.BezugsArt
                    If Not ResultRow("BezugsKatalog") Is System.DBNull.Value Then
                        tmpitem.BezugsKatalog = ResultRow("BezugsKatalog").ToString
                    End If
                    If Not ResultRow("Beschreibung") Is System.DBNull.Value Then
                        tmpitem.Beschreibung = ResultRow("Beschreibung").ToString
                    End If
                    _ArtVzDetails.Add(tmpitem)
                Next
            End If
        End If

        Return blnResult
    End Function

    ''' <summary>
    ''' Loads every detail row whose BezugsArt is 0, across all catalogues and sorted by
    ''' BezugsKatalog; unlike loadArtVzDetails it reports no Bezugsart back to the caller.
    ''' </summary>
    Public Shared Function loadArtVzDetailsAlleEinzelartikel(ByRef _ArtVzDetails As List(Of cls_ArtVzDetails)) As Boolean
        Dim blnResult As Boolean = True
        'SQL-Query erzeugen und Ergebnisdatensatz laden
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim SQLString As String = "SELECT ArtVerzeichnisDetails.IDDetails, ArtVerzeichnisDetails.fkIDVz, ArtVerzeichnisDetails.Bezugsnummer, ArtVerzeichnisDetails.BezugsArt, ArtVerzeichnisDetails.BezugsKatalog, " & _
                                  "ArtVerzeichnisDetails.Beschreibung FROM ArtVerzeichnisDetails WHERE ArtVerzeichnisDetails.BezugsArt = 0 ORDER BY ArtVerzeichnisDetails.BezugsKatalog ASC"
        Dim ResultSet As New DataSet()
        'Datensätze in liste schreiben
        dbConn.Open()
        Using dbConn
            Dim mydataadapter As New OleDb.OleDbDataAdapter(SQLString, dbConn)
            mydataadapter.Fill(ResultSet)
        End Using

        ' The list is cleared before filling, so the caller's previous contents are never mixed
        ' in.
        _ArtVzDetails.Clear()
        If ResultSet.Tables.Count > 0 Then
            If ResultSet.Tables(0).Rows.Count > 0 Then
                For Each ResultRow As DataRow In ResultSet.Tables(0).Rows
                    Dim tmpitem As cls_ArtVzDetails = New cls_ArtVzDetails
                    tmpitem.IDDetails = Integer.Parse(ResultRow("IDDetails").ToString)
                    tmpitem.fkIDVz = Integer.Parse(ResultRow("fkIDVz").ToString)
                    If Not ResultRow("Bezugsnummer") Is System.DBNull.Value Then
                        tmpitem.Bezugsnummer = ResultRow("Bezugsnummer").ToString
                    End If
                    If Not ResultRow("BezugsArt") Is System.DBNull.Value Then
                        tmpitem.BezugsArt = Integer.Parse(ResultRow("BezugsArt").ToString)
                    End If
                    If Not ResultRow("BezugsKatalog") Is System.DBNull.Value Then
                        tmpitem.BezugsKatalog = ResultRow("BezugsKatalog").ToString
                    End If
                    If Not ResultRow("Beschreibung") Is System.DBNull.Value Then
                        tmpitem.Beschreibung = ResultRow("Beschreibung").ToString
                    End If
                    _ArtVzDetails.Add(tmpitem)
                Next
            End If
        End If

        Return blnResult
    End Function

    'Procedure zum Laden des Favoriten-Items (derzeit wird immer nur das 1. geladen!)
    Public Shared Function loadArtVzFavoritenItem(ByVal KatZ As String, ByRef _ArtVzFavoritenItem As cls_ArtVzStruktur) As Boolean
        ' True is returned even when no item was found; the caller has to check whether the
        ' by-reference item was replaced.
        Dim blnResult As Boolean = True
        'SQL-Query erzeugen und Ergebnisdatensatz laden
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim SQLString As String = "SELECT ArtVerzeichnisStruktur.IDVz As IDVz, ArtVerzeichnisStruktur.ParentID As ParentID, ArtVerzeichnisStruktur.Bezeichnung As Bezeichnung, ArtVerzeichnisStruktur.KatalogBezug As KatalogBezug "
        ' The first branch picks the global 'Favoriten' root, whose KatalogBezug is '' and whose
        ' ParentID is 0.
        SQLString &= "FROM ArtVerzeichnisStruktur WHERE (ArtVerzeichnisStruktur.KatalogBezug = '' AND ArtVerzeichnisStruktur.ParentID = 0 AND ArtVerzeichnisStruktur.Bezeichnung = 'Favoriten') "
        SQLString &= "UNION SELECT ArtVerzeichnisStruktur.IDVz As IDVz, ArtVerzeichnisStruktur.ParentID As ParentID, ArtVerzeichnisStruktur.Bezeichnung As Bezeichnung, ArtVerzeichnisStruktur.KatalogBezug As KatalogBezug "
        ' The UNION adds every row of catalogue KatZ and drops exact duplicates. Sorting by
        ' KatalogBezug puts '' first, so an existing Favoriten row lands at index 0. Example: KatZ
        ' "A" with rows ('', 0, 'Favoriten') and ('A', 0, 'Zubehör') gives Favoriten first.
        SQLString &= "FROM ArtVerzeichnisStruktur WHERE (ArtVerzeichnisStruktur.KatalogBezug = ?) ORDER BY KatalogBezug ASC, Bezeichnung ASC"
        Dim ResultSet As New DataSet()
        'Datensätze in liste schreiben
        dbConn.Open()
        Using dbConn
            Dim mydataadapter As New OleDb.OleDbDataAdapter(SQLString, dbConn)
            mydataadapter.SelectCommand.Parameters.AddWithValue("@KatZ", If(KatZ, ""))
            mydataadapter.Fill(ResultSet)
        End Using

        If ResultSet.Tables.Count > 0 Then
            If ResultSet.Tables(0).Rows.Count > 0 Then
                ' Only the first row is used. Without a Favoriten row, this is the alphabetically
                ' first row of catalogue KatZ.
                Dim ResultRow As DataRow = ResultSet.Tables(0).Rows(0)
                ' A new item is built only when that first row is a root; otherwise
                ' _ArtVzFavoritenItem keeps whatever reference the caller passed in.
                If ResultRow("ParentID").ToString = "0" Then
                    ' The table handed to the constructor holds the Favoriten row together with
                    ' every row of catalogue KatZ.
                    _ArtVzFavoritenItem = New cls_ArtVzStruktur(ResultSet.Tables(0))

                    If Not ResultRow("IDVz") Is System.DBNull.Value Then
                        _ArtVzFavoritenItem.IDVz = Integer.Parse(ResultRow("IDVz").ToString)
                    End If
                    If Not ResultRow("ParentID") Is System.DBNull.Value Then
                        _ArtVzFavoritenItem.ParentID = Integer.Parse(ResultRow("ParentID").ToString)
                    End If
                    If Not ResultRow("Bezeichnung") Is System.DBNull.Value Then
                        _ArtVzFavoritenItem.Bezeichnung = ResultRow("Bezeichnung").ToString
                    End If
                    If Not ResultRow("KatalogBezug") Is System.DBNull.Value Then
                        _ArtVzFavoritenItem.KatalogBezug = ResultRow("KatalogBezug").ToString
                    End If
                End If
            End If
        End If

        Return blnResult
    End Function

    Public Shared Function loadArtVzGlobalItem(ByRef _ArtVzGlobalItem As cls_ArtVzStruktur) As Boolean
        ' Like the favourites loader, this returns True whether or not an item was assigned.
        Dim blnResult As Boolean = True
        'SQL-Query erzeugen und Ergebnisdatensatz laden
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim SQLString As String = "SELECT ArtVerzeichnisStruktur.IDVz As IDVz, ArtVerzeichnisStruktur.ParentID As ParentID, ArtVerzeichnisStruktur.Bezeichnung As Bezeichnung, ArtVerzeichnisStruktur.KatalogBezug As KatalogBezug "
        ' Selects catalogue-free rows (KatalogBezug NULL or '') other than Favoriten. Ordering by
        ' ParentId puts ParentID 0 rows ahead of positive parent ids, and among several roots the
        ' alphabetically first Bezeichnung comes first.
        SQLString &= "FROM ArtVerzeichnisStruktur WHERE ((ArtVerzeichnisStruktur.KatalogBezug IS NULL) OR (ArtVerzeichnisStruktur.KatalogBezug = '')) And (ArtVerzeichnisStruktur.Bezeichnung <> 'Favoriten') ORDER BY ArtVerzeichnisStruktur.ParentId ASC, ArtVerzeichnisStruktur.Bezeichnung ASC"
        Dim ResultSet As New DataSet()
        'Datensätze in liste schreiben
        dbConn.Open()
        Using dbConn
            Dim mydataadapter As New OleDb.OleDbDataAdapter(SQLString, dbConn)
            mydataadapter.Fill(ResultSet)
        End Using

        If ResultSet.Tables.Count > 0 Then
            If ResultSet.Tables(0).Rows.Count > 0 Then
                Dim ResultRow As DataRow = ResultSet.Tables(0).Rows(0)
                ' The first row becomes the global item only if it is a root; otherwise the
                ' caller's reference stays unchanged.
                If ResultRow("ParentID").ToString = "0" Then
                    ' The constructor receives every catalogue-free row except Favoriten, not only
                    ' the chosen root.
                    _ArtVzGlobalItem = New cls_ArtVzStruktur(ResultSet.Tables(0))

                    If Not ResultRow("IDVz") Is System.DBNull.Value Then
                        _ArtVzGlobalItem.IDVz = Integer.Parse(ResultRow("IDVz").ToString)
                    End If
                    If Not ResultRow("ParentID") Is System.DBNull.Value Then
                        _ArtVzGlobalItem.ParentID = Integer.Parse(ResultRow("ParentID").ToString)
                    End If
                    If Not ResultRow("Bezeichnung") Is System.DBNull.Value Then
                        _ArtVzGlobalItem.Bezeichnung = ResultRow("Bezeichnung").ToString
                    End If
                    If Not ResultRow("KatalogBezug") Is System.DBNull.Value Then
                        _ArtVzGlobalItem.KatalogBezug = ResultRow("KatalogBezug").ToString
                    End If
                End If
            End If
        End If
        Return blnResult
    End Function

    'Procedure zum löschen der Struktur und Details beim Aktualisieren
    Public Shared Function deleteArtVz() As Boolean
        ' Set to False only when a delete throws.
        Dim blnResult As Boolean = True
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        ' DELETE * is Jet syntax. Structure rows are removed first and detail rows second, on one
        ' connection.
        Dim SQLString As String = "DELETE * FROM ArtVerzeichnisStruktur"
        Dim oCommand As New OleDb.OleDbCommand(SQLString, dbConn)
        Try
            dbConn.Open()
            Using dbConn
                ' There is no transaction. If the second delete fails, the structure table has
                ' already been emptied and stays empty.
                oCommand.ExecuteNonQuery()
                SQLString = "DELETE * FROM ArtVerzeichnisDetails"
                oCommand = New OleDb.OleDbCommand(SQLString, dbConn)
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user, and the
            ' method then reports False.
            MessageBox.Show(ex.ToString)
            blnResult = False
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' This overload limits the delete to one catalogue: structure rows by KatalogBezug and detail
    ''' rows by BezugsKatalog, both matched against the same KatZ.
    ''' </summary>
    Public Shared Function deleteArtVz(ByVal KatZ As String) As Boolean
        Dim blnResult As Boolean = True
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim SQLString As String = "DELETE * FROM ArtVerzeichnisStruktur WHERE KatalogBezug=?"
        Dim oCommand As New OleDb.OleDbCommand(SQLString, dbConn)
        ' Nothing becomes "", which deletes only rows whose catalogue value is an empty string,
        ' not NULL ones.
        oCommand.Parameters.AddWithValue("@KatZ", If(KatZ, ""))
        Try
            dbConn.Open()
            Using dbConn
                oCommand.ExecuteNonQuery()
                SQLString = "DELETE * FROM ArtVerzeichnisDetails WHERE BezugsKatalog=?"
                ' A new command carries no parameters, so the KatZ value has to be bound again for
                ' the detail delete.
                oCommand = New OleDb.OleDbCommand(SQLString, dbConn)
                oCommand.Parameters.AddWithValue("@KatZ", If(KatZ, ""))
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnResult = False
        End Try

        Return blnResult
    End Function

    'Util: Einfügen eines DataRow-Items in die ArtVerzeichnisStruktur-Datenbank
    Public Shared Function insertArtVzStruktur(ByRef myRows As DataRowCollection) As Boolean
        ' A Nothing collection skips all database work and still returns True.
        Dim blnRetVal As Boolean = True
        If Not myRows Is Nothing Then
            Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

            Try
                dbConn.Open()
                Using dbConn
                    For Each _row As DataRow In myRows
                        ' IDVz and ParentID are written into the SQL text from their ToString, so
                        ' they must hold numbers. A DBNull yields "VALUES (, ..." which fails, is
                        ' caught, and makes the method return False.
                        Dim sSQL As String = "INSERT INTO ArtVerzeichnisStruktur (IDVz, ParentID, Bezeichnung, KatalogBezug) VALUES (" & _row("IDVz").ToString & ", " & _row("ParentID").ToString & ", ?, ?)"
                        Dim oCommand As New OleDb.OleDbCommand(sSQL, dbConn)
                        ' Parameters must be added in the order of the ? marks. Apostrophes are
                        ' stripped from Bezeichnung, so "Kunde's" is stored as "Kundes".
                        oCommand.Parameters.AddWithValue("@Bezeichnung", _row("Bezeichnung").ToString.Replace("'", ""))
                        oCommand.Parameters.AddWithValue("@KatalogBezug", _row("KatalogBezug").ToString)
                        ' Each row is inserted on its own. If one fails, the loop stops, rows
                        ' already inserted remain, and the method returns False.
                        oCommand.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                blnRetVal = False
            End Try
        End If
        Return blnRetVal
    End Function

    'Util: Einfügen eines DataRow-Items in die ArtVerzeichnisDetails-Datenbank
    Public Shared Function insertArtVzDetails(ByRef myRows As DataRowCollection) As Boolean
        ' As in insertArtVzStruktur, Nothing means nothing is written and True is returned.
        Dim blnRetVal As Boolean = True
        If Not myRows Is Nothing Then
            Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

            Try
                dbConn.Open()
                Using dbConn
                    For Each _row As DataRow In myRows
                        ' IDDetails, fkIDVz and BezugsArt go into the SQL text literally and must
                        ' be numeric. The three ? marks bind, in order, Bezugsnummer,
                        ' BezugsKatalog and Beschreibung.
                        Dim sSQL As String = "INSERT INTO ArtVerzeichnisDetails (IDDetails, fkIDVz, Bezugsnummer, BezugsArt, BezugsKatalog, Beschreibung) VALUES (" & _row("IDDetails").ToString & ", " & _row("fkIDVz").ToString & ", ?, " & _
                                              _row("BezugsArt").ToString & ", ?, ?)"
                        Dim oCommand As New OleDb.OleDbCommand(sSQL, dbConn)
                        oCommand.Parameters.AddWithValue("@Bezugsnummer", _row("Bezugsnummer").ToString)
                        oCommand.Parameters.AddWithValue("@BezugsKatalog", _row("BezugsKatalog").ToString)
                        ' Only Beschreibung has its apostrophes removed; Bezugsnummer and
                        ' BezugsKatalog are stored unchanged.
                        oCommand.Parameters.AddWithValue("@Beschreibung", _row("Beschreibung").ToString.Replace("'", ""))
                        ' Rows are committed one at a time with no transaction, so a failure
                        ' leaves the earlier rows in the table.
                        oCommand.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                blnRetVal = False
            End Try
        End If
        Return blnRetVal
    End Function

    'Procedure zum Füllen der Liste "_TxtRootItems" mit den Textbausteinen aus dem Root-Ordner
    Public Shared Function loadTxtRootItems(ByRef _TxtRootItems As List(Of cls_Textbaustein), ByRef TxtStruktur As DataTable) As Boolean
        ' Always True; errors opening or reading the database propagate to the caller.
        Dim blnResult As Boolean = True
        'SQL-Query erzeugen und Ergebnisdatensatz laden
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
        ' This reads every text block, sorted by TextKey; the root filter is applied in the loop,
        ' not in SQL.
        Dim SQLString As String = "SELECT Textbausteine.* FROM Textbausteine ORDER BY Textbausteine.TextKey ASC"
        Dim ResultSet As New DataSet()
        'Datensätze in liste schreiben
        dbConn.Open()
        Using dbConn
            Dim mydataadapter As New OleDb.OleDbDataAdapter(SQLString, dbConn)
            mydataadapter.Fill(ResultSet)
        End Using

        ' Cleared before refilling, so an empty table leaves an empty list.
        _TxtRootItems.Clear()
        If ResultSet.Tables.Count > 0 Then
            ' The complete table, non-root rows included, is returned by reference for the
            ' caller's own use.
            TxtStruktur = ResultSet.Tables(0)
            If ResultSet.Tables(0).Rows.Count > 0 Then
                For Each ResultRow As DataRow In ResultSet.Tables(0).Rows
                    'nur in Root-Ordner
                    If ResultRow("fkIDVz") Is System.DBNull.Value Then
                        ' Only rows with a NULL fkIDVz get here. TextKey is read without a DBNull
                        ' check, and a NULL key becomes "".
                        Dim tmpitem As cls_Textbaustein = New cls_Textbaustein
                        tmpitem.TextKey = ResultRow("TextKey").ToString
                        If Not ResultRow("Beschreibung") Is System.DBNull.Value Then
                            tmpitem.Beschreibung = ResultRow("Beschreibung").ToString
                        End If
                        If Not ResultRow("TextInhalt") Is System.DBNull.Value Then
                            tmpitem.TextInhalt = ResultRow("TextInhalt").ToString
                        End If
                        If Not ResultRow("Kennung") Is System.DBNull.Value Then
                            Dim kennung As Integer = 0
                            ' TryParse sets kennung to 0 when the text is not an integer, so "abc"
                            ' is stored as 0 and no exception is raised.
                            Integer.TryParse(ResultRow("Kennung").ToString, kennung)
                            tmpitem.Kennung = kennung
                        End If
                        If Not ResultRow("BenutzerID") Is System.DBNull.Value Then
                            tmpitem.BenutzerID = ResultRow("BenutzerID").ToString
                        End If
                        If Not ResultRow("Vorgangsart") Is System.DBNull.Value Then
                            Dim vorgangsart As Integer = 0
                            Integer.TryParse(ResultRow("Vorgangsart").ToString, vorgangsart)
                            tmpitem.Vorgangsart = vorgangsart
                        End If
                        If Not ResultRow("fkIDVz") Is System.DBNull.Value Then
                            Dim fkIDVz As Integer = 0
                            Integer.TryParse(ResultRow("fkIDVz").ToString, fkIDVz)
                            tmpitem.fkIDVz = fkIDVz
                        End If
                        If Not ResultRow("CreateUser") Is System.DBNull.Value Then
                            tmpitem.CreateUser = ResultRow("CreateUser").ToString
                        End If
                        If Not ResultRow("CreateDate") Is System.DBNull.Value Then
                            Dim createDate As DateTime
                            ' The value goes through ToString and back through TryParse, both
                            ' using the current culture. Text that fails to parse leaves
                            ' DateTime.MinValue.
                            DateTime.TryParse(ResultRow("CreateDate").ToString, createDate)
                            tmpitem.CreateDate = createDate
                        End If
                        If Not ResultRow("EditUser") Is System.DBNull.Value Then
                            tmpitem.EditUser = ResultRow("EditUser").ToString
                        End If
                        If Not ResultRow("EditDate") Is System.DBNull.Value Then
                            Dim editDate As DateTime
                            DateTime.TryParse(ResultRow("EditDate").ToString, editDate)
                            tmpitem.EditDate = editDate
                        End If
                        _TxtRootItems.Add(tmpitem)
                    End If

                Next
            End If
        End If

        Return blnResult
    End Function

    'Util: liest Daten einer beliebigen Abfrage auf die Textbausteine aus
    Private Shared Function getTextbausteine(ByVal sQuery As String, Optional ByVal sParameter As String = Nothing) As List(Of cls_Textbaustein)
        ' Returned even after an error, holding whatever rows were read before it happened.
        Dim myResult As New List(Of cls_Textbaustein)
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
        ' The query must return every column read below; a missing column makes the reader indexer
        ' throw, which shows the error box.
        Dim oCommand As New OleDb.OleDbCommand(sQuery, dbConn)
        ' Only one value can be bound. It fills the first ? in sQuery, and Nothing means the query
        ' must contain no ?.
        If sParameter IsNot Nothing Then
            oCommand.Parameters.AddWithValue("@Param", sParameter)
        End If

        Try
            dbConn.Open()
            Using dbConn
                Dim dbReader As OleDb.OleDbDataReader = oCommand.ExecuteReader()
                ' With no matching rows the loop is skipped and an empty list comes back.
                If dbReader.HasRows Then
                    While dbReader.Read()
                        Dim tmpTB As New cls_Textbaustein
                        ' TextKey is read without a DBNull check, so a NULL key becomes "".
                        tmpTB.TextKey = dbReader("TextKey").ToString
                        If Not dbReader("Beschreibung") Is System.DBNull.Value Then
                            tmpTB.Beschreibung = dbReader("Beschreibung").ToString
                        End If
                        If Not dbReader("TextInhalt") Is System.DBNull.Value Then
                            tmpTB.TextInhalt = dbReader("TextInhalt").ToString
                        End If
                        If Not dbReader("Kennung") Is System.DBNull.Value Then
                            Dim kennung As Integer = 0
                            ' A non-numeric Kennung becomes 0, because TryParse sets the result to
                            ' 0 on failure.
                            Integer.TryParse(dbReader("Kennung").ToString, kennung)
                            tmpTB.Kennung = kennung
                        End If
                        If Not dbReader("BenutzerID") Is System.DBNull.Value Then
                            tmpTB.BenutzerID = dbReader("BenutzerID").ToString
                        End If
                        If Not dbReader("Vorgangsart") Is System.DBNull.Value Then
                            Dim vorgangsart As Integer = 0
                            Integer.TryParse(dbReader("Vorgangsart").ToString, vorgangsart)
                            tmpTB.Vorgangsart = vorgangsart
                        End If
                        If Not dbReader("fkIDVz") Is System.DBNull.Value Then
                            Dim fkIDVz As Integer = 0
                            Integer.TryParse(dbReader("fkIDVz").ToString, fkIDVz)
                            tmpTB.fkIDVz = fkIDVz
                        End If
                        If Not dbReader("CreateUser") Is System.DBNull.Value Then
                            tmpTB.CreateUser = dbReader("CreateUser").ToString
                        End If
                        If Not dbReader("CreateDate") Is System.DBNull.Value Then
                            Dim createDate As DateTime
                            ' A DateTime that fails to parse is stored as DateTime.MinValue.
                            DateTime.TryParse(dbReader("CreateDate").ToString, createDate)
                            tmpTB.CreateDate = createDate
                        End If
                        If Not dbReader("EditUser") Is System.DBNull.Value Then
                            tmpTB.EditUser = dbReader("EditUser").ToString
                        End If
                        If Not dbReader("EditDate") Is System.DBNull.Value Then
                            Dim editDate As DateTime
                            DateTime.TryParse(dbReader("EditDate").ToString, editDate)
                            tmpTB.EditDate = editDate
                        End If
                        myResult.Add(tmpTB)
                    End While
                End If
            End Using

        Catch ex As Exception
            ' Unlike the other error handlers, this one shows only ex.Message and does not
            ' rethrow, so the caller sees a short or empty list instead of an exception.
            MessageBox.Show("Fehler beim Zugriff auf die Textbausteine. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return myResult
    End Function

    'Liest alle Textbausteine aus der DB
    Public Shared Function getTextbausteine() As List(Of cls_Textbaustein)
        ' This is the same query as loadTxtRootItems, but without the root filter, and it returns
        ' objects instead of a DataTable.
        Return getTextbausteine("SELECT Textbausteine.* FROM Textbausteine ORDER BY Textbausteine.TextKey ASC")
    End Function

    'Liest nur einen einzigen Textbaustein der angegebenen Art aus der DB
    Public Shared Function getTextbaustein(ByVal sTextKey As String) As cls_Textbaustein
        ' The key is expected to exist: with no match the list is empty and index (0) throws
        ' ArgumentOutOfRangeException. With duplicate keys, the first row the reader returns wins.
        Return getTextbausteine("SELECT Textbausteine.* FROM Textbausteine WHERE Textbausteine.TextKey = ?", If(sTextKey, ""))(0)
    End Function

    'Liest Textbausteine ab einer angegebenen Zeichenkette als Beschreibung
    Public Shared Function getTextbausteineStartingWith(ByVal sStartString As String) As List(Of cls_Textbaustein)
        ' The appended % makes LIKE a prefix match, so "Mahn" becomes "Mahn%" and matches "Mahnung
        ' 1". A Nothing start string gives "%", which matches every non-NULL Beschreibung.
        Return getTextbausteine("SELECT Textbausteine.* FROM Textbausteine WHERE Textbausteine.Beschreibung LIKE ?" & " ORDER BY Textbausteine.TextKey ASC", sStartString & "%")
    End Function

    'Procedure zum löschen der Textbausteine beim Aktualisieren
    Public Shared Function deleteTextbausteine() As Boolean
        Dim blnResult As Boolean = True
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
        ' This uses standard DELETE FROM with no WHERE, so every text block is removed.
        Dim SQLString As String = "DELETE FROM Textbausteine"
        Dim oCommand As New OleDb.OleDbCommand(SQLString, dbConn)
        Try
            dbConn.Open()
            Using dbConn
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' On failure the exception text is shown and False is returned; nothing is rethrown.
            MessageBox.Show(ex.ToString)
            blnResult = False
        End Try

        Return blnResult
    End Function

    'Util: Einfügen eines DataRow-Items in die Textbausteine-Datenbank
    Public Shared Function insertTextbausteine(ByVal myRows As System.Data.DataRowCollection)
        Dim blnRetVal As Boolean = True
        Dim dbConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)

        Dim resultDS As New DataSet()

        Try
            dbConn.Open()
            Using dbConn
                ' TOP 1 is used only to give the adapter and the command builder the table's
                ' schema. Any row it fetches stays unchanged and is not written back by Update.
                Dim sSelect As String = "SELECT TOP 1 Textbausteine.* FROM Textbausteine"
                Dim dbAdapter As New OleDb.OleDbDataAdapter(sSelect, dbConn)
                dbAdapter.Fill(resultDS)
                ' The command builder has to be attached before Update, because it derives the
                ' INSERT command from the adapter's SELECT.
                Dim dbBuilder As New OleDb.OleDbCommandBuilder(dbAdapter)

                ' A Nothing collection makes For Each throw a NullReferenceException, which the
                ' handler catches; the method then returns False.
                For Each _row As DataRow In myRows
                    Dim newRow As DataRow
                    newRow = resultDS.Tables(0).NewRow()
                    newRow("TextKey") = _row("TextKey")
                    newRow("Beschreibung") = _row("Beschreibung")
                    ' The source rows must contain a column named "Text", which is copied into
                    ' TextInhalt. All other columns use the same names in both tables, and a
                    ' missing name throws.
                    newRow("TextInhalt") = _row("Text")
                    newRow("Kennung") = _row("Kennung")
                    newRow("BenutzerID") = _row("BenutzerID")
                    newRow("Vorgangsart") = _row("Vorgangsart")
                    newRow("fkIDVz") = _row("fkIDVz")
                    newRow("CreateUser") = _row("CreateUser")
                    newRow("CreateDate") = _row("CreateDate")
                    newRow("EditUser") = _row("EditUser")
                    newRow("EditDate") = _row("EditDate")
                    ' New rows are marked Added, which is the state Update turns into INSERT
                    ' statements.
                    resultDS.Tables(0).Rows.Add(newRow)
                Next
                ' Update sends one INSERT per added row. An error during it leaves earlier inserts
                ' in place and returns False.
                dbAdapter.Update(resultDS)
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen eines Textbausteins. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            blnRetVal = False
        End Try

        Return blnRetVal
    End Function

End Class
