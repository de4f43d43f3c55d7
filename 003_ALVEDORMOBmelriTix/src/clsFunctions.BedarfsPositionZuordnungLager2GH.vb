' Reads and writes rows in two Jet (Access) databases through OLE DB. One database holds
' requirement positions and requirement-to-assembly-order assignments, and the other holds storage
' links and references. Each method builds its own connection from Path2App_Data plus a file name,
' so the methods share no state and need no call order. Inserts and updates all follow one
' pattern: load a one-row SELECT to get the table's schema, let an OleDbCommandBuilder derive the
' INSERT or UPDATE, change rows in the DataSet, then push them with Update. Exceptions inside the
' Try blocks are shown in a MessageBox and become a False, empty or partial result instead of
' reaching the caller.
Imports System.Data.OleDb

Partial Public Class clsFunctions

    ''' <summary>
    ''' Adds one row to BedarfsmeldungPositionen from newBM and returns True, or False after showing
    ''' the error.
    ''' </summary>
    Public Shared Function insertBedarfsPosition(ByVal newBM As cls_BedarfsPosition) As Boolean

        Dim blnResult As Boolean = True

        ' Path2App_Data and the file name are joined without a separator, so Path2App_Data must
        ' already end with a path separator for the Jet provider to find the .mdb file.
        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim myDataSet As DataSet = New DataSet
        Dim myDataAdapter As OleDbDataAdapter

        ' TOP 1 keeps the load to at most one existing row; only the column schema is needed, and
        ' an empty table still delivers it, so NewRow knows every column.
        Dim sSQL As String = "SELECT TOP 1 BedarfsmeldungPositionen.* FROM BedarfsmeldungPositionen"

        Try
            oleDB.Open()

            ' Open is called before Using, inside the Try, so a failed open goes straight to the
            ' Catch; once opened, End Using closes the connection even when Fill or Update throws.
            Using (oleDB)
                myDataAdapter = New OleDbDataAdapter(sSQL, oleDB)

                myDataAdapter.Fill(myDataSet)

                ' The builder must exist before Update runs; it hooks onto the adapter and
                ' generates the INSERT from the SELECT's table and columns.
                Dim myOleDbCommandBuilder As New OleDbCommandBuilder(myDataAdapter)

                Dim row As DataRow
                row = myDataSet.Tables(0).NewRow
                row("fk_IDBedarfsmeldung") = newBM.fk_IDBedarfsmeldung
                row("Katalog") = newBM.Katalog
                row("ArtNr") = newBM.ArtNr
                row("Kurztext") = newBM.Kurztext
                row("Langtext") = newBM.Langtext
                row("Rohstoff") = newBM.Rohstoff
                row("EP") = newBM.EP
                row("EH") = newBM.EH
                row("PreisEH") = newBM.PreisEH
                row("Bedarf") = newBM.Bedarf
                row("BestMenge") = newBM.BestMenge
                row("Lagerentnahme") = newBM.Lagerentnahme
                row("BestKatalog") = newBM.BestKatalog
                row("BestArtNr") = newBM.BestArtNr
                row("Lieferant") = newBM.Lieferant
                row("Art") = newBM.Art
                row("Direkt") = newBM.Direkt
                row("VorgangsArt") = newBM.VorgangsArt
                row("VorgangsNr") = newBM.VorgangsNr
                ' The column WartAuftragsNr is fed from the property WAnlagenNr;
                ' updateBedarfsPosition uses the same pairing, so a change to one mapping has to
                ' be made in both methods.
                row("WartAuftragsNr") = newBM.WAnlagenNr
                row("LVPos") = newBM.LVPos
                row("Liefertermin") = newBM.Liefertermin
                row("BestellKEY") = newBM.BestellKEY
                row("Uebergeben") = newBM.Uebergeben
                row("KA") = newBM.KA
                'Kurztextanpassung
                If newBM.Kurztext1.Length > 40 Then
                    ' Substring(0, 40) keeps characters 0 to 39, so a 55-character text is stored
                    ' as its first 40 and shorter texts pass unchanged; a Nothing text fails at
                    ' the Length call and ends in the Catch with False.
                    newBM.Kurztext1 = newBM.Kurztext1.Substring(0, 40)
                End If
                If newBM.Kurztext2.Length > 40 Then
                    newBM.Kurztext2 = newBM.Kurztext2.Substring(0, 40)
                End If
                row("Kurztext1") = newBM.Kurztext1
                row("Kurztext2") = newBM.Kurztext2
                row("ZuschlagSatz") = newBM.ZuschlagSatz
                row("BruttoPreis") = newBM.BruttoPreis
                row("ZInfo") = newBM.ZInfo
                row("LieferTerminInfo") = newBM.LieferTerminInfo
                row("Ansprechpartner") = newBM.Ansprechpartner
                row("PositionsTyp") = newBM.PositionsTyp
                row("Rabatt1") = newBM.Rabatt1
                row("RabattMemo1") = newBM.RabattMemo1
                row("Rabatt2") = newBM.Rabatt2
                row("RabattMemo2") = newBM.RabattMemo2
                row("Rabatt3") = newBM.Rabatt3
                row("RabattMemo3") = newBM.RabattMemo3
                row("IDPSPositionen") = newBM.IDPSPositionen
                row("OrderIndex") = newBM.OrderIndex
                row("Herkunft") = newBM.Herkunft
                row("IDBstLagerBuchungUebergeben") = newBM.IDBstLagerBuchungUebergeben
                row("PosKeyUebergeben") = newBM.PosKeyUebergeben
                row("VorgangsArtUebergeben") = newBM.VorgangsArtUebergeben
                row("fi_BestellStatus") = newBM.fi_BestellStatus
                row("fi_BestellStatusZeitpunkt") = newBM.fi_BestellStatusZeitpunkt
                ' Adding the row marks it Added, so Update sends exactly one INSERT for it; the
                ' row loaded by Fill stays Unchanged and is not written back.
                myDataSet.Tables(0).Rows.Add(row)

                myDataAdapter.Update(myDataSet)

            End Using

        Catch ex As Exception
            ' Failures in open, fill, a field assignment with an unknown column or unsuitable
            ' value, or the INSERT itself all end here with the full exception text and a False
            ' result.
            System.Windows.Forms.MessageBox.Show("Fehler beim Einfügen eines Bearfspositions Datensatzes. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            blnResult = False
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' Overwrites every listed column of the row whose ID equals updPos.ID. No As clause is given,
    ''' so the Boolean comes back typed as Object.
    ''' </summary>
    Public Shared Function updateBedarfsPosition(ByVal updPos As cls_BedarfsPosition)
        Dim blnResult As Boolean = True

        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim myDataSet As DataSet = New DataSet
        Dim myDataAdapter As OleDbDataAdapter

        Dim sSQL As String = "SELECT TOP 1 BedarfsmeldungPositionen.* FROM BedarfsmeldungPositionen"
        ' The row is chosen only by updPos.ID, and ID itself is not written. If no row matches,
        ' Rows(0) throws, the message is shown and the result is False.
        sSQL &= " WHERE BedarfsmeldungPositionen.ID = " & updPos.ID.ToString

        Try
            oleDB.Open()

            Using (oleDB)
                myDataAdapter = New OleDbDataAdapter(sSQL, oleDB)

                myDataAdapter.Fill(myDataSet)

                ' The generated UPDATE locates the row by its key, so the table needs a primary
                ' key or unique column among the selected columns; SELECT * includes it.
                Dim myOleDbCommandBuilder As New OleDbCommandBuilder(myDataAdapter)

                myDataSet.Tables(0).Rows(0)("fk_IDBedarfsmeldung") = updPos.fk_IDBedarfsmeldung
                myDataSet.Tables(0).Rows(0)("Katalog") = updPos.Katalog
                myDataSet.Tables(0).Rows(0)("ArtNr") = updPos.ArtNr
                myDataSet.Tables(0).Rows(0)("Kurztext") = updPos.Kurztext
                myDataSet.Tables(0).Rows(0)("Langtext") = updPos.Langtext
                myDataSet.Tables(0).Rows(0)("Rohstoff") = updPos.Rohstoff
                myDataSet.Tables(0).Rows(0)("EP") = updPos.EP
                myDataSet.Tables(0).Rows(0)("EH") = updPos.EH
                myDataSet.Tables(0).Rows(0)("PreisEH") = updPos.PreisEH
                myDataSet.Tables(0).Rows(0)("Bedarf") = updPos.Bedarf
                myDataSet.Tables(0).Rows(0)("BestMenge") = updPos.BestMenge
                myDataSet.Tables(0).Rows(0)("Lagerentnahme") = updPos.Lagerentnahme
                myDataSet.Tables(0).Rows(0)("BestKatalog") = updPos.BestKatalog
                myDataSet.Tables(0).Rows(0)("BestArtNr") = updPos.BestArtNr
                myDataSet.Tables(0).Rows(0)("Lieferant") = updPos.Lieferant
                myDataSet.Tables(0).Rows(0)("Art") = updPos.Art
                myDataSet.Tables(0).Rows(0)("Direkt") = updPos.Direkt
                myDataSet.Tables(0).Rows(0)("VorgangsArt") = updPos.VorgangsArt
                myDataSet.Tables(0).Rows(0)("VorgangsNr") = updPos.VorgangsNr
                myDataSet.Tables(0).Rows(0)("WartAuftragsNr") = updPos.WAnlagenNr
                myDataSet.Tables(0).Rows(0)("LVPos") = updPos.LVPos
                myDataSet.Tables(0).Rows(0)("Liefertermin") = updPos.Liefertermin
                myDataSet.Tables(0).Rows(0)("BestellKEY") = updPos.BestellKEY
                myDataSet.Tables(0).Rows(0)("Uebergeben") = updPos.Uebergeben
                myDataSet.Tables(0).Rows(0)("KA") = updPos.KA
                ' Kurztext1 and Kurztext2 are assigned as given here; the 40-character cut exists
                ' only in insertBedarfsPosition.
                myDataSet.Tables(0).Rows(0)("Kurztext1") = updPos.Kurztext1
                myDataSet.Tables(0).Rows(0)("Kurztext2") = updPos.Kurztext2
                myDataSet.Tables(0).Rows(0)("ZuschlagSatz") = updPos.ZuschlagSatz
                myDataSet.Tables(0).Rows(0)("BruttoPreis") = updPos.BruttoPreis
                myDataSet.Tables(0).Rows(0)("ZInfo") = updPos.ZInfo
                myDataSet.Tables(0).Rows(0)("LieferTerminInfo") = updPos.LieferTerminInfo
                myDataSet.Tables(0).Rows(0)("Ansprechpartner") = updPos.Ansprechpartner
                myDataSet.Tables(0).Rows(0)("PositionsTyp") = updPos.PositionsTyp
                myDataSet.Tables(0).Rows(0)("Rabatt1") = updPos.Rabatt1
                myDataSet.Tables(0).Rows(0)("RabattMemo1") = updPos.RabattMemo1
                myDataSet.Tables(0).Rows(0)("Rabatt2") = updPos.Rabatt2
                myDataSet.Tables(0).Rows(0)("RabattMemo2") = updPos.RabattMemo2
                myDataSet.Tables(0).Rows(0)("Rabatt3") = updPos.Rabatt3
                myDataSet.Tables(0).Rows(0)("RabattMemo3") = updPos.RabattMemo3
                myDataSet.Tables(0).Rows(0)("IDPSPositionen") = updPos.IDPSPositionen
                myDataSet.Tables(0).Rows(0)("OrderIndex") = updPos.OrderIndex
                myDataSet.Tables(0).Rows(0)("Herkunft") = updPos.Herkunft
                myDataSet.Tables(0).Rows(0)("IDBstLagerBuchungUebergeben") = updPos.IDBstLagerBuchungUebergeben
                myDataSet.Tables(0).Rows(0)("PosKeyUebergeben") = updPos.PosKeyUebergeben
                myDataSet.Tables(0).Rows(0)("VorgangsArtUebergeben") = updPos.VorgangsArtUebergeben
                myDataSet.Tables(0).Rows(0)("fi_BestellStatus") = updPos.fi_BestellStatus
                myDataSet.Tables(0).Rows(0)("fi_BestellStatusZeitpunkt") = updPos.fi_BestellStatusZeitpunkt

                ' Update sends an UPDATE for the modified row, using the values held in updPos for
                ' every listed column.
                myDataAdapter.Update(myDataSet)

            End Using

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Update eines Bearfspositions Datensatzes. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            blnResult = False
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' Sets Liefertermin on every position of the requirement fk_IDBedarfsmeldung in one statement.
    ''' No matching rows is not an error and still returns True.
    ''' </summary>
    Public Shared Function updateBedarfsPositionenZeitpunkt(ByVal fk_IDBedarfsmeldung As Integer, ByVal sLiefertermin As String) As Boolean
        Dim blnResult As Boolean = True

        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim oleDBCommand As OleDbCommand

        Dim sSQL As String = "UPDATE BedarfsmeldungPositionen SET BedarfsmeldungPositionen.Liefertermin = ?"
        ' fk_IDBedarfsmeldung is an Integer, so its ToString gives plain digits, e.g. 17 gives
        ' "... WHERE BedarfsmeldungPositionen.fk_IDBedarfsmeldung = 17".
        sSQL &= " WHERE BedarfsmeldungPositionen.fk_IDBedarfsmeldung = " & fk_IDBedarfsmeldung.ToString

        oleDBCommand = New OleDbCommand(sSQL, oleDB)
        ' OLE DB binds ? markers by position, not by name, so "@Liefertermin" only labels the
        ' value; a Nothing date is stored as an empty string.
        oleDBCommand.Parameters.AddWithValue("@Liefertermin", If(sLiefertermin, ""))

        Try
            oleDB.Open()

            Using (oleDB)

                oleDBCommand.ExecuteNonQuery()

            End Using
        Catch ex As Exception
            ' Only the raw exception text is shown here, and the result becomes False.
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            blnResult = False
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' Returns fk_Bedarfsmeldung of every assignment row for the given assembly order, as strings
    ''' in the order the database delivers them. Null entries are skipped and duplicate rows appear
    ''' twice. No match and an early failure both give an empty list, and a failure during reading
    ''' returns the entries read so far.
    ''' </summary>
    Public Shared Function getBedarfsmeldungZuordnungFuerMontAuftrag(ByVal sMontageauftragsnummer As String) As List(Of String)
        Dim oResult As New List(Of String)

        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)

        Dim sSql As String = "SELECT BedarfsmeldungZuordnung.* FROM BedarfsmeldungZuordnung WHERE BedarfsmeldungZuordnung.fk_Montageauftrag = ?"

        Dim oleDBCommand As New OleDbCommand(sSql, oleDB)
        ' A Nothing order number is sent as an empty string, which matches only rows whose
        ' fk_Montageauftrag is an empty string.
        oleDBCommand.Parameters.AddWithValue("@fk_Montageauftrag", If(sMontageauftragsnummer, ""))
        Dim oResultReader As OleDb.OleDbDataReader

        Try
            oleDB.Open()

            Using (oleDB)
                oResultReader = oleDBCommand.ExecuteReader()
                ' HasRows only guards the loop; Read alone would also return False on an empty
                ' result.
                If oResultReader.HasRows Then
                    While oResultReader.Read()
                        If Not (oResultReader("fk_Bedarfsmeldung") Is DBNull.Value) Then
                            oResult.Add(oResultReader("fk_Bedarfsmeldung").ToString)
                        End If
                    End While 'alle result rows durchlaufen
                End If 'if has rows ... 
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Bedarfsmeldung-Zuordnungen. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        Return oResult
    End Function

    ''' <summary>
    ''' Returns the assembly order assigned to a requirement, or "" when there is none or an error
    ''' occurs. Because each row overwrites sResult, several matches yield the last non-null one
    ''' read: rows "4711" then "4712" give "4712".
    ''' </summary>
    Public Shared Function getBedarfsmeldungZuordnungFuerBedarfsmeldung(ByVal sBedarfsmeldungsnummer As String) As String
        Dim sResult As String = ""

        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)

        Dim sSql As String = "SELECT BedarfsmeldungZuordnung.* FROM BedarfsmeldungZuordnung WHERE BedarfsmeldungZuordnung.fk_Bedarfsmeldung = ?"

        Dim oleDBCommand As New OleDbCommand(sSql, oleDB)
        oleDBCommand.Parameters.AddWithValue("@fk_Bedarfsmeldung", If(sBedarfsmeldungsnummer, ""))
        Dim oResultReader As OleDb.OleDbDataReader

        Try
            oleDB.Open()

            Using (oleDB)
                oResultReader = oleDBCommand.ExecuteReader()
                If oResultReader.HasRows Then
                    While oResultReader.Read()
                        If Not (oResultReader("fk_Montageauftrag") Is DBNull.Value) Then
                            sResult = oResultReader("fk_Montageauftrag").ToString
                        End If
                    End While 'alle result rows durchlaufen
                End If 'if has rows ... 
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Bedarfsmeldung-Zuordnungen. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        Return sResult
    End Function

    ''' <summary>
    ''' Stores one requirement/assembly-order pair using the same schema-row pattern as
    ''' insertBedarfsPosition. Nothing here checks for an existing pair, so repeated calls add
    ''' repeated rows.
    ''' </summary>
    Public Shared Function insertBedarfsmeldungZuordnung(ByVal sBMNummer As String, ByVal sMANummer As String) As Boolean
        Dim blnResult As Boolean = True

        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim myDataSet As DataSet = New DataSet
        Dim myDataAdapter As OleDbDataAdapter

        Dim sSQL As String = "SELECT TOP 1 BedarfsmeldungZuordnung.* FROM BedarfsmeldungZuordnung"

        Try
            oleDB.Open()

            Using (oleDB)
                myDataAdapter = New OleDbDataAdapter(sSQL, oleDB)

                myDataAdapter.Fill(myDataSet)

                Dim myOleDbCommandBuilder As New OleDbCommandBuilder(myDataAdapter)

                Dim row As DataRow
                row = myDataSet.Tables(0).NewRow
                row("fk_Bedarfsmeldung") = sBMNummer
                row("fk_Montageauftrag") = sMANummer
                myDataSet.Tables(0).Rows.Add(row)

                myDataAdapter.Update(myDataSet)

            End Using

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Einfügen einer Bearfsmeldung - Montageauftrag Zuordnung. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            blnResult = False
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' Deletes rows of hptl_Lager2GH in the storage database. sQueryWhereString is appended
    ''' verbatim after a space, so it must carry its own WHERE keyword: "WHERE LagerNr = '12'" gives
    ''' "DELETE FROM hptl_Lager2GH WHERE LagerNr = '12'".
    ''' </summary>
    Public Shared Function deleteLager2GH(ByVal sQueryWhereString As String) As Boolean
        Dim bResult As Boolean = True
        Dim sFNMDB As String = FileNamebnMOBLager

        Dim sSql As String = "DELETE FROM hptl_Lager2GH"
        ' An empty string skips the clause and deletes every row. VB compares Nothing equal to "",
        ' so Nothing also deletes every row.
        If sQueryWhereString <> "" Then
            sSql &= " " & sQueryWhereString
        End If

        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFNMDB)

        Try
            oleDB.Open()
            Using (oleDB)
                Dim oleDBCommand As New OleDbCommand(sSql, oleDB)
                oleDBCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Inserts every item of lLager2GH in a single Update call. Only GHNr, LagerNr and SortID are
    ''' selected, so only those columns are written and any other columns take their database
    ''' defaults.
    ''' </summary>
    Public Shared Function insertLager2GH(ByVal lLager2GH As List(Of cls_Lager2GH)) As Boolean
        Dim bResult As Boolean = True
        Dim sFNMDB As String = FileNamebnMOBLager
        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFNMDB)
        Dim myDataSet As DataSet = New DataSet
        Dim myDataAdapter As OleDbDataAdapter
        ' sStep records how far the method got and is appended to the error message; step "6" is
        ' set both before the field assignments and before the Add.
        Dim sStep As String = "0"

        Dim sSql As String = "SELECT TOP 1 hptl_Lager2GH.GHNr, hptl_Lager2GH.LagerNr, hptl_Lager2GH.SortID FROM hptl_Lager2GH"

        Try
            oleDB.Open()
            sStep = "1"
            Using (oleDB)
                sStep = "2"
                myDataAdapter = New OleDbDataAdapter(sSql, oleDB)
                sStep = "3"
                myDataAdapter.Fill(myDataSet)
                sStep = "4"
                Dim myOleDbCommandBuilder As New OleDbCommandBuilder(myDataAdapter)
                sStep = "5"
                ' Each item becomes one Added row; an empty list adds none, so Update writes
                ' nothing and the method still returns True.
                For Each oLager2GH As cls_Lager2GH In lLager2GH
                    Dim row As DataRow
                    row = myDataSet.Tables(0).NewRow
                    sStep = "6"
                    row("GHNr") = oLager2GH.GHNr
                    row("LagerNr") = oLager2GH.LagerNr
                    row("SortID") = oLager2GH.SortID
                    sStep = "6"
                    myDataSet.Tables(0).Rows.Add(row)
                    sStep = "7"
                Next 'End For

                ' Update sends one INSERT per added row with no transaction around them, so rows
                ' sent before a failing one stay in the table while the method reports False.
                myDataAdapter.Update(myDataSet)
                sStep = "8"
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Returns the hptl_Lager2GH rows with SortID = 0 whose LagerNr is linked to storage location
    ''' iID through hptl_LagerArtikelQuantifikation. Because of the join, a LagerNr listed several
    ''' times for that location yields its link rows once per listing.
    ''' </summary>
    Public Shared Function getLager2GHHauptreferenzInLagerort(ByVal iID As Integer) As List(Of cls_Lager2GH)
        Dim oResult As New List(Of cls_Lager2GH)
        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim sSql As String = "SELECT hptl_Lager2GH.* FROM hptl_Lager2GH INNER JOIN hptl_LagerArtikelQuantifikation ON hptl_Lager2GH.LagerNr = hptl_LagerArtikelQuantifikation.LagerNr WHERE hptl_LagerArtikelQuantifikation.LagerOrtID = " & iID.ToString & " AND hptl_Lager2GH.SortID = 0"
        Dim oleDBCommand As New OleDbCommand(sSql, oleDB)

        Try
            oleDB.Open()
            Using (oleDB)
                Dim oResultReader As OleDb.OleDbDataReader
                oResultReader = oleDBCommand.ExecuteReader()
                If oResultReader.HasRows Then
                    While oResultReader.Read()
                        Dim newL2G As New cls_Lager2GH
                        ' Null columns leave the corresponding cls_Lager2GH members at whatever
                        ' the new object holds by default.
                        If Not (oResultReader("GHNr") Is DBNull.Value) Then
                            newL2G.GHNr = oResultReader("GHNr").ToString
                        End If
                        If Not (oResultReader("LagerNr") Is DBNull.Value) Then
                            newL2G.LagerNr = oResultReader("LagerNr").ToString
                        End If
                        If Not (oResultReader("SortID") Is DBNull.Value) Then
                            ' TryParse writes the parsed SortID, or 0 when the text is not an
                            ' integer.
                            Integer.TryParse(oResultReader("SortID").ToString, newL2G.SortID)
                        End If
                        oResult.Add(newL2G)

                    End While 'alle result rows durchlaufen
                End If 'if has rows ... 
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Lager2GH Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        Return oResult
    End Function

    ''' <summary>
    ''' Works in two stages: first it gathers the LagerNr values of location iID. Then, for each
    ''' one, it finds the Referenzen row numbered "@@@@" plus that LagerNr, takes its LinkId and
    ''' adds at most one other reference sharing that LinkId. Every query opens its own connection,
    ''' so n storage numbers cost up to 1 + 2n connections.
    ''' </summary>
    Public Shared Function getReferenzenHauptreferenzInLagerort(ByVal iID As Integer) As List(Of cls_Referenzen)
        Dim oResult As New List(Of cls_Referenzen)
        Dim oleDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
        Dim sSql As String = "SELECT hptl_LagerArtikelQuantifikation.* FROM hptl_LagerArtikelQuantifikation WHERE hptl_LagerArtikelQuantifikation.LagerOrtID = " & iID.ToString
        Dim oleDBCommand As New OleDbCommand(sSql, oleDB)

        Dim oResultReader As OleDb.OleDbDataReader
        ' 1. Lagernummern zur ID des Lagerortes auslesen ... 
        Dim oLagernummern As New List(Of String)
        ' If this first query fails, the message is shown and oLagernummern keeps whatever was
        ' read, so the second stage runs on a partial list or is skipped.
        Try
            oleDB.Open()
            Using (oleDB)
                oResultReader = oleDBCommand.ExecuteReader()
                If oResultReader.HasRows Then
                    While oResultReader.Read()
                        If Not (oResultReader("LagerNr") Is DBNull.Value) Then
                            oLagernummern.Add(oResultReader("LagerNr").ToString)
                        End If
                    End While 'alle result rows durchlaufen
                End If 'if has rows ... 
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die LagerArtikelQuantifikation Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        ' The Count check only skips the loop; For Each over an empty list would do nothing
        ' either.
        If oLagernummern.Count > 0 Then
            ' 2. Jeweilige Hauptreferenz zur Lagernummer auswählen ...
            For Each s As String In oLagernummern
                Dim oleDB2 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
                Dim sSql2 As String = "SELECT Referenzen.* FROM Referenzen WHERE Referenzen.Nummer = ?"
                Dim oleDBCommand2 As New OleDbCommand(sSql2, oleDB2)
                ' For LagerNr "12" the searched Nummer is "@@@@12"; the same text is used again
                ' below to exclude this row itself.
                oleDBCommand2.Parameters.AddWithValue("@Nummer", "@@@@" & s)
                Dim oResultReader2 As OleDb.OleDbDataReader
                ' -1 marks "no link found"; together with the iLinkId > 0 test below, a LinkId of
                ' 0 or less also skips the second lookup.
                Dim iLinkId As Integer = -1

                Try
                    oleDB2.Open()
                    Using (oleDB2)
                        oResultReader2 = oleDBCommand2.ExecuteReader()
                        If oResultReader2.HasRows Then
                            While oResultReader2.Read()
                                If Not (oResultReader2("LinkId") Is DBNull.Value) Then
                                    ' Each row overwrites iLinkId, so with several matches the
                                    ' last non-null LinkId wins; a non-numeric value makes
                                    ' Integer.Parse throw, the message is shown, and iLinkId keeps
                                    ' its earlier value.
                                    iLinkId = Integer.Parse(oResultReader2("LinkId").ToString)
                                End If
                            End While 'alle result rows durchlaufen
                        End If 'if has rows ... 
                    End Using
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try

                ' Errors in either lookup are shown per storage number and the loop continues with
                ' the next one.
                If iLinkId > 0 Then
                    Dim oleDB3 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBLager)
                    ' TOP 1 without ORDER BY returns one of the references sharing this LinkId,
                    ' excluding the "@@@@" row; the query does not fix which one.
                    Dim sSql3 As String = "SELECT TOP 1 Referenzen.* FROM Referenzen WHERE Referenzen.LinkId = " & iLinkId.ToString & " AND Referenzen.Nummer <> ?"
                    Dim oleDBCommand3 As New OleDbCommand(sSql3, oleDB3)
                    oleDBCommand3.Parameters.AddWithValue("@Nummer", "@@@@" & s)
                    Dim oResultReader3 As OleDb.OleDbDataReader

                    Try
                        oleDB3.Open()
                        Using (oleDB3)
                            oResultReader3 = oleDBCommand3.ExecuteReader()
                            If oResultReader3.HasRows Then
                                While oResultReader3.Read()
                                    ' One cls_Referenzen is added per storage number that has a
                                    ' partner, so the result holds at most one entry per collected
                                    ' LagerNr.
                                    Dim newReferenz As New cls_Referenzen
                                    If Not (oResultReader3("Nummer") Is DBNull.Value) Then
                                        newReferenz.Nummer = oResultReader3("Nummer").ToString
                                    End If
                                    If Not (oResultReader3("LinkId") Is DBNull.Value) Then
                                        newReferenz.LinkId = Integer.Parse(oResultReader3("LinkId").ToString)
                                    End If
                                    If Not (oResultReader3("Typ") Is DBNull.Value) Then
                                        ' Typ and LinkId are parsed with Integer.Parse; a
                                        ' non-numeric value throws, is reported, and this storage
                                        ' number adds no entry.
                                        newReferenz.Typ = Integer.Parse(oResultReader3("Typ").ToString)
                                    End If
                                    oResult.Add(newReferenz)
                                End While 'alle result rows durchlaufen
                            End If 'if has rows ... 
                        End Using
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Referenzen Tabelle. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                    End Try
                End If
            Next
        End If
        Return oResult
    End Function

End Class
