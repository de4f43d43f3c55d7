Imports System.Threading.Thread
Imports System.Xml.Serialization
Imports System.Web
Imports System.Web.Mail
Imports System.Web.Services
Imports System.Web.Script.Serialization
Imports System.Data
Imports C1.Win.C1FlexGrid

Partial Public Class clsFunctions

#Region "Lagerorte"

    ''' <summary>
    ''' holt die Referenzen zu den Lagernummern eines Lagerorts
    ''' </summary>
    Public Shared Function getReferenzenHauptreferenzInLagerort(ByVal iID As Integer, ByVal sKatalogeVerfügbar As List(Of String)) As List(Of cls_Referenzen)
        Dim lRefAll As New List(Of cls_Referenzen)

        ' The Jet OLE DB provider opens the database file whose path is Path2App_Data followed by
        ' FileNamebnMOBLager, and every method below builds its connection the same way.
        Dim oConnectionHPT As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & FileNamebnMOBLager)
        ' The location ID is an Integer, so the WHERE clause can only ever contain a number, for
        ' example "... WHERE hptl_LagerArtikelQuantifikation.LagerOrtID = 7".
        Dim oCommandHPT As New System.Data.OleDb.OleDbCommand("SELECT hptl_LagerArtikelQuantifikation.* FROM hptl_LagerArtikelQuantifikation WHERE hptl_LagerArtikelQuantifikation.LagerOrtID = " & iID.ToString, oConnectionHPT)
        Dim oReaderHPT As OleDb.OleDbDataReader
        ' Collects the LagerNr of every quantity row at the location in read order. Duplicates are
        ' kept, so a LagerNr stored twice is looked up twice and its reference can appear twice in
        ' the result.
        Dim slLagerNr As New List(Of String)

        Try
            oConnectionHPT.Open()
            ' The Using block disposes the connection, and with it the reader, when the block
            ' ends, including when an exception is thrown inside it.
            Using oConnectionHPT
                oReaderHPT = oCommandHPT.ExecuteReader
                If oReaderHPT.HasRows Then
                    While oReaderHPT.Read
                        ' Rows with a NULL LagerNr are skipped and do not start a reference
                        ' lookup.
                        If Not IsDBNull(oReaderHPT("LagerNr")) Then
                            slLagerNr.Add(oReaderHPT("LagerNr").ToString)
                        End If
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is only shown, not rethrown. Any LagerNr values read before the failure
            ' are still processed below, so the result can be partial or empty.
            MessageBox.Show("Fehler beim Zugriff auf die LagerArtikelQuantifikation Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        If slLagerNr.Count > 0 Then
            'jetzt weitere Referenzen raussuchen
            For Each sLagerNr In slLagerNr
                Dim oConnectionHPT1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & FileNamebnMOBLager)
                ' OleDb binds "?" placeholders by position, so the parameter name given below is
                ' ignored.
                Dim oCommandHPT1 As New System.Data.OleDb.OleDbCommand("SELECT Referenzen.* FROM Referenzen WHERE Referenzen.Nummer = ?", oConnectionHPT1)
                ' For LagerNr "12345" the value compared with Referenzen.Nummer is "@@@@12345";
                ' getLagerArtikelQualifikation joins on the same form.
                oCommandHPT1.Parameters.AddWithValue("@Nummer", "@@@@" & sLagerNr)
                Dim oReaderHPT1 As OleDb.OleDbDataReader
                ' -1 means no reference was found for this LagerNr. It is reset for each LagerNr,
                ' so a failed lookup never reuses the previous number's LinkId.
                Dim LinkId As Integer = -1

                Try
                    oConnectionHPT1.Open()

                    Using oConnectionHPT1
                        oReaderHPT1 = oCommandHPT1.ExecuteReader
                        If oReaderHPT1.HasRows Then
                            ' If several references share this Nummer, each row overwrites LinkId,
                            ' so the last non-NULL LinkId read is the one used.
                            While oReaderHPT1.Read
                                If Not IsDBNull(oReaderHPT1("LinkId")) Then
                                    ' A non-numeric LinkId makes Integer.Parse throw. The catch
                                    ' below reports it, and LinkId keeps the value from the
                                    ' previous row, or -1.
                                    LinkId = Integer.Parse(oReaderHPT1("LinkId").ToString)
                                End If
                            End While
                        End If
                    End Using
                Catch ex As Exception
                    MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
                ' A LinkId of 0 or below counts as not found. An empty catalog list also skips the
                ' query, because it would produce "IN ()".
                If LinkId > 0 AndAlso sKatalogeVerfügbar.Count > 0 Then
                    'hole Referenz
                    Dim oConnectionHPT2 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & FileNamebnMOBLager)
                    ' Builds one placeholder per catalog. With three catalogs the loop yields
                    ' "(?,?,?)".
                    Dim sCriteriaString As String = "("
                    For Each sCat In sKatalogeVerfügbar
                        If sCriteriaString <> "(" Then sCriteriaString += ","
                        sCriteriaString += "?"
                    Next

                    sCriteriaString += ")"
                    ' Left(Nummer,4) compares only the first four characters, so a catalog entry
                    ' can only match if it is four characters long. TOP 1 has no ORDER BY, so
                    ' which of several matching references comes back is left to the database.
                    Dim oCommandHPT2 As New System.Data.OleDb.OleDbCommand("SELECT TOP 1 Referenzen.* FROM Referenzen WHERE Referenzen.LinkId = " & LinkId.ToString & " AND Left(Referenzen.Nummer,4) IN " & sCriteriaString, oConnectionHPT2)
                    ' Parameters must be added in the same order and number as the placeholders
                    ' built above. A Nothing entry is sent as an empty string.
                    For Each sCat In sKatalogeVerfügbar
                        oCommandHPT2.Parameters.AddWithValue("@Katalog", If(sCat, ""))
                    Next
                    Dim oReaderHPT2 As OleDb.OleDbDataReader

                    Try
                        oConnectionHPT2.Open()

                        Using oConnectionHPT2
                            oReaderHPT2 = oCommandHPT2.ExecuteReader
                            If oReaderHPT2.HasRows Then
                                While oReaderHPT2.Read
                                    ' A new object is made per row. Fields whose column is NULL
                                    ' keep the cls_Referenzen defaults.
                                    Dim oReferenzen As New cls_Referenzen
                                    If Not IsDBNull(oReaderHPT2("Nummer")) Then
                                        oReferenzen.Nummer = oReaderHPT2("Nummer").ToString
                                    End If
                                    If Not IsDBNull(oReaderHPT2("LinkId")) Then
                                        ' Integer.Parse throws on non-numeric text. The catch
                                        ' below then reports it, and this row is not added.
                                        oReferenzen.LinkId = Integer.Parse(oReaderHPT2("LinkId").ToString)
                                    End If
                                    If Not IsDBNull(oReaderHPT2("Typ")) Then
                                        oReferenzen.Typ = Integer.Parse(oReaderHPT2("Typ").ToString)
                                    End If
                                    ' Because of TOP 1, each LagerNr adds at most one reference,
                                    ' and the list follows the order of the LagerNr read above.
                                    lRefAll.Add(oReferenzen)
                                End While
                            End If
                        End Using
                    Catch ex As Exception
                        ' A failure here only loses this LagerNr's reference, and the loop
                        ' continues with the next one.
                        MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try
                End If
            Next
        End If


        ' The list is empty, never Nothing, when the location has no stock numbers or every lookup
        ' fails.
        Return lRefAll
    End Function
#End Region

#Region "LagerArtikelQualifikation"
    ''' <summary>
    ''' Deletes rows from hptl_LagerArtikelQualifikation. The caller's text is appended verbatim
    ''' after a space, so it must bring its own WHERE keyword; "WHERE LagerNr = '12'" gives "DELETE
    ''' FROM hptl_LagerArtikelQualifikation WHERE LagerNr = '12'".
    ''' </summary>
    Public Shared Function deleteLagerArtikelQualifikation(ByVal sQueryWhereString As String) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)


        Try
            Dim sSQL As String = "DELETE FROM hptl_LagerArtikelQualifikation"
            ' An empty string deletes every row in the table. In VB, Nothing compares equal to "",
            ' so Nothing also leaves the statement without a WHERE clause.
            If sQueryWhereString <> "" Then
                sSQL = sSQL & " " & sQueryWhereString
            End If
            oConnection.Open()
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand(sSQL, oConnection)
                ' The affected row count is ignored, so deleting zero rows still returns True.
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Returns False only after an exception, once the full exception text has been shown
            ' to the user.
            MessageBox.Show(ex.ToString)
            bBackWert = False
        End Try

        Return bBackWert
    End Function
    ''' <summary>
    ''' Appends each object as a new row of hptl_LagerArtikelQualifikation. The adapter is filled
    ''' with one row to learn the table schema, a command builder derives the INSERT, and Update
    ''' sends only the added rows.
    ''' </summary>
    Public Shared Function insertLagerArtikelQualifikation(ByVal lLagerArtikelQualifikation As List(Of cls_LagerArtikelQualifikation)) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)
        Dim oDataSet As New DataSet
        Dim oDataAdapter As OleDb.OleDbDataAdapter
        ' sStep records how far the method got and is added to the error message, so a failure can
        ' be traced to the step that threw it.
        Dim sStep As String = "0"
        ' TOP 1 keeps the fetch small because only the column layout is needed. An empty table
        ' still yields a DataTable with all its columns.
        Dim sSQL As String = "SELECT TOP 1 hptl_LagerArtikelQualifikation.* FROM hptl_LagerArtikelQualifikation"
        Try
            oConnection.Open()
            sStep = "1"
            Using oConnection
                sStep = "2"
                oDataAdapter = New OleDb.OleDbDataAdapter(sSQL, oConnection)
                sStep = "3"
                ' The fetched row is Unchanged, so Update does not write it back. Only rows added
                ' in the loop reach the database.
                oDataAdapter.Fill(oDataSet)
                sStep = "4"
                ' The builder must exist before Update is called. It generates the INSERT from the
                ' single-table SELECT above, so that SELECT must stay on one table with its key
                ' columns.
                Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oDataAdapter)
                sStep = "5"
                ' An empty list adds no rows, Update has nothing to send, and the method returns
                ' True.
                For Each oLagerArtikelQualifikation In lLagerArtikelQualifikation
                    ' NewRow gives a detached row with the filled table's columns. It belongs to
                    ' the table only after Rows.Add.
                    Dim newRow As DataRow = oDataSet.Tables(0).NewRow()
                    sStep = "6"
                    ' The column names here must exist in the table. An unknown name throws and
                    ' stops the whole batch before anything is written.
                    newRow("LagerNr") = oLagerArtikelQualifikation.LagerNr
                    newRow("Kurztext1") = oLagerArtikelQualifikation.Kurztext1
                    newRow("Kurztext2") = oLagerArtikelQualifikation.Kurztext2
                    newRow("MengenEH") = oLagerArtikelQualifikation.MengenEH
                    newRow("KoArt") = oLagerArtikelQualifikation.KoArt
                    newRow("MinBestand") = oLagerArtikelQualifikation.MinBestand
                    newRow("MaxBestand") = oLagerArtikelQualifikation.MaxBestand
                    newRow("Infotext") = oLagerArtikelQualifikation.Infotext
                    newRow("DPreis") = oLagerArtikelQualifikation.DPreis
                    newRow("UseSerienNrVerw") = oLagerArtikelQualifikation.UseSerienNrVerw
                    newRow("LagerHinweis") = oLagerArtikelQualifikation.LagerHinweis
                    newRow("AdresseGH") = oLagerArtikelQualifikation.AdresseGH
                    newRow("ZustandMK") = oLagerArtikelQualifikation.ZustandMK
                    ' The audit dates and user names are taken from the object as given, and
                    ' nothing here fills them in.
                    newRow("AngelegtAm") = oLagerArtikelQualifikation.AngelegtAm
                    newRow("AngelegtDurch") = oLagerArtikelQualifikation.AngelegtDurch
                    newRow("GeaendertAm") = oLagerArtikelQualifikation.GeaendertAm
                    newRow("GeaendertDurch") = oLagerArtikelQualifikation.GeaendertDurch
                    newRow("OptBestellmenge") = oLagerArtikelQualifikation.OptBestellmenge

                    sStep = "6"
                    oDataSet.Tables(0).Rows.Add(newRow)
                    sStep = "7"
                Next
                ' Update inserts the rows one by one without a transaction. If a later row fails,
                ' the earlier ones are already stored, yet the method returns False.
                oDataAdapter.Update(oDataSet)
                sStep = "8"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bBackWert = False
        End Try

        Return bBackWert
    End Function
    ''' <summary>
    ''' iAnzTreffer becomes the TOP n limit. sWhereQuery is appended right after the ON clause with
    ''' no separator, so it must start with a space, for example " WHERE
    ''' hptl_LagerArtikelQualifikation.LagerNr = '12'".
    ''' </summary>
    Public Shared Function getLagerArtikelQualifikation(ByVal sWhereQuery As String, ByVal iAnzTreffer As Integer) As List(Of cls_LagerArtikelQualifikation)
        Dim lLagerArtikelQualifikation As New List(Of cls_LagerArtikelQualifikation)

        Dim oConnectionHPT As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & FileNamebnMOBLager)
        ' The LEFT JOIN keeps stock items that have no matching reference; their LinkId is NULL.
        ' One item that matches several references is returned once per match.
        Dim oCommandHPT As New System.Data.OleDb.OleDbCommand("SELECT TOP " & iAnzTreffer.ToString & " hptl_LagerArtikelQualifikation.*, Referenzen.LinkId" &
                                                              " FROM hptl_LagerArtikelQualifikation" &
                                                              " LEFT JOIN Referenzen" &
                                                              " ON '@@@@' + hptl_LagerArtikelQualifikation.LagerNr = Referenzen.[Nummer]" & sWhereQuery, oConnectionHPT)
        Dim oReaderHPT As OleDb.OleDbDataReader

        Try
            oConnectionHPT.Open()
            Using oConnectionHPT
                oReaderHPT = oCommandHPT.ExecuteReader
                If oReaderHPT.HasRows Then
                    While oReaderHPT.Read
                        Dim oLagerArtikelQualifikation As New cls_LagerArtikelQualifikation
                        ' A NULL column leaves the matching property at its default.
                        If Not IsDBNull(oReaderHPT("LagerNr")) Then
                            oLagerArtikelQualifikation.LagerNr = oReaderHPT("LagerNr").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("Kurztext1")) Then
                            oLagerArtikelQualifikation.Kurztext1 = oReaderHPT("Kurztext1").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("Kurztext2")) Then
                            oLagerArtikelQualifikation.Kurztext2 = oReaderHPT("Kurztext2").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("MengenEH")) Then
                            oLagerArtikelQualifikation.MengenEH = oReaderHPT("MengenEH").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("KoArt")) Then
                            ' VB passes the property ByRef by copying in and back, so a failed
                            ' TryParse writes 0 into KoArt instead of leaving it unchanged.
                            Integer.TryParse(oReaderHPT("KoArt").ToString, oLagerArtikelQualifikation.KoArt)
                        End If
                        If Not IsDBNull(oReaderHPT("MinBestand")) Then
                            ' A failed parse sets MinBestand to 0. Double.TryParse uses the
                            ' current culture, so the decimal separator has to match the text of
                            ' the value.
                            Double.TryParse(oReaderHPT("MinBestand").ToString, oLagerArtikelQualifikation.MinBestand)
                        End If
                        If Not IsDBNull(oReaderHPT("MaxBestand")) Then
                            Double.TryParse(oReaderHPT("MaxBestand").ToString, oLagerArtikelQualifikation.MaxBestand)
                        End If
                        If Not IsDBNull(oReaderHPT("Infotext")) Then
                            oLagerArtikelQualifikation.Infotext = oReaderHPT("Infotext").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("DPreis")) Then
                            Double.TryParse(oReaderHPT("DPreis").ToString, oLagerArtikelQualifikation.DPreis)
                        End If
                        If Not IsDBNull(oReaderHPT("UseSerienNrVerw")) Then
                            Integer.TryParse(oReaderHPT("UseSerienNrVerw").ToString, oLagerArtikelQualifikation.UseSerienNrVerw)
                        End If
                        If Not IsDBNull(oReaderHPT("LagerHinweis")) Then
                            oLagerArtikelQualifikation.LagerHinweis = oReaderHPT("LagerHinweis").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("AdresseGH")) Then
                            oLagerArtikelQualifikation.AdresseGH = oReaderHPT("AdresseGH").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("ZustandMK")) Then
                            Integer.TryParse(oReaderHPT("ZustandMK").ToString, oLagerArtikelQualifikation.ZustandMK)
                        End If
                        If Not IsDBNull(oReaderHPT("AngelegtAm")) Then
                            ' The date goes through ToString and back through the current culture.
                            ' A failed parse stores DateTime.MinValue.
                            DateTime.TryParse(oReaderHPT("AngelegtAm").ToString, oLagerArtikelQualifikation.AngelegtAm)
                        End If
                        If Not IsDBNull(oReaderHPT("AngelegtDurch")) Then
                            oLagerArtikelQualifikation.AngelegtDurch = oReaderHPT("AngelegtDurch").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("GeaendertAm")) Then
                            DateTime.TryParse(oReaderHPT("GeaendertAm").ToString, oLagerArtikelQualifikation.GeaendertAm)
                        End If
                        If Not IsDBNull(oReaderHPT("GeaendertDurch")) Then
                            oLagerArtikelQualifikation.GeaendertDurch = oReaderHPT("GeaendertDurch").ToString
                        End If
                        If Not IsDBNull(oReaderHPT("OptBestellmenge")) Then
                            Double.TryParse(oReaderHPT("OptBestellmenge").ToString, oLagerArtikelQualifikation.OptBestellmenge)
                        End If
                        If Not IsDBNull(oReaderHPT("LinkId")) Then
                            ' LinkId comes from the joined Referenzen row, not from the stock
                            ' table, and stays at its default when no reference matched.
                            Integer.TryParse(oReaderHPT("LinkId").ToString, oLagerArtikelQualifikation.tempLinkId)
                        End If

                        lLagerArtikelQualifikation.Add(oLagerArtikelQualifikation)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is shown, and the rows read before it are still returned.
            MessageBox.Show("Fehler beim Zugriff auf die Lagerqualifikations Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try



        Return lLagerArtikelQualifikation
    End Function

#End Region

#Region "LagerArtikelQuantifikation"
    ''' <summary>
    ''' Deletes from hptl_LagerArtikelQuantifikation, following the same rules as
    ''' deleteLagerArtikelQualifikation: the WHERE keyword is included by the caller, and an empty
    ''' string or Nothing deletes all rows.
    ''' </summary>
    Public Shared Function deleteLagerArtikelQuantifikation(ByVal sQueryWhereString As String) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)


        Try
            Dim sSQL As String = "DELETE FROM hptl_LagerArtikelQuantifikation"
            If sQueryWhereString <> "" Then
                sSQL = sSQL & " " & sQueryWhereString
            End If
            oConnection.Open()
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand(sSQL, oConnection)
                ' The row count is ignored. Only an exception makes the method return False.
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bBackWert = False
        End Try

        Return bBackWert
    End Function
    ''' <summary>
    ''' Inserts quantity rows the same way as insertLagerArtikelQualifikation: the schema comes from
    ''' one fetched row, a command builder derives the INSERT, and Update adds the rows without a
    ''' transaction.
    ''' </summary>
    Public Shared Function insertLagerArtikelQuantifikation(ByVal lLagerArtikelQuantifikation As List(Of cls_LagerArtikelQuantifikation)) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)
        Dim oDataSet As New DataSet
        Dim oDataAdapter As OleDb.OleDbDataAdapter
        Dim sStep As String = "0"
        ' Only the schema of this row is used, and since the row stays Unchanged, Update never
        ' writes it back.
        Dim sSQL As String = "SELECT TOP 1 hptl_LagerArtikelQuantifikation.* FROM hptl_LagerArtikelQuantifikation"
        Try
            oConnection.Open()
            sStep = "1"
            Using oConnection
                sStep = "2"
                oDataAdapter = New OleDb.OleDbDataAdapter(sSQL, oConnection)
                sStep = "3"
                oDataAdapter.Fill(oDataSet)
                sStep = "4"
                ' Without this builder, Update would have no INSERT command for the added rows.
                Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oDataAdapter)
                sStep = "5"
                For Each oLagerArtikelQuantifikation In lLagerArtikelQuantifikation
                    Dim newRow As DataRow = oDataSet.Tables(0).NewRow()
                    sStep = "6"
                    ' ID is written from the object, so the caller supplies each row's ID.
                    newRow("ID") = oLagerArtikelQuantifikation.ID
                    ' LagerortID is the column getReferenzenHauptreferenzInLagerort filters on to
                    ' find the stock numbers of a location.
                    newRow("LagerortID") = oLagerArtikelQuantifikation.LagerortID
                    newRow("LagerNr") = oLagerArtikelQuantifikation.LagerNr
                    newRow("TE") = oLagerArtikelQuantifikation.TE
                    newRow("LagerBestand") = oLagerArtikelQuantifikation.LagerBestand
                    newRow("InventurBestand") = oLagerArtikelQuantifikation.InventurBestand
                    newRow("BewertPreis") = oLagerArtikelQuantifikation.BewertPreis
                    newRow("DateLastIn") = oLagerArtikelQuantifikation.DateLastIn
                    newRow("DateLastOut") = oLagerArtikelQuantifikation.DateLastOut
                    newRow("InventurDatum") = oLagerArtikelQuantifikation.InventurDatum
                    newRow("InventurBestandStichtag") = oLagerArtikelQuantifikation.InventurBestandStichtag
                    newRow("BuchWert") = oLagerArtikelQuantifikation.BuchWert
                    newRow("Info1") = oLagerArtikelQuantifikation.Info1
                    newRow("Info2") = oLagerArtikelQuantifikation.Info2
                    newRow("Info3") = oLagerArtikelQuantifikation.Info3

                    sStep = "6"
                    oDataSet.Tables(0).Rows.Add(newRow)
                    sStep = "7"
                Next
                ' Rows stored before a failing one remain in the table.
                oDataAdapter.Update(oDataSet)
                sStep = "8"
            End Using
        Catch ex As Exception
            ' The step number tells whether opening, filling, building, row filling or the update
            ' failed.
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bBackWert = False
        End Try

        Return bBackWert
    End Function

