' Reads and writes file attachments stored as Base64 text in the MontAuftragBase64Items table, and
' reads measurement rows from the MontAuftragAufmass table, in Access database files opened
' through the Jet OLE DB provider. Each method that opens a connection first picks the database
' file from two integers: the order kind (3 and 4 select their own files, any other value the
' order file) and a history flag (1 selects the history variant). Inserts and updates load one row
' through a data adapter so that a command builder can generate the SQL. Deletes run plain DELETE
' statements. Reads either hand a finished SQL string to an overload or walk a data reader. In the
' connecting methods, failures appear in a message box and become a False result or a partly
' filled return object rather than an exception.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class clsFunctions

#Region "Connection Auftrag Base64Items"
    ''' <param name="Art">-1 = alle, Artwert = Art</param>
    ''' <remarks>
    ''' Pfad muss gesetzt sein
    ''' </remarks>
    Public Shared Function getAuftragBase64Item(ByVal fk_MontAuftragID As Integer,
                                                ByVal Art As Integer,
                                                ByVal iMontageauftragsART As Integer,
                                                ByVal iHistoryDaten As Integer) As List(Of cls_Base64Item)
        ' Lists the attachments of one order, optionally narrowed to one Art. iMontageauftragsART
        ' and iHistoryDaten are passed on unchanged to the overload that takes the finished SQL
        ' string.
        Dim SQLString As String = "SELECT MontAuftragBase64Items.* FROM MontAuftragBase64Items WHERE MontAuftragBase64Items.fk_MontAuftragID = " & fk_MontAuftragID.ToString

        ' Only a negative Art means no filter, so Art = 0 is still a real filter value. Example:
        ' Art = -1 leaves only the fk condition, while Art = 98 appends " AND
        ' MontAuftragBase64Items.Art = 98".
        If Not Art < 0 Then
            SQLString = SQLString & " AND MontAuftragBase64Items.Art = " & Art.ToString
        End If

        ' Mapping the rows and choosing the database file are left to the overload that receives
        ' the SQL string.
        Return getAuftragBase64Item(SQLString, iMontageauftragsART, iHistoryDaten)
    End Function
    ''' <summary>
    ''' Looks up one attachment by its primary ID through the SQL-string overload and returns the
    ''' first row found, or Nothing when no row matches.
    ''' </summary>
    Public Shared Function getAuftragBase64Item(ByVal ID As Integer,
                                                ByVal iMontageauftragsART As Integer,
                                                ByVal iHistoryDaten As Integer) As cls_Base64Item
        Dim SQLString As String = "SELECT MontAuftragBase64Items.* FROM MontAuftragBase64Items WHERE MontAuftragBase64Items.ID = " & ID.ToString

        ' The empty list created here is replaced at once by the overload's result; the Count
        ' check below requires that result to be a list, not Nothing.
        Dim lItems As List(Of cls_Base64Item) = New List(Of cls_Base64Item)
        lItems = getAuftragBase64Item(SQLString, iMontageauftragsART, iHistoryDaten)
        If lItems.Count > 0 Then
            Return lItems.Item(0)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns the attachment of the given order and Art with the highest ID, or Nothing. Unlike
    ''' the list overload, Art is always filtered here, so Art = -1 matches only rows stored with
    ''' Art -1 instead of meaning all.
    ''' </summary>
    Public Shared Function getAuftragBase64LastItem(ByVal fk_MontAuftragID As Integer,
                                                    ByVal Art As Integer,
                                                    ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer) As cls_Base64Item

        ' TOP 1 together with ORDER BY ID DESC keeps only the row with the largest ID; without the
        ' ORDER BY, TOP 1 would return whichever matching row the engine delivers first.
        Dim SQLString As String = "SELECT TOP 1 MontAuftragBase64Items.* FROM MontAuftragBase64Items WHERE MontAuftragBase64Items.fk_MontAuftragID = " & fk_MontAuftragID.ToString &
                                    " AND MontAuftragBase64Items.Art = " & Art.ToString &
                                    " ORDER BY MontAuftragBase64Items.ID DESC"

        ' As in the ID lookup, the overload's list replaces this empty one; because of the ORDER
        ' BY, its first element is the highest-ID row.
        Dim lItems As List(Of cls_Base64Item) = New List(Of cls_Base64Item)
        lItems = getAuftragBase64Item(SQLString, iMontageauftragsART, iHistoryDaten)
        If lItems.Count > 0 Then
            Return lItems.Item(0)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Appends one attachment row and returns True on success. It returns False after showing the
    ''' exception text when opening or writing fails.
    ''' </summary>
    Public Shared Function insertAuftragBase64Item(ByVal myItem As cls_Base64Item,
                                                   ByVal iMontageauftragsART As Integer,
                                                   ByVal iHistoryDaten As Integer) As Boolean
        '   Datenbankpfad und Datendatei für Auftrag muss vorhanden sein.
        Dim subReturnValue As Boolean = True
        ' File selection, repeated verbatim in every connecting method below: start with the order
        ' file and switch to its history file when iHistoryDaten = 1; kinds 3 and 4 then override
        ' this with their own file pair. Example: kind 4 with history 0 ends on
        ' FileNamebnMOBAufmasse, and kind 2 with history 1 ends on
        ' FileNamebnMOBAuftraegeHistoryConst. History values other than 1 count as current data.
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        ' Adjusts the Base64 text of XLSX and DOCX items before it is written. myItem is the
        ' caller's object, so the caller also sees the changed text afterwards.
        correctAuftragBase64Item(myItem)

        ' The file name is appended directly to Path2App_Data with nothing in between, so that
        ' path has to end with its own directory separator.
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)

        ' A fresh DataSet is created per call. Fill creates Tables(0) with the SELECT's columns
        ' even when the table is empty, so NewRow below also works on an empty table.
        Dim myDataSet As DataSet = New DataSet
        Dim myDataAdapter As OleDbDataAdapter

        ' TOP 1 loads the table's columns together with at most one existing row; that row stays
        ' unchanged and is therefore not written back by Update.
        Dim SQLString As String = "SELECT TOP 1 MontAuftragBase64Items.* FROM MontAuftragBase64Items"

        Try
            ' Open sits outside the Using but inside the Try, so a failure to open is reported and
            ' gives False. The Using then closes the connection however its block ends.
            myConnection.Open()
            Using myConnection
                myDataAdapter = New OleDbDataAdapter(SQLString, myConnection)
                myDataAdapter.Fill(myDataSet)
                ' The command builder attaches itself to the adapter and generates the INSERT from
                ' the SELECT's columns. It has to exist before Update runs, or the added row would
                ' have no insert command.
                Dim myCommandBuilder = New OleDbCommandBuilder(myDataAdapter)

                ' Every column written here must exist in the loaded table, because indexing a
                ' DataRow by an unknown name throws; the ID column is not set here.
                Dim objDataRow As DataRow = myDataSet.Tables(0).NewRow
                objDataRow("fk_MontAuftragID") = myItem.fk_MontAuftragID
                objDataRow("Art") = myItem.Art
                objDataRow("ItemBase64") = myItem.ItemBase64
                objDataRow("ItemInkBase64") = myItem.ItemInkBase64
                objDataRow("ItemDateiname") = myItem.ItemDateiname
                objDataRow("ItemEndung") = myItem.ItemEndung
                objDataRow("ItemGroesse") = myItem.ItemGroesse
                objDataRow("ItemDateidatum") = myItem.ItemDateidatum
                objDataRow("ItemBeschreibung") = myItem.ItemBeschreibung
                objDataRow("Createuser") = myItem.CreateUser
                objDataRow("Createdate") = myItem.CreateDate
                objDataRow("UebertragungsArt") = myItem.UebertragungsArt

                ' Adding the row marks it as Added, and that is the only row Update turns into an
                ' INSERT in this method.
                myDataSet.Tables(0).Rows.Add(objDataRow)
                myDataAdapter.Update(myDataSet)
            End Using
        Catch ex As Exception
            ' ex.ToString shows type, message and stack trace to the user. Nothing is rethrown, so
            ' callers learn of the failure only through False.
            MessageBox.Show(ex.ToString())
            subReturnValue = False
        End Try

        insertAuftragBase64Item = subReturnValue
    End Function
    ''' <summary>
    ''' Fügt die Datei myFileInfo den MontageauftragsAnhängen der Tabelle MontAuftragBase64Items hinzu.
    ''' </summary>
    ''' <param name="iArt">Art der Anlage hier: 98</param>
    ''' <param name="iMontageauftragsART">Montageauftragsart: Auftrag, Tagesbericht, Aufmaß</param>
    Public Shared Function insertAuftragBase64ItemAddToAttachments(ByVal myFileInfo As FileInfo,
                                                                   ByVal iMontageauftragsId As Integer,
                                                                   ByVal sItemBeschreibung As String,
                                                                   ByVal iArt As Integer,
                                                                   ByVal sCreateUser As String,
                                                                   ByVal iMontageauftragsART As Integer,
                                                                   ByVal iHistoryDaten As Integer) As Boolean
        ' Builds a cls_Base64Item from a file on disk and stores it through
        ' insertAuftragBase64Item. A missing FileInfo, a file that no longer exists or a failed
        ' insert each show their own message box and give False.
        Dim subReturnValue As Boolean = True
        Dim myItem As cls_Base64Item
        Dim myFileEndungLCase As String

        ' The checks run in this order so that Exists is never read on a Nothing reference.
        If Not myFileInfo Is Nothing Then
            If myFileInfo.Exists Then
                '   Datei aufnehmen
                myItem = New cls_Base64Item
                '   'MontAuftragBase64Items' füllen
                myItem.fk_MontAuftragID = iMontageauftragsId
                myItem.Art = iArt
                myItem.CreateUser = sCreateUser
                ' CreateDate is the moment of import; the file's own timestamp goes to
                ' ItemDateidatum below.
                myItem.CreateDate = Date.Now
                ' FileToBase64 receives a new read stream over the whole file, and ItemGroesse
                ' below records the file's length in bytes.
                myItem.ItemBase64 = clsFunctions.FileToBase64(myFileInfo.OpenRead)
                myItem.ItemInkBase64 = ""
                myItem.ItemDateiname = myFileInfo.Name
                myItem.ItemDateidatum = myFileInfo.LastWriteTime
                myItem.ItemGroesse = myFileInfo.Length
                ' FileInfo.Extension includes the leading dot and keeps the letters' case, so
                ' "Plan.DOCX" gives ".DOCX" and is stored as "DOCX". A file without an extension
                ' gives an empty string, which the StartsWith check leaves as it is.
                myFileEndungLCase = myFileInfo.Extension
                If myFileEndungLCase.StartsWith(".") Then
                    myFileEndungLCase = myFileEndungLCase.Remove(0, 1)
                End If
                myItem.ItemEndung = myFileEndungLCase
                myItem.ItemBeschreibung = sItemBeschreibung
                ' New items start with UebertragungsArt 0. Createuser and Createdate are set only
                ' on insert, because the update method never writes those two columns.
                myItem.UebertragungsArt = 0

                '   Die in View gestellte Datei ist im Anhangsordner hinzugefügt?
                If insertAuftragBase64Item(myItem, iMontageauftragsART, iHistoryDaten) Then
                    subReturnValue = True
                Else
                    subReturnValue = False
                    ' A failure inside the insert shows two boxes: first the exception text from
                    ' insertAuftragBase64Item, then this message with the file's full path.
                    MessageBox.Show("Fehler beim Aufnehmen der Datei: " & myFileInfo.FullName,
                                    "Kann Datei nicht aufnehmen",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error,
                                    MessageBoxDefaultButton.Button1)
                End If
                myItem = Nothing
            Else
                subReturnValue = False
                MessageBox.Show("Die ausgewählte Datei existiert nicht.",
                                "Datei existiert nicht",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
            End If
        Else
            subReturnValue = False
            MessageBox.Show("Keine Datei übergeben",
                            "Keine Datei",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End If

        insertAuftragBase64ItemAddToAttachments = subReturnValue

    End Function
    ''' <summary>
    ''' Overwrites the stored attachment with the given ID from myItem. It uses the same file
    ''' selection and Base64 adjustment as the insert and returns False after a message box on any
    ''' failure.
    ''' </summary>
    Public Shared Function updateAuftragBase64Item(ByVal ID As Integer,
                                                   ByVal myItem As cls_Base64Item,
                                                   ByVal iMontageauftragsART As Integer,
                                                   ByVal iHistoryDaten As Integer) As Boolean
        '   Datenbankpfad und Datendatei für Auftrag muss vorhanden sein.
        Dim subReturnValue As Boolean = True
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        correctAuftragBase64Item(myItem)
        ' The connection string is built anew per call from Path2App_Data and the chosen file; no
        ' connection is kept between calls.
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)

        Dim myDataSet As DataSet = New DataSet
        Dim myDataAdapter As OleDbDataAdapter

        ' The WHERE on ID loads exactly the row to change. If no row has this ID, Rows(0) below
        ' throws, the Catch shows the error and the result is False, so no row is inserted
        ' instead.
        Dim SQLString As String = "SELECT TOP 1 MontAuftragBase64Items.* FROM MontAuftragBase64Items WHERE MontAuftragBase64Items.ID = " & ID.ToString

        Try
            myConnection.Open()
            Using myConnection
                myDataAdapter = New OleDbDataAdapter(SQLString, myConnection)
                myDataAdapter.Fill(myDataSet)
                ' The command builder derives the UPDATE from this SELECT. It can build one only
                ' when the selected columns include a primary key or unique column, which the *
                ' select includes whenever the table defines one.
                Dim myCommandBuilder = New OleDbCommandBuilder(myDataAdapter)

                ' Createuser and Createdate are not assigned, so the stored creation stamp
                ' survives an update.
                myDataSet.Tables(0).Rows(0).Item("fk_MontAuftragID") = myItem.fk_MontAuftragID
                myDataSet.Tables(0).Rows(0).Item("Art") = myItem.Art
                myDataSet.Tables(0).Rows(0).Item("ItemBase64") = myItem.ItemBase64
                myDataSet.Tables(0).Rows(0).Item("ItemInkBase64") = myItem.ItemInkBase64
                myDataSet.Tables(0).Rows(0).Item("ItemDateiname") = myItem.ItemDateiname
                myDataSet.Tables(0).Rows(0).Item("ItemEndung") = myItem.ItemEndung
                myDataSet.Tables(0).Rows(0).Item("ItemGroesse") = myItem.ItemGroesse
                myDataSet.Tables(0).Rows(0).Item("ItemDateidatum") = myItem.ItemDateidatum
                myDataSet.Tables(0).Rows(0).Item("ItemBeschreibung") = myItem.ItemBeschreibung
                myDataSet.Tables(0).Rows(0).Item("UebertragungsArt") = myItem.UebertragungsArt

                ' Update writes only rows whose values changed, which here is the single Modified
                ' row.
                myDataAdapter.Update(myDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            subReturnValue = False
        End Try

        updateAuftragBase64Item = subReturnValue
    End Function
    ''' <summary>
    ''' Deletes every attachment of one order, of any Art, from the selected file. Overload
    ''' resolution goes by argument count: deleteAuftragBase64Items(7, 3, 0) calls this version and
    ''' clears all items of order 7 in the Tagesbericht file, not the items of Art 3.
    ''' </summary>
    Public Shared Function deleteAuftragBase64Items(ByVal fk_MontAuftragID As Integer,
                                                    ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer) As Boolean
        '   Rückgabe: True / False
        Dim subReturnValue As Boolean = True
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        ' The delete methods write no Base64 text, so no correctAuftragBase64Item step comes
        ' before the connection here.
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)
        Try
            Dim myCommand As OleDbCommand
            ' A match on no rows is not an error: ExecuteNonQuery then affects 0 rows and the
            ' method still returns True.
            Dim mySQLQuery As String = "DELETE FROM MontAuftragBase64Items WHERE fk_MontAuftragID=" & fk_MontAuftragID.ToString
            myConnection.Open()
            Using myConnection
                myCommand = New OleDbCommand(mySQLQuery, myConnection)
                myCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            subReturnValue = False
        End Try

        deleteAuftragBase64Items = subReturnValue
    End Function
    ''' <summary>
    ''' Works like the three-argument overload but is limited to one Art. Example: (7, 98, 1, 0)
    ''' removes only the Art 98 items of order 7 from the current order file, because kind 1 keeps
    ''' the order file.
    ''' </summary>
    Public Shared Function deleteAuftragBase64Items(ByVal fk_MontAuftragID As Integer,
                                                    ByVal iArt As Integer,
                                                    ByVal iMontageauftragsART As Integer,
                                                    ByVal iHistoryDaten As Integer) As Boolean
        Dim subReturnValue As Boolean = True
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)

        Try
            Dim myCommand As OleDbCommand
            ' Both conditions must hold, so items of other Art values in the same order remain.
            Dim mySQLQuery As String = "DELETE FROM MontAuftragBase64Items WHERE fk_MontAuftragID=" & fk_MontAuftragID.ToString & " AND Art=" & iArt.ToString
            myConnection.Open()
            Using myConnection
                myCommand = New OleDbCommand(mySQLQuery, myConnection)
                myCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            subReturnValue = False
        End Try

        deleteAuftragBase64Items = subReturnValue
    End Function
    ''' <summary>
    ''' Löscht einen Anhang aus dem Montageauftrag.
    ''' </summary>
    ''' <param name="iID">ID des Anhangs</param>
    Public Shared Function deleteAuftragBase64Item(ByVal iID As Integer,
                                                   ByVal iMontageauftragsART As Integer,
                                                   ByVal iHistoryDaten As Integer) As Boolean
        ' Removes one attachment by primary ID. The return value reports whether the statement
        ' ran, not whether a row existed.
        Dim subReturnValue As Boolean = True
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)

        Try
            Dim myCommand As OleDbCommand
            Dim mySQLQuery As String = "DELETE FROM MontAuftragBase64Items WHERE ID=" & iID.ToString()
            myConnection.Open()
            Using myConnection
                myCommand = New OleDbCommand(mySQLQuery, myConnection)

                myCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            subReturnValue = False
        End Try
        deleteAuftragBase64Item = subReturnValue
    End Function
    ''' <summary>
    ''' Adjusts the end of the Base64 text for XLSX and DOCX items before storage; other extensions
    ''' and a Nothing item pass through unchanged. When myItem is set, ItemEndung and ItemBase64
    ''' must not be Nothing, because ToUpper and EndsWith are called on them directly.
    ''' </summary>
    Private Shared Sub correctAuftragBase64Item(ByRef myItem As cls_Base64Item)
        If Not myItem Is Nothing Then
            ' ToUpper makes the extension comparison ignore case, so "docx", "Docx" and "DOCX" all
            ' match.
            If myItem.ItemEndung.ToUpper = "XLSX" Then
                If myItem.ItemBase64.EndsWith("AAAAAAA=") Then
                    ' Replace acts on every occurrence of the pattern in the string, not only on
                    ' the trailing one that EndsWith checked. Both patterns have eight characters,
                    ' so the text keeps its length.
                    myItem.ItemBase64 = myItem.ItemBase64.Replace("AAAAAAA=", "AAAAAA==")
                End If
            ElseIf myItem.ItemEndung.ToUpper = "DOCX" Then
                If myItem.ItemBase64.EndsWith("AAAAAAA=") Then
                    myItem.ItemBase64 = myItem.ItemBase64.Replace("AAAAAAA=", "AAAAAA==")
                End If
            End If

        End If
    End Sub
#End Region

#Region "Sammlung Aufmassdaten zu einem Auftrag aus MobileWebService bzw. XML-Datei"
    ''' <summary>
    ''' Lade die Sammlung aller Aufmasszeilen zu einem Auftrag.
    ''' </summary>
    ''' <param name="iMontageauftragsID">ID des Montageauftrages</param>
    Public Shared Function getAuftragAufmasse(iMontageauftragsID As Integer,
                                              ByVal iMontageauftragsART As Integer,
                                              ByVal iHistoryDaten As Integer) As cls_ProjektAufmasse
        ' The return object is created up front with origin ProjektErfasst, so callers always get
        ' an object. Its oAufmasszeilen is assigned only after at least one row was read and the
        ' loop finished without an exception; otherwise it stays as the constructor left it.
        Dim subReturnValue As cls_ProjektAufmasse = New cls_ProjektAufmasse(cls_ProjektAufmasse.enProjektAufmassHerkunft.ProjektErfasst)
        Dim oAufmasszeilenList As List(Of cls_ProjektAufmass) = New List(Of cls_ProjektAufmass)
        ' File selection works as in insertAuftragBase64Item: kinds 3 and 4 have their own files,
        ' and history 1 picks the history variant.
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)
        ' Rows arrive sorted ascending by AufmassKey, and the list keeps that order.
        Dim myCommand As OleDbCommand = New OleDbCommand("SELECT MontAuftragAufmass.* FROM MontAuftragAufmass WHERE MontAuftragAufmass.fk_MontAuftragID = " & iMontageauftragsID.ToString & " ORDER BY MontAuftragAufmass.AufmassKey ASC", myConnection)

        Try
            myConnection.Open()
            Dim myAufmassReader As OleDbDataReader
            Using myConnection
                myAufmassReader = myCommand.ExecuteReader()
                If myAufmassReader.HasRows Then
                    While myAufmassReader.Read()
                        Dim oAufmass As cls_ProjektAufmass = New cls_ProjektAufmass

                        '   ID: !!! nie NULL
                        If Not myAufmassReader("ID") Is DBNull.Value Then
                            ' ID and fk_MontAuftragID use Integer.Parse, which throws on a
                            ' non-numeric value. That exception ends the whole loop in the Catch,
                            ' and because the list is assigned only after the loop, the rows
                            ' already read are discarded too.
                            oAufmass.ID = Integer.Parse(myAufmassReader("ID").ToString)
                        End If
                        '   fk_MontAuftragID
                        If Not myAufmassReader("fk_MontAuftragID") Is DBNull.Value Then
                            oAufmass.fk_MontAuftragID = Integer.Parse(myAufmassReader("fk_MontAuftragID").ToString)
                        End If
                        '   AufmassKey
                        If Not myAufmassReader("AufmassKey") Is DBNull.Value Then
                            oAufmass.AufmassKey = myAufmassReader("AufmassKey").ToString
                        End If
                        '   Projektnummer
                        If Not myAufmassReader("ProjektNr") Is DBNull.Value Then
                            oAufmass.ProjektNr = myAufmassReader("ProjektNr").ToString
                        End If
                        '   Nummer
                        If Not myAufmassReader("Nummer") Is DBNull.Value Then
                            ' The other numeric and date columns use TryParse with the property
                            ' passed ByRef. On failure, VB writes the out value 0 (or
                            ' DateTime.MinValue) back into the property, while a DBNull column
                            ' skips the assignment and keeps the constructor default.
                            Integer.TryParse(myAufmassReader("Nummer").ToString, oAufmass.Nummer)
                        End If
                        '   Blatt
                        If Not myAufmassReader("Blatt") Is DBNull.Value Then
                            Integer.TryParse(myAufmassReader("Blatt").ToString, oAufmass.Blatt)
                        End If
                        '   ZwBlatt
                        If Not myAufmassReader("ZwBlatt") Is DBNull.Value Then
                            Integer.TryParse(myAufmassReader("ZwBlatt").ToString, oAufmass.ZwBlatt)
                        End If
                        '   Menge
                        If Not myAufmassReader("Menge") Is DBNull.Value Then
                            ' Double values go through ToString and TryParse in the current
                            ' culture both ways, so under a German culture 2.5 becomes "2,5" and
                            ' parses back to 2.5.
                            Double.TryParse(myAufmassReader("Menge").ToString, oAufmass.Menge)
                        End If
                        '   Ergebnis
                        If Not myAufmassReader("Ergebnis") Is DBNull.Value Then
                            Double.TryParse(myAufmassReader("Ergebnis").ToString, oAufmass.Ergebnis)
                        End If
                        '   ErstDatum
                        If Not myAufmassReader("ErstDatum") Is DBNull.Value Then
                            ' The date round-trips through its default current-culture string,
                            ' which stops at whole seconds, so any fraction of a second is lost.
                            DateTime.TryParse(myAufmassReader("ErstDatum").ToString, oAufmass.ErstDatum)
                        End If
                        '   AendDatum
                        If Not myAufmassReader("AendDatum") Is DBNull.Value Then
                            DateTime.TryParse(myAufmassReader("AendDatum").ToString, oAufmass.AendDatum)
                        End If
                        '   Summe
                        If Not myAufmassReader("Summe") Is DBNull.Value Then
                            Double.TryParse(myAufmassReader("Summe").ToString, oAufmass.Summe)
                        End If
                        '   PosKey
                        If Not myAufmassReader("PosKey") Is DBNull.Value Then
                            oAufmass.PosKey = myAufmassReader("PosKey").ToString
                        End If
                        '   Zeile
                        If Not myAufmassReader("Zeile") Is DBNull.Value Then
                            oAufmass.Zeile = myAufmassReader("Zeile").ToString
                        End If
                        '   HeaderMK
                        If Not myAufmassReader("HeaderMK") Is DBNull.Value Then
                            oAufmass.HeaderMK = myAufmassReader("HeaderMK").ToString
                        End If
                        '   PosAnzeige
                        If Not myAufmassReader("PosAnzeige") Is DBNull.Value Then
                            oAufmass.PosAnzeige = myAufmassReader("PosAnzeige").ToString
                        End If
                        '   Titel
                        If Not myAufmassReader("Titel") Is DBNull.Value Then
                            oAufmass.Titel = myAufmassReader("Titel").ToString
                        End If
                        '   Pos
                        If Not myAufmassReader("Pos") Is DBNull.Value Then
                            ' Column and property names differ in two places: Pos goes to
                            ' Position, and LText further down goes to Text.
                            oAufmass.Position = myAufmassReader("Pos").ToString
                        End If
                        '   UPosition
                        If Not myAufmassReader("UPosition") Is DBNull.Value Then
                            oAufmass.UPosition = myAufmassReader("UPosition").ToString
                        End If
                        '   Erlaeuterung
                        If Not myAufmassReader("Erlaeuterung") Is DBNull.Value Then
                            oAufmass.Erlaeuterung = myAufmassReader("Erlaeuterung").ToString
                        End If
                        '   RechenAnsatz
                        If Not myAufmassReader("RechenAnsatz") Is DBNull.Value Then
                            oAufmass.RechenAnsatz = myAufmassReader("RechenAnsatz").ToString
                        End If
                        '   Formel
                        If Not myAufmassReader("Formel") Is DBNull.Value Then
                            oAufmass.Formel = myAufmassReader("Formel").ToString
                        End If
                        '   TextNrKey
                        If Not myAufmassReader("TextNrKey") Is DBNull.Value Then
                            oAufmass.TextNrKey = myAufmassReader("TextNrKey").ToString
                        End If
                        '   TextNr
                        If Not myAufmassReader("TextNr") Is DBNull.Value Then
                            oAufmass.TextNr = myAufmassReader("TextNr").ToString
                        End If
                        '   Text
                        If Not myAufmassReader("LText") Is DBNull.Value Then
                            oAufmass.Text = myAufmassReader("LText").ToString
                        End If
                        '   Kennung
                        If Not myAufmassReader("Kennung") Is DBNull.Value Then
                            oAufmass.Kennung = myAufmassReader("Kennung").ToString
                        End If
                        '   BearbeiterErst
                        If Not myAufmassReader("BearbeiterErst") Is DBNull.Value Then
                            oAufmass.BearbeiterErst = myAufmassReader("BearbeiterErst").ToString
                        End If
                        '   BearbeiterAend
                        If Not myAufmassReader("BearbeiterAend") Is DBNull.Value Then
                            oAufmass.BearbeiterAend = myAufmassReader("BearbeiterAend").ToString
                        End If
                        '   Grunddaten
                        If Not myAufmassReader("Grunddaten") Is DBNull.Value Then
                            oAufmass.Grunddaten = myAufmassReader("Grunddaten").ToString
                        End If
                        '   ZeileInt: der Int-Wert der Zeile
                        If Not myAufmassReader("ZeileInt") Is DBNull.Value Then
                            ' ZeileInt is read from its own column rather than derived from Zeile;
                            ' a non-numeric value gives 0.
                            Integer.TryParse(myAufmassReader("ZeileInt").ToString, oAufmass.ZeileInt)
                        End If

                        ' Each pass creates a new cls_ProjektAufmass, so no two list entries share
                        ' one object.
                        oAufmasszeilenList.Add(oAufmass)
                    End While
                    '   die Liste der Aufmasszeilen als wichtigster Teil aufnehmen
                    subReturnValue.oAufmasszeilen = oAufmasszeilenList
                End If
            End Using
        Catch ex As Exception
            ' Only ex.Message is shown here, unlike the attachment methods, which show the full
            ' exception text. The method then still returns the object created at the start.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Auftrages. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End Try

        Return subReturnValue
    End Function

    ''' <summary>
    ''' Lade die Aufmasszeile des Projektes nach ID
    ''' </summary>
    ''' <param name="iID">ID der Aufmasszeile</param>
    Public Shared Function getAuftragAufmassZeileByID(iID As Integer,
                                                      ByVal iMontageauftragsART As Integer,
                                                      ByVal iHistoryDaten As Integer) As cls_ProjektAufmass
        ' Returns a new cls_ProjektAufmass even when no row has this ID or the query fails, so a
        ' miss is never Nothing. Callers can tell a miss only from the object's fields still
        ' holding their initial values.
        Dim subReturnValue As cls_ProjektAufmass = New cls_ProjektAufmass
        Dim DB_FILE_NAME As String = clsFunctions.FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If
        '   hier zusätzlich Art des Montageauftrages prüfen
        '   bei Tagesbericht: neue Access DB mit entsprechender Struktur hat noch keine History.
        '   Es ist zusätzlich Prüfung History=1 bei Tagesbericht immer -> Fehlermeldung. Ausnahme: Ist Pfad auf Online-Arbeit eingestellt, wird immer Online gearbeitet.
        If iMontageauftragsART = 3 Then
            '   Montageauftragsart: Tagesbericht?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            '   Montageauftragsart: Aufmaße?
            DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                DB_FILE_NAME = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & DB_FILE_NAME)
        ' If several rows matched this ID, only the first would be mapped.
        Dim myCommand As OleDbCommand = New OleDbCommand("SELECT MontAuftragAufmass.* FROM MontAuftragAufmass WHERE MontAuftragAufmass.ID = " & iID.ToString, myConnection)

        Try
            myConnection.Open()
            Dim myAufmassReader As OleDbDataReader
            Using myConnection
                myAufmassReader = myCommand.ExecuteReader()
                If myAufmassReader.HasRows Then
                    ' HasRows ensures that this single Read lands on a row, so the mapping below
                    ' always reads real column values.
                    myAufmassReader.Read()

                    '   ID: !!! nie  NULL
                    If Not myAufmassReader("ID") Is DBNull.Value Then
                        ' The mapping matches getAuftragAufmasse. Integer.Parse on ID or
                        ' fk_MontAuftragID throws into the Catch, and fields already set from this
                        ' row stay in place. TryParse writes 0 or DateTime.MinValue on bad text.
                        subReturnValue.ID = Integer.Parse(myAufmassReader("ID").ToString)
                    End If
                    '   fk_MontAuftragID
                    If Not myAufmassReader("fk_MontAuftragID") Is DBNull.Value Then
                        subReturnValue.fk_MontAuftragID = Integer.Parse(myAufmassReader("fk_MontAuftragID").ToString)
                    End If
                    '   AufmassKey
                    If Not myAufmassReader("AufmassKey") Is DBNull.Value Then
                        subReturnValue.AufmassKey = myAufmassReader("AufmassKey").ToString
                    End If
                    '   Projektnummer
                    If Not myAufmassReader("ProjektNr") Is DBNull.Value Then
                        subReturnValue.ProjektNr = myAufmassReader("ProjektNr").ToString
                    End If
                    '   Nummer
                    If Not myAufmassReader("Nummer") Is DBNull.Value Then
                        Integer.TryParse(myAufmassReader("Nummer").ToString, subReturnValue.Nummer)
                    End If
                    '   Blatt
                    If Not myAufmassReader("Blatt") Is DBNull.Value Then
                        Integer.TryParse(myAufmassReader("Blatt").ToString, subReturnValue.Blatt)
                    End If
                    '   ZwBlatt
                    If Not myAufmassReader("ZwBlatt") Is DBNull.Value Then
                        Integer.TryParse(myAufmassReader("ZwBlatt").ToString, subReturnValue.ZwBlatt)
                    End If
                    '   Menge
                    If Not myAufmassReader("Menge") Is DBNull.Value Then
                        Double.TryParse(myAufmassReader("Menge").ToString, subReturnValue.Menge)
                    End If
                    '   Ergebnis
                    If Not myAufmassReader("Ergebnis") Is DBNull.Value Then
                        Double.TryParse(myAufmassReader("Ergebnis").ToString, subReturnValue.Ergebnis)
                    End If
                    '   ErstDatum
                    If Not myAufmassReader("ErstDatum") Is DBNull.Value Then
                        DateTime.TryParse(myAufmassReader("ErstDatum").ToString, subReturnValue.ErstDatum)
                    End If
                    '   AendDatum
                    If Not myAufmassReader("AendDatum") Is DBNull.Value Then
                        DateTime.TryParse(myAufmassReader("AendDatum").ToString, subReturnValue.AendDatum)
                    End If
                    '   Summe
                    If Not myAufmassReader("Summe") Is DBNull.Value Then
                        Double.TryParse(myAufmassReader("Summe").ToString, subReturnValue.Summe)
                    End If
                    '   PosKey
                    If Not myAufmassReader("PosKey") Is DBNull.Value Then
                        subReturnValue.PosKey = myAufmassReader("PosKey").ToString
                    End If
                    '   Zeile
                    If Not myAufmassReader("Zeile") Is DBNull.Value Then
                        subReturnValue.Zeile = myAufmassReader("Zeile").ToString
                    End If
                    '   HeaderMK
                    If Not myAufmassReader("HeaderMK") Is DBNull.Value Then
                        subReturnValue.HeaderMK = myAufmassReader("HeaderMK").ToString
                    End If
                    '   PosAnzeige
                    If Not myAufmassReader("PosAnzeige") Is DBNull.Value Then
                        subReturnValue.PosAnzeige = myAufmassReader("PosAnzeige").ToString
                    End If
                    '   Titel
                    If Not myAufmassReader("Titel") Is DBNull.Value Then
                        subReturnValue.Titel = myAufmassReader("Titel").ToString
                    End If
                    '   Pos
                    If Not myAufmassReader("Pos") Is DBNull.Value Then
                        subReturnValue.Position = myAufmassReader("Pos").ToString
                    End If
                    '   UPosition
                    If Not myAufmassReader("UPosition") Is DBNull.Value Then
                        subReturnValue.UPosition = myAufmassReader("UPosition").ToString
                    End If
                    '   Erlaeuterung
                    If Not myAufmassReader("Erlaeuterung") Is DBNull.Value Then
                        subReturnValue.Erlaeuterung = myAufmassReader("Erlaeuterung").ToString
                    End If
                    '   RechenAnsatz
                    If Not myAufmassReader("RechenAnsatz") Is DBNull.Value Then
                        subReturnValue.RechenAnsatz = myAufmassReader("RechenAnsatz").ToString
                    End If
                    '   Formel
                    If Not myAufmassReader("Formel") Is DBNull.Value Then
                        subReturnValue.Formel = myAufmassReader("Formel").ToString
                    End If
                    '   TextNrKey
                    If Not myAufmassReader("TextNrKey") Is DBNull.Value Then
                        subReturnValue.TextNrKey = myAufmassReader("TextNrKey").ToString
                    End If
                    '   TextNr
                    If Not myAufmassReader("TextNr") Is DBNull.Value Then
                        subReturnValue.TextNr = myAufmassReader("TextNr").ToString
                    End If
                    '   Text
                    If Not myAufmassReader("LText") Is DBNull.Value Then
                        subReturnValue.Text = myAufmassReader("LText").ToString
                    End If
                    '   Kennung
                    If Not myAufmassReader("Kennung") Is DBNull.Value Then
                        subReturnValue.Kennung = myAufmassReader("Kennung").ToString
                    End If
                    '   BearbeiterErst
                    If Not myAufmassReader("BearbeiterErst") Is DBNull.Value Then
                        subReturnValue.BearbeiterErst = myAufmassReader("BearbeiterErst").ToString
                    End If
                    '   BearbeiterAend
                    If Not myAufmassReader("BearbeiterAend") Is DBNull.Value Then
                        subReturnValue.BearbeiterAend = myAufmassReader("BearbeiterAend").ToString
                    End If
                    '   Grunddaten
                    If Not myAufmassReader("Grunddaten") Is DBNull.Value Then
                        subReturnValue.Grunddaten = myAufmassReader("Grunddaten").ToString
                    End If
                    '   ZeileInt: der Int-Wert der Zeile
                    If Not myAufmassReader("ZeileInt") Is DBNull.Value Then
                        Integer.TryParse(myAufmassReader("ZeileInt").ToString, subReturnValue.ZeileInt)
                    End If
                End If
            End Using
        Catch ex As Exception
            ' As in the list method, only ex.Message is shown, and the possibly half-filled object
            ' is still returned.
            MessageBox.Show("Fehler beim Zugriff auf eine Aufmasszeile des Auftrages. Systemmeldung: " & ex.Message,
                            "Fehler beim Datenzugriff",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
        End Try

        Return subReturnValue
    End Function

#End Region

End Class
