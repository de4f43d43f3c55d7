' Reads and writes three tables in two OLE DB database files under Path2App_Data:
' TextbausteineVerzeichnis in FileNamebnMOBTextbausteine, and Base64Items and GrdFelde in
' FileNamebribeLix. Each method opens its own connection. Reads go through a data reader that maps
' each row onto a cls_ object, or through a DataSet filled by a data adapter. Writes either run
' SQL text directly or change rows in a small DataSet and let an OleDbCommandBuilder generate the
' INSERT or UPDATE when Update is called. Every method that opens a connection except
' loadTxtVzRootItems catches errors, shows them in a message box and returns False or whatever
' list it has built so far; the overloads of getBase64Item and the GrdFeld helpers funnel into
' shared reader and write methods.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports System.Security
Imports System.Security.Permissions

Partial Public Class clsFunctions

#Region "Textbausteine"
    ''' <summary>
    ''' Fills the caller's list with only the top-level entries and hands back the whole table
    ''' through TxtVzStruktur, which is also passed to each root item's constructor. Always returns
    ''' True; an exception from Open, Fill or Integer.Parse is not caught here and reaches the
    ''' caller.
    ''' </summary>
    Public Shared Function loadTxtVzRootItems(ByRef _TxtVzRootItems As List(Of cls_TextbausteinVerzeichnis), ByRef TxtVzStruktur As System.Data.DataTable) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
        Dim sSql As String
        Dim resultDataSet As New DataSet
        Dim resultDataAdapter As OleDb.OleDbDataAdapter

        sSql = "SELECT TextbausteineVerzeichnis.* FROM TextbausteineVerzeichnis ORDER BY TextbausteineVerzeichnis.KategorieKey ASC"

        ' The connection is opened before the Using block, and Using disposes it right after Fill;
        ' the filled DataSet stays usable without an open connection.
        OleDbcon.Open()
        Using OleDbcon
            resultDataAdapter = New OleDb.OleDbDataAdapter(sSql, OleDbcon)
            resultDataAdapter.Fill(resultDataSet)
        End Using

        ' The list is cleared only after the query succeeded, so if Open or Fill throws, the
        ' caller's list keeps its old contents.
        _TxtVzRootItems.Clear()

        If resultDataSet.Tables.Count > 0 Then
            ' TxtVzStruktur is replaced whenever a table comes back, even when it has no rows.
            TxtVzStruktur = resultDataSet.Tables(0)

            If resultDataSet.Tables(0).Rows.Count > 0 Then
                For Each myRow As DataRow In resultDataSet.Tables(0).Rows
                    ' The root test compares the text of ParentID with "0"; a DBNull ParentID
                    ' turns into an empty string and so never counts as a root.
                    If myRow("ParentID").ToString = "0" Then
                        Dim onewVz As New cls_TextbausteinVerzeichnis(TxtVzStruktur)

                        ' IDVz must be present and numeric; Integer.Parse throws otherwise, and
                        ' the items added so far stay in the list.
                        onewVz.IDVz = Integer.Parse(myRow("IDVz").ToString)
                        If Not myRow("ParentID") Is System.DBNull.Value Then Integer.TryParse(myRow("ParentID").ToString, onewVz.ParentID)
                        If Not myRow("KategorieKey") Is System.DBNull.Value Then onewVz.KategorieKey = myRow("KategorieKey").ToString
                        If Not myRow("KategorieKeyGes") Is System.DBNull.Value Then onewVz.KategorieKeyGes = myRow("KategorieKeyGes").ToString
                        If Not myRow("KategorieBez") Is System.DBNull.Value Then onewVz.KategorieBez = myRow("KategorieBez").ToString
                        If Not myRow("BenutzerID") Is System.DBNull.Value Then onewVz.BenutzerID = myRow("BenutzerID").ToString

                        _TxtVzRootItems.Add(onewVz)
                    End If
                Next
            End If
        End If

        Return blnReturn

    End Function

    ''' <summary>
    ''' Runs any SELECT against the Textbausteine file and maps every row to a
    ''' cls_TextbausteinVerzeichnis built with the parameterless constructor, unlike the root items
    ''' above. The query must return IDVz, ParentID, KategorieKey, KategorieKeyGes, KategorieBez and
    ''' BenutzerID; a missing column throws, the error is shown, and the rows read before it are
    ''' still returned.
    ''' </summary>
    Private Shared Function getTextbausteinVerzeichnisse(sQuery As String) As List(Of cls_TextbausteinVerzeichnis)
        Dim myItems As New List(Of cls_TextbausteinVerzeichnis)
        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
        Dim sSql As String = sQuery
        Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSql, OleDbcon)
        Dim resultReader As OleDb.OleDbDataReader

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultReader = command.ExecuteReader()
                If resultReader.HasRows Then
                    While resultReader.Read()
                        Dim _item As New cls_TextbausteinVerzeichnis
                        ' A null or non-numeric IDVz throws here; the catch below ends the loop,
                        ' so the returned list stops at the previous row.
                        _item.IDVz = Integer.Parse(resultReader("IDVz").ToString)
                        ' ParentID is a property passed ByRef, so VB copies TryParse's result back
                        ' into it; unparsable text leaves ParentID at 0.
                        If Not resultReader("ParentID") Is System.DBNull.Value Then Integer.TryParse(resultReader("ParentID").ToString, _item.ParentID)
                        If Not resultReader("KategorieKey") Is System.DBNull.Value Then _item.KategorieKey = resultReader("KategorieKey").ToString
                        If Not resultReader("KategorieKeyGes") Is System.DBNull.Value Then _item.KategorieKeyGes = resultReader("KategorieKeyGes").ToString
                        If Not resultReader("KategorieBez") Is System.DBNull.Value Then _item.KategorieBez = resultReader("KategorieBez").ToString
                        If Not resultReader("BenutzerID") Is System.DBNull.Value Then _item.BenutzerID = resultReader("BenutzerID").ToString

                        myItems.Add(_item)
                    End While
                End If
            End Using

        Catch ex As Exception
            ' The error only reaches the user as a dialog; the caller receives a normal list and
            ' cannot tell a failure from an empty table.
            MessageBox.Show("Fehler beim Zugriff auf die Textbaustein-Verzeichnisse. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return myItems
    End Function

    ''' <summary>
    ''' Returns every entry ordered by KategorieKey, the same query and order that
    ''' loadTxtVzRootItems uses.
    ''' </summary>
    Public Shared Function getTextbausteinVerzeichnisse() As List(Of cls_TextbausteinVerzeichnis)
        Dim sSql As String = "SELECT TextbausteineVerzeichnis.* FROM TextbausteineVerzeichnis ORDER BY TextbausteineVerzeichnis.KategorieKey ASC"

        Return getTextbausteinVerzeichnisse(sSql)
    End Function

    ''' <summary>
    ''' Removes every row of TextbausteineVerzeichnis, since the statement has no WHERE clause. On
    ''' failure the full exception text is shown and False is returned.
    ''' </summary>
    Public Shared Function deleteTextbausteinVerzeichnise() As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
        Dim sSql As String
        Dim sCommand As OleDb.OleDbCommand

        sSql = "DELETE FROM TextbausteineVerzeichnis"

        sCommand = New OleDb.OleDbCommand(sSql, OleDbcon)
        Try
            OleDbcon.Open()
            Using OleDbcon
                sCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Writes each DataRow with its own INSERT statement on one open connection. IDVz and ParentID
    ''' are inserted unquoted, so they must hold numeric values; text columns have single quotes
    ''' replaced by spaces, e.g. Kunde's is stored as Kunde s. Rows inserted before a failing
    ''' statement stay in the table. Passing Nothing does nothing and returns True.
    ''' </summary>
    Public Shared Function insertTextbausteinVerzeichnis(ByRef myRows As DataRowCollection) As Boolean
        Dim blnReturn As Boolean = True
        ' sValue lives outside the loop so the catch block can show the exact statement that
        ' failed.
        Dim sValue As String = ""

        If Not myRows Is Nothing Then
            Dim OleDbcon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBTextbausteine)
            Dim sCommand As OleDb.OleDbCommand

            Try
                OleDbcon.Open()
                Using OleDbcon
                    For Each myRow As DataRow In myRows
                        sValue = "INSERT INTO TextbausteineVerzeichnis (IDVz, ParentID, KategorieKey, KategorieKeyGes, KategorieBez, BenutzerID) " &
                                 "VALUES (" &
                                    myRow("IDVz").ToString & ", " &
                                    myRow("ParentID").ToString & ", '" &
                                    myRow("KategorieKey").ToString.Replace("'", " ") & "', '" &
                                    myRow("KategorieKeyGes").ToString.Replace("'", " ") & "', '" &
                                    myRow("KategorieBez").ToString.Replace("'", " ") & "', "

                        If Not myRow("BenutzerID") Is System.DBNull.Value Then
                            sValue = sValue & "'" & myRow("BenutzerID").ToString.Replace("'", " ") & "') "
                        Else
                            sValue = sValue & "'" & myRow("BenutzerID").ToString.Replace("'", " ") & "') "
                        End If

                        ' A new command is created for each row, but all of them share the
                        ' connection opened above.
                        sCommand = New OleDb.OleDbCommand(sValue, OleDbcon)
                        sCommand.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show("Fehler beim Einfügen des TextbausteineVerzeichnis-Datensatzes, bei folgender Anweisung: " & vbNewLine & vbNewLine & sValue & vbNewLine & vbNewLine & "Systemmeldung: " & vbNewLine & ex.ToString, "Fehler bei Abfrage", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                blnReturn = False
            End Try
        End If

        Return blnReturn
    End Function

#End Region

#Region "Base64Items"
    ''' <summary>
    ''' Maps each row of any Base64Items query to a cls_Base64Item. With bKopfdatenOnly True the two
    ''' Base64 columns are never read, so the query may leave them out, as the Art overload does;
    ''' with False they must be present. The other columns are always read and must be in the
    ''' result.
    ''' </summary>
    Public Shared Function getBase64Item(query As String, bKopfdatenOnly As Boolean) As List(Of cls_Base64Item)
        Dim myItems As New List(Of cls_Base64Item)
        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim sSql As String = query
        Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSql, OleDbcon)
        Dim resultReader As OleDb.OleDbDataReader

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultReader = command.ExecuteReader()
                If resultReader.HasRows Then
                    While resultReader.Read()
                        Dim _item As New cls_Base64Item
                        _item.ID = Integer.Parse(resultReader("ID").ToString)
                        ' Art and ItemGroesse go through TryParse, so unparsable text gives 0 in
                        ' the item.
                        If Not resultReader("Art") Is System.DBNull.Value Then Integer.TryParse(resultReader("Art").ToString, _item.Art)
                        If Not bKopfdatenOnly Then
                            If Not resultReader("ItemBase64") Is System.DBNull.Value Then _item.ItemBase64 = resultReader("ItemBase64").ToString
                            If Not resultReader("ItemInkBase64") Is System.DBNull.Value Then _item.ItemInkBase64 = resultReader("ItemInkBase64").ToString
                        End If
                        If Not resultReader("ItemDateiname") Is System.DBNull.Value Then _item.ItemDateiname = resultReader("ItemDateiname").ToString
                        If Not resultReader("ItemEndung") Is System.DBNull.Value Then _item.ItemEndung = resultReader("ItemEndung").ToString
                        If Not resultReader("ItemGroesse") Is System.DBNull.Value Then Long.TryParse(resultReader("ItemGroesse").ToString, _item.ItemGroesse)
                        ' Dates are parsed from their string form using the current culture; a
                        ' failed parse leaves Date.MinValue in the item.
                        If Not resultReader("ItemDateidatum") Is System.DBNull.Value Then Date.TryParse(resultReader("ItemDateidatum").ToString, _item.ItemDateidatum)
                        If Not resultReader("ItemBeschreibung") Is System.DBNull.Value Then _item.ItemBeschreibung = resultReader("ItemBeschreibung").ToString
                        If Not resultReader("CreateUser") Is System.DBNull.Value Then _item.CreateUser = resultReader("CreateUser").ToString
                        If Not resultReader("CreateDate") Is System.DBNull.Value Then Date.TryParse(resultReader("CreateDate").ToString, _item.CreateDate)

                        myItems.Add(_item)
                    End While
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Base64-Items. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return myItems
    End Function

    ''' <summary>
    ''' Builds the column list, skipping the two Base64 columns when only header data is wanted, and
    ''' filters by Art. A negative Art drops the WHERE clause: Art = -1 returns every row, Art = 3
    ''' adds "WHERE Base64Items.Art = 3". There is no ORDER BY, so row order is whatever the
    ''' database returns.
    ''' </summary>
    Public Shared Function getBase64Item(Art As Integer, sParam As String, Optional bKopfdatenOnly As Boolean = False) As List(Of cls_Base64Item)
        Dim sQuery As String = "SELECT Base64Items.ID,"

        sQuery = sQuery & " Base64Items.Art, "

        ' The same flag is passed down to the reader overload, which then also skips these two
        ' columns; the two must stay in step or the reader asks for columns the query did not
        ' return.
        If Not bKopfdatenOnly Then
            sQuery = sQuery & " Base64Items.ItemBase64, "
            sQuery = sQuery & " Base64Items.ItemInkBase64, "
        End If

        sQuery = sQuery & " Base64Items.ItemDateiname, "
        sQuery = sQuery & " Base64Items.ItemEndung, "
        sQuery = sQuery & " Base64Items.ItemGroesse, "
        sQuery = sQuery & " Base64Items.ItemDateidatum, "
        sQuery = sQuery & " Base64Items.ItemBeschreibung, "
        sQuery = sQuery & " Base64Items.CreateUser, "
        sQuery = sQuery & " Base64Items.CreateDate "

        sQuery = sQuery & " FROM Base64Items"

        If Art >= 0 Then
            sQuery = sQuery & " WHERE Base64Items.Art = " & Art.ToString
        End If

        Return getBase64Item(sQuery, bKopfdatenOnly)
    End Function

    ''' <summary>
    ''' Selects all columns for one ID and returns the first match, or Nothing when no row exists or
    ''' the read failed, so callers must check for Nothing.
    ''' </summary>
    Public Shared Function getBase64Item(ID As Integer, Optional bKopfdatenOnly As Boolean = False) As cls_Base64Item
        Dim sSql As String = "SELECT Base64Items.* FROM Base64Items WHERE Base64Items.ID = " & ID.ToString
        Dim myItems As New List(Of cls_Base64Item)

        myItems = getBase64Item(sSql, bKopfdatenOnly)
        If myItems.Count > 0 Then
            Return myItems(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' "Last" means the highest ID of that Art, selected by TOP 1 with ORDER BY ID DESC, not the
    ''' newest CreateDate. Returns Nothing when the Art has no rows.
    ''' </summary>
    Public Shared Function getBase64LastItem(Art As Integer, Optional bKopfdatenOnly As Boolean = False) As cls_Base64Item
        Dim sSql As String = "SELECT TOP 1 Base64Items.* FROM Base64Items WHERE Base64Items.Art = " & Art.ToString & " ORDER BY Base64Items.ID DESC"
        Dim myItems As New List(Of cls_Base64Item)

        myItems = getBase64Item(sSql, bKopfdatenOnly)
        If myItems.Count > 0 Then
            Return myItems(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Fills a DataSet with at most one row only to obtain the table's schema, adds a new row to it
    ''' and lets Update insert it. ID is not set here, and the ID the new row receives is not
    ''' returned to the caller.
    ''' </summary>
    Public Shared Function insertBase64Item(myItem As cls_Base64Item) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim resultDataSet As New DataSet
        Dim sSql As String
        Dim resultDataAdapter As OleDb.OleDbDataAdapter

        sSql = "SELECT TOP 1 Base64Items.* FROM Base64Items"

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultDataAdapter = New OleDb.OleDbDataAdapter(sSql, OleDbcon)
                resultDataAdapter.Fill(resultDataSet)
                ' The command builder attaches to the adapter and supplies the INSERT and UPDATE
                ' commands at Update time; without it the adapter has only a SELECT and Update
                ' throws.
                Dim objCB As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(resultDataAdapter)

                ' NewRow takes its columns from the filled schema; DataTable column lookup ignores
                ' case when there is no exact match, so "Createuser" and "Createdate" below find
                ' CreateUser and CreateDate.
                Dim newRow As System.Data.DataRow = resultDataSet.Tables(0).NewRow()
                newRow("Art") = myItem.Art
                newRow("ItemBase64") = myItem.ItemBase64
                newRow("ItemInkBase64") = myItem.ItemInkBase64
                newRow("ItemDateiname") = myItem.ItemDateiname
                newRow("ItemEndung") = myItem.ItemEndung
                newRow("ItemGroesse") = myItem.ItemGroesse
                newRow("ItemDateidatum") = myItem.ItemDateidatum
                newRow("ItemBeschreibung") = myItem.ItemBeschreibung
                newRow("Createuser") = myItem.CreateUser
                newRow("Createdate") = myItem.CreateDate

                resultDataSet.Tables(0).Rows.Add(newRow)
                resultDataAdapter.Update(resultDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Loads the row with the given ID, overwrites its content and file fields, and writes it back
    ''' through the generated UPDATE. CreateUser and CreateDate are left unchanged. If no row has
    ''' that ID, Rows(0) throws, the error is shown, and False is returned.
    ''' </summary>
    Public Shared Function updateBase64Item(ID As Integer, myItem As cls_Base64Item) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim resultDataSet As New DataSet
        Dim sSql As String
        Dim resultDataAdapter As OleDb.OleDbDataAdapter

        sSql = "SELECT TOP 1 Base64Items.* FROM Base64Items WHERE Base64Items.ID = " & ID.ToString

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultDataAdapter = New OleDb.OleDbDataAdapter(sSql, OleDbcon)
                resultDataAdapter.Fill(resultDataSet)
                ' The builder derives the UPDATE from the selected columns and the table's key,
                ' which SELECT * includes.
                Dim objCB As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(resultDataAdapter)

                resultDataSet.Tables(0).Rows(0)("Art") = myItem.Art
                resultDataSet.Tables(0).Rows(0)("ItemBase64") = myItem.ItemBase64
                resultDataSet.Tables(0).Rows(0)("ItemInkBase64") = myItem.ItemInkBase64
                resultDataSet.Tables(0).Rows(0)("ItemDateiname") = myItem.ItemDateiname
                resultDataSet.Tables(0).Rows(0)("ItemEndung") = myItem.ItemEndung
                resultDataSet.Tables(0).Rows(0)("ItemGroesse") = myItem.ItemGroesse
                resultDataSet.Tables(0).Rows(0)("ItemDateidatum") = myItem.ItemDateidatum
                resultDataSet.Tables(0).Rows(0)("ItemBeschreibung") = myItem.ItemBeschreibung

                resultDataAdapter.Update(resultDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Deletes every row of one Art. Returns True even when no row matched, because the
    ''' affected-row count is ignored.
    ''' </summary>
    Public Shared Function deleteBase64Items(iArt As Integer) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Try
            Dim sSql As String
            Dim sCommand As OleDb.OleDbCommand

            sSql = "DELETE FROM Base64Items WHERE Art=" & iArt.ToString

            OleDbcon.Open()
            Using OleDbcon
                sCommand = New OleDb.OleDbCommand(sSql, OleDbcon)
                sCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Deletes one row by ID; as with deleteBase64Items, a missing ID still returns True.
    ''' </summary>
    Public Shared Function deleteBase64Item(iID As Integer) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Try
            Dim sSql As String
            Dim sCommand As OleDb.OleDbCommand

            sSql = "DELETE FROM Base64Items WHERE ID=" & iID.ToString

            OleDbcon.Open()
            Using OleDbcon
                sCommand = New OleDb.OleDbCommand(sSql, OleDbcon)
                sCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function
#End Region

#Region "GrdFelder"
    ''' <summary>
    ''' Maps each row of any GrdFelde query to a cls_GrdFeld. The query must return GrdNummer and
    ''' GrdInhalt; on error the dialog is shown and the rows read so far are returned.
    ''' </summary>
    Public Shared Function getGrdFelder(query As String) As List(Of cls_GrdFeld)
        Dim myItems As New List(Of cls_GrdFeld)
        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim sSql As String = query
        Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSql, OleDbcon)
        Dim resultReader As OleDb.OleDbDataReader

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultReader = command.ExecuteReader()
                If resultReader.HasRows Then
                    While resultReader.Read()
                        Dim _item As New cls_GrdFeld
                        If Not resultReader("GrdNummer") Is System.DBNull.Value Then _item.GrdNummer = resultReader("GrdNummer").ToString
                        If Not resultReader("GrdInhalt") Is System.DBNull.Value Then _item.GrdInhalt = resultReader("GrdInhalt").ToString

                        myItems.Add(_item)
                    End While
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die GrdFelder-Items. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return myItems
    End Function

    ''' <summary>
    ''' Looks up a GrdFeld by number and creates it when it is missing. Single quotes are doubled
    ''' for the SQL literal, e.g. A'B becomes 'A''B'. The lookup uses the text as passed, while a
    ''' created row stores the number in upper case. If none is found, a row with empty content is
    ''' inserted and returned even when that insert fails, since its result is ignored.
    ''' </summary>
    Public Shared Function getGrdFeld(sGrdNummer As String) As cls_GrdFeld
        Dim sSql As String
        Dim myItems As List(Of cls_GrdFeld)

        sSql = "SELECT GrdFelde.* FROM GrdFelde"
        sSql = sSql & " WHERE GrdFelde.GrdNummer = '" & Replace(sGrdNummer, "'", "''") & "'"

        myItems = getGrdFelder(sSql)

        If myItems.Count = 0 Then
            Dim myItem As New cls_GrdFeld

            myItem.GrdNummer = sGrdNummer.ToUpper
            myItem.GrdInhalt = ""
            insertGrdFeld(myItem)

            Return myItem
        Else
            Return myItems(0)
        End If
    End Function

    ''' <summary>
    ''' Uses the same schema-row pattern as insertBase64Item. GrdNummer is always upper-cased on the
    ''' way in, so stored keys are upper case whatever the caller passes.
    ''' </summary>
    Public Shared Function insertGrdFeld(myItem As cls_GrdFeld) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim resultDataSet As New DataSet
        Dim sSql As String
        Dim resultDataAdapter As OleDb.OleDbDataAdapter

        sSql = "SELECT TOP 1 GrdFelde.* FROM GrdFelde"

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultDataAdapter = New OleDb.OleDbDataAdapter(sSql, OleDbcon)
                resultDataAdapter.Fill(resultDataSet)
                Dim objCB As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(resultDataAdapter)

                Dim newRow As System.Data.DataRow = resultDataSet.Tables(0).NewRow()
                newRow("GrdNummer") = myItem.GrdNummer.ToUpper
                newRow("GrdInhalt") = myItem.GrdInhalt

                resultDataSet.Tables(0).Rows.Add(newRow)
                resultDataAdapter.Update(resultDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Finds the row by upper-cased, quote-doubled GrdNummer and replaces only GrdInhalt. If no
    ''' such row exists, Rows(0) throws and False is returned; setGrdFeld avoids this by calling
    ''' getGrdFeld first, which creates the row.
    ''' </summary>
    Public Shared Function updateGrdFeld(myItem As cls_GrdFeld) As Boolean
        Dim blnReturn As Boolean = True

        Dim OleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim resultDataSet As New DataSet
        Dim sSql As String
        Dim resultDataAdapter As OleDb.OleDbDataAdapter

        sSql = "SELECT TOP 1 GrdFelde.* FROM GrdFelde WHERE GrdFelde.GrdNummer = '" & myItem.GrdNummer.ToUpper.Replace("'", "''") & "'"

        Try
            OleDbcon.Open()
            Using OleDbcon
                resultDataAdapter = New OleDb.OleDbDataAdapter(sSql, OleDbcon)
                resultDataAdapter.Fill(resultDataSet)
                Dim objCB As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(resultDataAdapter)

                resultDataSet.Tables(0).Rows(0)("GrdInhalt") = myItem.GrdInhalt

                resultDataAdapter.Update(resultDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Stores content under a GrdFeld number, creating the row first if needed. When both the
    ''' stored and the new content are empty, nothing is written and True is returned. In every
    ''' other case the row is updated: stored "" with new "x" writes "x", and stored "x" with new ""
    ''' clears it.
    ''' </summary>
    Public Shared Function setGrdFeld(sGrdNummer As String, sGrdInhalt As String) As Boolean

        ' This call may insert an empty row as a side effect, which guarantees that updateGrdFeld
        ' below finds a row to change.
        If getGrdFeld(sGrdNummer).GrdInhalt = "" Then
            If sGrdInhalt <> "" Then
                Dim myItem As New cls_GrdFeld

                myItem.GrdNummer = sGrdNummer
                myItem.GrdInhalt = sGrdInhalt
                Return updateGrdFeld(myItem)
            Else
                Return True
            End If
        Else
            Dim myItem As New cls_GrdFeld

            myItem.GrdNummer = sGrdNummer
            myItem.GrdInhalt = sGrdInhalt
            Return updateGrdFeld(myItem)
        End If
    End Function

#End Region


End Class