#End Region

#Region "LagerBestand"
    ''' <summary>
    ''' Deletes from hptl_LagerBestand. The caller's text follows "DELETE FROM hptl_LagerBestand"
    ''' after a space, and an empty string or Nothing removes every row.
    ''' </summary>
    Public Shared Function deleteLagerBestand(ByVal sQueryWhereString As String) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)


        Try
            Dim sSQL As String = "DELETE FROM hptl_LagerBestand"
            If sQueryWhereString <> "" Then
                sSQL = sSQL & " " & sQueryWhereString
            End If
            oConnection.Open()
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand(sSQL, oConnection)
                ' Deleting zero rows is not an error and still returns True.
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bBackWert = False
        End Try

        Return bBackWert
    End Function
    ''' <summary>
    ''' Adds stock limit rows through the same schema-fetch, command builder and Update sequence as
    ''' the other insert methods.
    ''' </summary>
    Public Shared Function insertLagerBestand(ByVal lLagerBestand As List(Of cls_LagerBestand)) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)
        Dim oDataSet As New DataSet
        Dim oDataAdapter As OleDb.OleDbDataAdapter
        Dim sStep As String = "0"
        ' One row is enough to give the DataTable the columns that the builder and NewRow rely on.
        Dim sSQL As String = "SELECT TOP 1 hptl_LagerBestand.* FROM hptl_LagerBestand"
        Try
            oConnection.Open()
            sStep = "1"
            Using oConnection
                sStep = "2"
                oDataAdapter = New OleDb.OleDbDataAdapter(sSQL, oConnection)
                sStep = "3"
                oDataAdapter.Fill(oDataSet)
                sStep = "4"
                ' The builder derives its INSERT from the single-table SELECT above.
                Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oDataAdapter)
                sStep = "5"
                For Each oLagerBestand In lLagerBestand
                    Dim newRow As DataRow = oDataSet.Tables(0).NewRow()
                    sStep = "6"
                    ' The ID, LagerID and LagerNr values come from the objects as given, and
                    ' nothing here checks them for duplicates.
                    newRow("ID") = oLagerBestand.ID
                    newRow("LagerID") = oLagerBestand.LagerID
                    newRow("LagerNr") = oLagerBestand.LagerNr
                    newRow("MinBestand") = oLagerBestand.MinBestand
                    newRow("MaxBestand") = oLagerBestand.MaxBestand

                    sStep = "6"
                    oDataSet.Tables(0).Rows.Add(newRow)
                    sStep = "7"
                Next
                ' Each added row becomes one INSERT. A failure stops there, and earlier rows stay
                ' saved.
                oDataAdapter.Update(oDataSet)
                sStep = "8"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bBackWert = False
        End Try

        Return bBackWert
    End Function

#End Region

#Region "LagerGewichtRohstoffe"
    ''' <summary>
    ''' Deletes from hptl_LagerGewichtRohstoffe. The caller must include WHERE in the text, and an
    ''' empty string or Nothing deletes all rows.
    ''' </summary>
    Public Shared Function deleteLagerGewichtRohstoffe(ByVal sQueryWhereString As String) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)


        Try
            Dim sSQL As String = "DELETE FROM hptl_LagerGewichtRohstoffe"
            If sQueryWhereString <> "" Then
                sSQL = sSQL & " " & sQueryWhereString
            End If
            oConnection.Open()
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand(sSQL, oConnection)
                ' Any exception, including a malformed condition, makes the method show it and
                ' return False.
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bBackWert = False
        End Try

        Return bBackWert
    End Function
    ''' <summary>
    ''' Inserts raw-material weight rows with the same fetch-one-row, build-commands, add-rows and
    ''' Update steps as the other insert methods.
    ''' </summary>
    Public Shared Function insertLagerGewichtRohstoffe(ByVal lLagerGewichtRohstoffe As List(Of cls_LagerGewichtRohstoffe)) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)
        Dim oDataSet As New DataSet
        Dim oDataAdapter As OleDb.OleDbDataAdapter
        Dim sStep As String = "0"
        ' TOP 1 keeps the fetch small, since only the schema is needed.
        Dim sSQL As String = "SELECT TOP 1 hptl_LagerGewichtRohstoffe.* FROM hptl_LagerGewichtRohstoffe"
        Try
            oConnection.Open()
            sStep = "1"
            Using oConnection
                sStep = "2"
                oDataAdapter = New OleDb.OleDbDataAdapter(sSQL, oConnection)
                sStep = "3"
                oDataAdapter.Fill(oDataSet)
                sStep = "4"
                ' Created before Update so that the adapter has an INSERT for the new rows.
                Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oDataAdapter)
                sStep = "5"
                For Each oLagerGewichtRohstoffe In lLagerGewichtRohstoffe
                    Dim newRow As DataRow = oDataSet.Tables(0).NewRow()
                    sStep = "6"
                    ' RohstGewichtID is written from the object, so the caller chooses the key
                    ' value.
                    newRow("RohstGewichtID") = oLagerGewichtRohstoffe.RohstGewichtID
                    newRow("LagerNr") = oLagerGewichtRohstoffe.LagerNr
                    newRow("Rohstoff") = oLagerGewichtRohstoffe.Rohstoff
                    newRow("Gewicht") = oLagerGewichtRohstoffe.Gewicht

                    sStep = "6"
                    oDataSet.Tables(0).Rows.Add(newRow)
                    sStep = "7"
                Next
                ' Rows inserted before a failing row are not rolled back.
                oDataAdapter.Update(oDataSet)
                sStep = "8"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bBackWert = False
        End Try

        Return bBackWert
    End Function

#End Region
#Region "Lagerorte"


    ''' <summary>
    ''' Deletes from hptl_Lagerorte. The text is appended after a space and must contain WHERE, and
    ''' an empty string or Nothing removes every location.
    ''' </summary>
    Public Shared Function deleteLagerorte(ByVal sQueryWhereString As String) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)


        Try
            Dim sSQL As String = "DELETE FROM hptl_Lagerorte"
            If sQueryWhereString <> "" Then
                sSQL = sSQL & " " & sQueryWhereString
            End If
            oConnection.Open()
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand(sSQL, oConnection)
                ' The affected row count is not checked, so a condition that matches nothing still
                ' returns True.
                oCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bBackWert = False
        End Try

        Return bBackWert
    End Function
    ''' <summary>
    ''' Inserts location rows using the same one-row schema fetch, command builder and Update as the
    ''' other insert methods.
    ''' </summary>
    Public Shared Function insertLagerorte(ByVal lLagerorte As List(Of cls_Lagerorte)) As Boolean
        Dim bBackWert As Boolean = True

        Dim sFileNamebnMOBLager As String = FileNamebnMOBLager
        Dim oConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & sFileNamebnMOBLager)
        Dim oDataSet As New DataSet
        Dim oDataAdapter As OleDb.OleDbDataAdapter
        Dim sStep As String = "0"
        ' The fetched row only supplies columns and stays Unchanged, so it is not written again.
        Dim sSQL As String = "SELECT TOP 1 hptl_Lagerorte.* FROM hptl_Lagerorte"
        Try
            oConnection.Open()
            sStep = "1"
            Using oConnection
                sStep = "2"
                oDataAdapter = New OleDb.OleDbDataAdapter(sSQL, oConnection)
                sStep = "3"
                oDataAdapter.Fill(oDataSet)
                sStep = "4"
                ' The builder turns the SELECT into the INSERT that Update runs for each added
                ' row.
                Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oDataAdapter)
                sStep = "5"
                For Each oLagerorte In lLagerorte
                    Dim newRow As DataRow = oDataSet.Tables(0).NewRow()
                    sStep = "6"
                    ' ID comes from the object, and it is the value matched later as LagerOrtID
                    ' when references are collected for a location.
                    newRow("ID") = oLagerorte.ID
                    newRow("Lagername") = oLagerorte.Lagername
                    newRow("TeilEinheiten") = oLagerorte.TeilEinheiten
                    newRow("AngelegtAm") = oLagerorte.AngelegtAm
                    newRow("AngelegtDurch") = oLagerorte.AngelegtDurch
                    newRow("GeaendertAm") = oLagerorte.GeaendertAm
                    newRow("GeaendertDurch") = oLagerorte.GeaendertDurch
                    newRow("Besitzer") = oLagerorte.Besitzer
                    newRow("PfadKomplett") = oLagerorte.PfadKomplett

                    sStep = "6"
                    oDataSet.Tables(0).Rows.Add(newRow)
                    sStep = "7"
                Next
                ' Update inserts rows one at a time without a transaction, so a failure keeps the
                ' earlier rows.
                oDataAdapter.Update(oDataSet)
                sStep = "8"
            End Using
        Catch ex As Exception
            ' The exception text and the last step reached are shown before False is returned.
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bBackWert = False
        End Try

        Return bBackWert
    End Function

#End Region
End Class
