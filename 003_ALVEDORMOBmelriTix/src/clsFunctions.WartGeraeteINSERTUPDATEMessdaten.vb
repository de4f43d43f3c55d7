' Writes maintenance device records into two staging tables of a Jet database and reads
' measurement data from it: one table holds devices newly captured in the field, the other holds
' changes to existing devices, both grouped by system number and assembly order number. The insert
' functions shorten and strip the text values, run the statement, then look up the highest key to
' report the new row's id back through the ByRef argument and the device object. The transfer
' functions read the staged rows for a system and order, apply or drop them, and finally clear
' that staging set. Each function opens its own connection to the same file, and the write
' functions report errors in a message box and return False instead of throwing.
Imports System.Data.OleDb

Partial Public Class clsFunctions

#Region "Declarations"

#End Region

#Region "Functions Wartung"

#Region "Wartung Geräte INSERT"

    ''' <summary>
    ''' Adds one device to the WartGeraeteINSERT staging table and on success returns True with the
    ''' new idWartGeraete in both iNewIdWartGeraete and newGerät.idWartGeraete. Because newGerät is
    ''' ByRef and its text fields are shortened in place, the caller sees the truncated values
    ''' afterwards. The AnlagenNr column is filled from newGerät.AnlagenNr, not from the sAnlagenNr
    ''' argument.
    ''' </summary>
    Public Shared Function insertWartGeräteINSERT(ByVal sAnlagenNr As String, _
                                                  ByRef newGerät As cls_WartungGerät, _
                                                  ByRef iNewIdWartGeraete As Integer) As Boolean
        '** Include in WartGeraeteINSERT
        Dim ret As Boolean = True

        ' The Jet 4.0 provider opens the database file made from the App_Data path and the file
        ' name; every function below builds this same string and its own connection.
        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        ' The text fields are cut to fixed maximum lengths before the SQL is built, so an
        ' over-long value is stored shortened instead of making the insert fail. For example, a
        ' Baujahr of "12345" becomes "1234". A Nothing value in any of these fields would raise an
        ' exception here, before the Try block.
        If newGerät.Bauteil.Length > 50 Then newGerät.Bauteil = newGerät.Bauteil.Substring(0, 50)
        If newGerät.Hersteller.Length > 50 Then newGerät.Hersteller = newGerät.Hersteller.Substring(0, 50)
        If newGerät.Type.Length > 30 Then newGerät.Type = newGerät.Type.Substring(0, 30)
        If newGerät.SerienNr.Length > 30 Then newGerät.SerienNr = newGerät.SerienNr.Substring(0, 30)
        If newGerät.Baujahr.Length > 4 Then newGerät.Baujahr = newGerät.Baujahr.Substring(0, 4)
        If newGerät.TextNr.Length > 20 Then newGerät.TextNr = newGerät.TextNr.Substring(0, 20)
        If newGerät.ArtikelNummer.Length > 50 Then newGerät.ArtikelNummer = newGerät.ArtikelNummer.Substring(0, 50)

        Try
            conn.Open()

            Using conn

                ' Fourteen columns are listed; the values below must follow exactly this order,
                ' with the first and the last value left as ? placeholders.
                Dim sComm As String = "INSERT INTO WartGeraeteINSERT " & _
                    "(AnlagenNr, Geraetedaten, Bauteil, Hersteller, Type, SerienNr, Baujahr, TextNr, ArtikelNummer, InfoText, GeraetDrucken, Ebene, SortIndex, Montageauftragsnummer) "
                ' Each text value is embedded between single quotes with every single quote
                ' removed first, so a value such as Typ 'A' is stored as Typ A and cannot end the
                ' literal early.
                sComm &= "VALUES (?, '" & newGerät.Geraetedaten.Replace("'", "") & "', '" & newGerät.Bauteil.Replace("'", "") _
                    & "', '" & newGerät.Hersteller.Replace("'", "") & "', '" & newGerät.Type.Replace("'", "") & "', '" & newGerät.SerienNr.Replace("'", "") _
                    & "', '" & newGerät.Baujahr.Replace("'", "") & "', '" & newGerät.TextNr.Replace("'", "") & "', '" & newGerät.ArtikelNummer.Replace("'", "") _
                    & "', '" & newGerät.InfoText.Replace("'", "") & "', "
                ' The Boolean is written as the Jet literal True or False rather than as a quoted
                ' string.
                If newGerät.GeraetDrucken = True Then
                    sComm &= "True, "
                Else
                    sComm &= "False, "
                End If
                ' Ebene and SortIndex are numbers and go in without quotes; the closing ? is the
                ' placeholder for Montageauftragsnummer.
                sComm &= newGerät.Ebene.ToString & ", " & newGerät.SortIndex.ToString & ", ?)"

                Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
                ' OleDb binds ? placeholders by position, not by name, so these parameters must be
                ' added in the order the placeholders appear: AnlagenNr first,
                ' Montageauftragsnummer last. Nothing is passed as an empty string, so such a row
                ' is stored with '' in that column.
                commString.Parameters.AddWithValue("@AnlagenNr", If(newGerät.AnlagenNr, ""))
                commString.Parameters.AddWithValue("@Montageauftragsnummer", If(newGerät.Montageauftragsnummer, ""))

                ' The Using block closes the connection right after the statement, before the id
                ' lookup below opens a second one.
                commString.ExecuteNonQuery()

            End Using

            ' The new id is taken as the highest idWartGeraete in the whole table, read on a
            ' separate connection after the insert. Any exception from that lookup lands in this
            ' function's Catch.
            iNewIdWartGeraete = clsFunctions.getWartGeräteINSERTMaxIDWartGeraete

            ' A result of -1 (empty table or unreadable maximum) makes the function return False,
            ' while the row inserted above stays in the table.
            If iNewIdWartGeraete = -1 Then
                ret = False
            Else
                newGerät.idWartGeraete = iNewIdWartGeraete
            End If

        Catch ex As Exception
            ' The full exception text including stack trace is shown to the user; the caller only
            ' learns of the error through the False result.
            MessageBox.Show("Fehler beim Einfügen der neuen Wartungsgerätedaten: " & ex.ToString)
            ret = False
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Overwrites the text columns, GeraetDrucken, AnlagenNr and Montageauftragsnummer of one
    ''' WartGeraeteINSERT row selected by updGerät.idWartGeraete. Ebene and SortIndex are not in the
    ''' SET list, so they keep their stored values. If no row has that id, the statement changes
    ''' nothing and the function still returns True.
    ''' </summary>
    Public Shared Function updateWartGeräteINSERT(ByVal sAnlagenNr As String, ByRef updGerät As cls_WartungGerät) As Boolean
        ' ** Update WartGeraeteINSERT
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        ' Same length limits as in insertWartGeräteINSERT, applied in place to the ByRef object
        ' before the SQL is built.
        If updGerät.Bauteil.Length > 50 Then updGerät.Bauteil = updGerät.Bauteil.Substring(0, 50)
        If updGerät.Hersteller.Length > 50 Then updGerät.Hersteller = updGerät.Hersteller.Substring(0, 50)
        If updGerät.Type.Length > 30 Then updGerät.Type = updGerät.Type.Substring(0, 30)
        If updGerät.SerienNr.Length > 30 Then updGerät.SerienNr = updGerät.SerienNr.Substring(0, 30)
        If updGerät.Baujahr.Length > 4 Then updGerät.Baujahr = updGerät.Baujahr.Substring(0, 4)
        If updGerät.TextNr.Length > 20 Then updGerät.TextNr = updGerät.TextNr.Substring(0, 20)
        If updGerät.ArtikelNummer.Length > 50 Then updGerät.ArtikelNummer = updGerät.ArtikelNummer.Substring(0, 50)

        ' The first SET entry is the AnlagenNr placeholder, and the Montageauftragsnummer
        ' placeholder follows the literal values, which fixes the order of the two parameters
        ' added below.
        Dim sComm As String = "UPDATE WartGeraeteINSERT " & _
            "SET " & _
            "WartGeraeteINSERT.AnlagenNr = ?, " & _
            "WartGeraeteINSERT.Geraetedaten = '" & updGerät.Geraetedaten.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.Bauteil = '" & updGerät.Bauteil.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.Hersteller = '" & updGerät.Hersteller.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.Type = '" & updGerät.Type.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.SerienNr = '" & updGerät.SerienNr.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.Baujahr = '" & updGerät.Baujahr.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.TextNr = '" & updGerät.TextNr.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.ArtikelNummer = '" & updGerät.ArtikelNummer.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.InfoText = '" & updGerät.InfoText.Replace("'", "") & "', " & _
            "WartGeraeteINSERT.GeraetDrucken = " & updGerät.GeraetDrucken.ToString & ", "
        ' GeraetDrucken.ToString above yields True or False, the same literals the insert writes.
        sComm &= "WartGeraeteINSERT.Montageauftragsnummer = ? "
        ' The row key is an integer, so it is appended without quotes.
        sComm &= "WHERE WartGeraeteINSERT.idWartGeraete = " & updGerät.idWartGeraete.ToString

        ' The command is created before the Try, but nothing runs against the database until Open
        ' inside the Try.
        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        commString.Parameters.AddWithValue("@AnlagenNr", If(updGerät.AnlagenNr, ""))
        commString.Parameters.AddWithValue("@Montageauftragsnummer", If(updGerät.Montageauftragsnummer, ""))
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ' A failed open or statement only sets the result to False; the caller decides whether
            ' to retry.
            ret = False
            MessageBox.Show("Fehler beim Update des Wartungs-Gerätedatensatzes (INSERT-Tabelle): " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Deletes the single WartGeraeteINSERT row with the given idWartGeraete and returns True even
    ''' when no row has that id.
    ''' </summary>
    Public Shared Function deleteWartGeräteINSERT(ByVal iIdWartGeraete As Integer) As Boolean
        ' ** Delete WartGeraeteINSERT
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        Dim sComm As String = "DELETE FROM WartGeraeteINSERT "
        ' The key is an Integer, so appending it directly gives a plain numeric comparison such as
        ' idWartGeraete = 17.
        sComm &= "WHERE WartGeraeteINSERT.idWartGeraete = " & iIdWartGeraete.ToString

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Löschen des Wartungs-Gerätedatensatzes: " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Deletes all staged new devices of one level (Ebene) for a system and assembly order. All
    ''' three conditions must match, so rows of other levels or other orders of the same system
    ''' stay.
    ''' </summary>
    Public Shared Function deleteWartGeräteINSERT(ByVal sAnlagenNr As String, _
                                                  ByVal sMontageauftragsnummer As String, _
                                                  ByVal iEbeneNr As Integer) As Boolean
        ' ** Delete WartGeraeteINSERT
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        Dim sComm As String = "DELETE FROM WartGeraeteINSERT "
        ' The level number goes into the text, while the two strings are ? placeholders bound in
        ' order: AnlagenNr first, then Montageauftragsnummer.
        sComm &= "WHERE WartGeraeteINSERT.AnlagenNr = ? AND WartGeraeteINSERT.Ebene = " & iEbeneNr.ToString & " AND WartGeraeteINSERT.Montageauftragsnummer = ?"

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        ' A Nothing argument becomes '', which then matches only rows stored with an empty value
        ' in that column.
        commString.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        commString.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsnummer, ""))
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Löschen der Wartungs-Gerätedatensätze: " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Removes every staged new device of one system and assembly order regardless of level;
    ''' transferWartGeräteINSERTs calls it to clear the staging set.
    ''' </summary>
    Public Shared Function deleteWartGeräteINSERT(ByVal sAnlagenNr As String, _
                                                  ByVal sMontageauftragsnummer As String) As Boolean
        ' ** Delete WartGeraeteINSERT
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        Dim sComm As String = "DELETE FROM WartGeraeteINSERT "
        ' Two placeholders, bound below in the order AnlagenNr then Montageauftragsnummer.
        sComm &= "WHERE WartGeraeteINSERT.AnlagenNr = ? AND WartGeraeteINSERT.Montageauftragsnummer = ?"

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        commString.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        commString.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsnummer, ""))
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Löschen der Wartungs-Gerätedatensätze: " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Reads the existing devices of the system and the staged new devices of the given order,
    ''' walks the staged list, and then removes those staged rows for the system and order while ret
    ''' is still True.
    ''' </summary>
    Public Shared Function transferWartGeräteINSERTs(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean
        Dim ret As Boolean = True

        ' Both lists come from functions of this class that read the database with the same system
        ' number; the second is also restricted to the assembly order number.
        Dim lstBestehend As List(Of cls_WartungGerät) = clsFunctions.getWartGeräteBestehendeOnly(sAnlagenNr)
        Dim lstINSERTs As List(Of cls_WartungGerät) = clsFunctions.getWartGeräteINSERTsOnly(sAnlagenNr, sMontageauftragsnummer)

        ' The loop body runs only while ret is still True.
        For Each newGerät As cls_WartungGerät In lstINSERTs
            If ret = True Then

            End If
        Next

        ' The staging rows are cleared only after the loop, so a failure that set ret to False
        ' would keep them for a later run.
        If ret = True Then
            deleteWartGeräteINSERT(sAnlagenNr, sMontageauftragsnummer)
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Returns the highest idWartGeraete in WartGeraeteINSERT, or -1 when the table is empty or the
    ''' value cannot be parsed as an Integer. Unlike the write functions it has no Try, so
    ''' connection or query errors reach the caller.
    ''' </summary>
    Public Shared Function getWartGeräteINSERTMaxIDWartGeraete() As Integer
        Dim successful As Boolean = False
        Dim newID As Integer = -1

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)
        ' MAX over an empty table yields one row with a Null value, not zero rows, so the DBNull
        ' check below is the case that leaves -1.
        Dim sComm As String = "SELECT MAX(WartGeraeteINSERT.idWartGeraete) As MAXId FROM WartGeraeteINSERT"
        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)

        ' Opening before the Using means the connection is only disposed once the open has
        ' succeeded.
        conn.Open()

        Using conn
            Dim oReader As OleDbDataReader = commString.ExecuteReader()
            If oReader.HasRows = True Then
                oReader.Read()
                ' For example, with ids 3, 8 and 12 the maximum 12 is parsed into newID; on a Null
                ' maximum newID keeps its -1.
                If oReader.Item("MAXId") IsNot System.DBNull.Value Then
                    Integer.TryParse(oReader.Item("MAXId").ToString, newID)
                End If
            End If

        End Using

        ' Integer.TryParse sets newID to 0 when parsing fails, so a non-numeric maximum gives 0,
        ' not -1.
        Return newID

    End Function

#End Region

#Region "Wartung Geräte UPDATE"

    ''' <summary>
    ''' Stages a change to an existing device in WartGeraeteUPDATE, storing the device's
    ''' idWartGeraete so the change can later be applied to that record. On success the row's own
    ''' ID, the update time and the user are written back into newGerät; the returned ID is the
    ''' table's highest ID after the insert.
    ''' </summary>
    Public Shared Function insertWartGeräteUPDATE(ByVal sAnlagenNr As String, _
                                                  ByRef newGerät As cls_WartungGerät, _
                                                  ByRef iNewID As Integer, _
                                                  ByVal sUser As String) As Boolean
        '** Include in WartGeraeteUPDATE
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        ' Same length limits as for the INSERT table, applied in place before the SQL is built.
        If newGerät.Bauteil.Length > 50 Then newGerät.Bauteil = newGerät.Bauteil.Substring(0, 50)
        If newGerät.Hersteller.Length > 50 Then newGerät.Hersteller = newGerät.Hersteller.Substring(0, 50)
        If newGerät.Type.Length > 30 Then newGerät.Type = newGerät.Type.Substring(0, 30)
        If newGerät.SerienNr.Length > 30 Then newGerät.SerienNr = newGerät.SerienNr.Substring(0, 30)
        If newGerät.Baujahr.Length > 4 Then newGerät.Baujahr = newGerät.Baujahr.Substring(0, 4)
        If newGerät.TextNr.Length > 20 Then newGerät.TextNr = newGerät.TextNr.Substring(0, 20)
        If newGerät.ArtikelNummer.Length > 50 Then newGerät.ArtikelNummer = newGerät.ArtikelNummer.Substring(0, 50)

        Try
            conn.Open()

            Using conn

                ' Seventeen columns; AnlagenNr, UpdateUser and Montageauftragsnummer are the three
                ' ? placeholders, in that order.
                Dim sComm As String = "INSERT INTO WartGeraeteUPDATE " & _
                    "(AnlagenNr, Geraetedaten, Bauteil, Hersteller, Type, SerienNr, Baujahr, TextNr, ArtikelNummer, InfoText, GeraetDrucken, idWartGeraete, Ebene, SortIndex, UpdateZeitpunkt, UpdateUser, Montageauftragsnummer) "
                sComm &= "VALUES (?, '" & newGerät.Geraetedaten.Replace("'", "") & "', '" & newGerät.Bauteil.Replace("'", "") _
                    & "', '" & newGerät.Hersteller.Replace("'", "") & "', '" & newGerät.Type.Replace("'", "") & "', '" & newGerät.SerienNr.Replace("'", "") _
                    & "', '" & newGerät.Baujahr.Replace("'", "") & "', '" & newGerät.TextNr.Replace("'", "") & "', '" & newGerät.ArtikelNummer.Replace("'", "") _
                    & "', '" & newGerät.InfoText.Replace("'", "") & "', "
                If newGerät.GeraetDrucken = True Then
                    sComm &= "True, "
                Else
                    sComm &= "False, "
                End If
                ' idWartGeraete links this staged change to the existing device record that the
                ' transfer later updates or deletes.
                sComm &= newGerät.idWartGeraete.ToString & ", "
                ' The timestamp is written as a quoted string formatted with the current culture,
                ' and the time stored in the table is taken separately from the one set on
                ' newGerät below, so the two can differ slightly.
                sComm &= newGerät.Ebene.ToString & ", " & newGerät.SortIndex.ToString & ", '" & DateTime.Now.ToString & "', ?, ?)"

                Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
                commString.Parameters.AddWithValue("@AnlagenNr", If(newGerät.AnlagenNr, ""))
                ' Parameters are positional: AnlagenNr, then the user, then Montageauftragsnummer,
                ' matching the three ? marks in the VALUES list.
                commString.Parameters.AddWithValue("@UpdateUser", If(sUser, ""))
                commString.Parameters.AddWithValue("@Montageauftragsnummer", If(newGerät.Montageauftragsnummer, ""))

                commString.ExecuteNonQuery()

            End Using

            ' A lookup result of -1 makes the function return False and leaves ID, UpdateZeitpunkt
            ' and UpdateUser on the object unchanged.
            iNewID = clsFunctions.getWartGeräteUPDATEMaxID

            If iNewID = -1 Then
                ret = False
            Else
                ' ID is the key of the staged change row and differs from idWartGeraete, which
                ' points to the device record.
                newGerät.ID = iNewID
                newGerät.UpdateZeitpunkt = DateTime.Now
                newGerät.UpdateUser = sUser
            End If

        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der neuen Wartungsgerätedaten-Änderung (UPDATE-Tabelle): " & ex.ToString)
            ret = False
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Rewrites a staged change row selected by updGerät.ID and stamps it with the given user and
    ''' the current time. Ebene, SortIndex and idWartGeraete are not in the SET list and stay as
    ''' stored. Unlike insertWartGeräteUPDATE, the object's UpdateUser and UpdateZeitpunkt are not
    ''' changed.
    ''' </summary>
    Public Shared Function updateWartGeräteUPDATE(ByVal sAnlagenNr As String, _
                                                  ByRef updGerät As cls_WartungGerät, _
                                                  ByVal sUser As String) As Boolean
        ' ** Update WartGeraeteUPDATE
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        ' Same length limits as in the other write functions, applied in place to the ByRef
        ' object.
        If updGerät.Bauteil.Length > 50 Then updGerät.Bauteil = updGerät.Bauteil.Substring(0, 50)
        If updGerät.Hersteller.Length > 50 Then updGerät.Hersteller = updGerät.Hersteller.Substring(0, 50)
        If updGerät.Type.Length > 30 Then updGerät.Type = updGerät.Type.Substring(0, 30)
        If updGerät.SerienNr.Length > 30 Then updGerät.SerienNr = updGerät.SerienNr.Substring(0, 30)
        If updGerät.Baujahr.Length > 4 Then updGerät.Baujahr = updGerät.Baujahr.Substring(0, 4)
        If updGerät.TextNr.Length > 20 Then updGerät.TextNr = updGerät.TextNr.Substring(0, 20)
        If updGerät.ArtikelNummer.Length > 50 Then updGerät.ArtikelNummer = updGerät.ArtikelNummer.Substring(0, 50)

        Dim sComm As String = "UPDATE WartGeraeteUPDATE " & _
            "SET " & _
            "WartGeraeteUPDATE.AnlagenNr = ?, " & _
            "WartGeraeteUPDATE.Geraetedaten = '" & updGerät.Geraetedaten.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.Bauteil = '" & updGerät.Bauteil.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.Hersteller = '" & updGerät.Hersteller.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.Type = '" & updGerät.Type.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.SerienNr = '" & updGerät.SerienNr.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.Baujahr = '" & updGerät.Baujahr.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.TextNr = '" & updGerät.TextNr.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.ArtikelNummer = '" & updGerät.ArtikelNummer.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.InfoText = '" & updGerät.InfoText.Replace("'", "") & "', " & _
            "WartGeraeteUPDATE.GeraetDrucken = " & updGerät.GeraetDrucken.ToString & ", "
        ' Three placeholders in all: AnlagenNr, UpdateUser, Montageauftragsnummer, bound below in
        ' that order.
        sComm &= "WartGeraeteUPDATE.UpdateUser = ?, "
        ' The update time is embedded as text in the current culture's format, as in
        ' insertWartGeräteUPDATE.
        sComm &= "WartGeraeteUPDATE.UpdateZeitpunkt = '" & DateTime.Now.ToString & "', "
        sComm &= "WartGeraeteUPDATE.Montageauftragsnummer = ? "
        ' Rows are matched by the staging table's own ID, not by idWartGeraete, so only that one
        ' staged change is rewritten.
        sComm &= "WHERE WartGeraeteUPDATE.ID = " & updGerät.ID.ToString

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        commString.Parameters.AddWithValue("@AnlagenNr", If(updGerät.AnlagenNr, ""))
        commString.Parameters.AddWithValue("@UpdateUser", If(sUser, ""))
        commString.Parameters.AddWithValue("@Montageauftragsnummer", If(updGerät.Montageauftragsnummer, ""))
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Update des Wartungs-Gerätedatensatzes (UPDATE-Tabelle): " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Deletes one staged change by its ID and returns True even when no row matched.
    ''' </summary>
    Public Shared Function deleteWartGeräteUPDATE(ByVal iID As Integer) As Boolean
        ' ** Delete WartGeraeteUPDATE
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        Dim sComm As String = "DELETE FROM WartGeraeteUPDATE "
        sComm &= "WHERE WartGeraeteUPDATE.ID = " & iID.ToString

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Löschen des Wartungs-Gerätedatensatz-Updates (Tabelle UPDATE): " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Deletes the staged changes of one level for a system and assembly order; rows of other
    ''' levels stay.
    ''' </summary>
    Public Shared Function deleteWartGeräteUPDATE(ByVal sAnlagenNr As String, _
                                                  ByVal sMontageauftragsnummer As String, _
                                                  ByVal iEbeneNr As Integer) As Boolean
        ' ** Delete WartGeraeteUPDATE
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        Dim sComm As String = "DELETE FROM WartGeraeteUPDATE "
        ' Only the level number is embedded; the two strings are bound by position, AnlagenNr
        ' first.
        sComm &= "WHERE WartGeraeteUPDATE.AnlagenNr = ? AND WartGeraeteUPDATE.Ebene = " & iEbeneNr.ToString & " AND WartGeraeteUPDATE.Montageauftragsnummer = ?"

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        commString.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        commString.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsnummer, ""))
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Löschen der Wartungs-Gerätedatensatz-Änderungen (Tabelle UPDATE): " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Deletes every staged change of one system and assembly order; transferWartGeräteUPDATEs
    ''' calls it once all changes have been applied.
    ''' </summary>
    Public Shared Function deleteWartGeräteUPDATE(ByVal sAnlagenNr As String, _
                                                  ByVal sMontageauftragsnummer As String) As Boolean
        ' ** Delete WartGeraeteUPDATE
        Dim ret As Boolean = True

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        Dim sComm As String = "DELETE FROM WartGeraeteUPDATE "
        sComm &= "WHERE WartGeraeteUPDATE.AnlagenNr = ? AND WartGeraeteUPDATE.Montageauftragsnummer = ?"

        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        commString.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        commString.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsnummer, ""))
        Try
            conn.Open()

            Using conn

                commString.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ret = False
            MessageBox.Show("Fehler beim Löschen der Wartungs-Gerätedatensatz-Änderungen (Tabelle UPDATE): " & ex.ToString)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Applies the staged changes of one system and assembly order to the main device records, then
    ''' clears those staged rows. A change whose Geraetedaten equals |DELETE| in any letter case,
    ''' for example |delete|, removes the device; every other change overwrites it.
    ''' </summary>
    Public Shared Function transferWartGeräteUPDATEs(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean
        Dim ret As Boolean = True

        Dim lstBestehend As List(Of cls_WartungGerät) = clsFunctions.getWartGeräteBestehendeOnly(sAnlagenNr)
        Dim lstUPDATEs As List(Of cls_WartungGerät) = clsFunctions.getWartGeräteUPDATEsOnly(sAnlagenNr, sMontageauftragsnummer)

        ' Changes are applied in the order getWartGeräteUPDATEsOnly returns them.
        For Each updGerät As cls_WartungGerät In lstUPDATEs

            If ret = True Then

                ' ToUpper makes the marker case-insensitive; a Nothing Geraetedaten would throw
                ' here.
                If updGerät.Geraetedaten.ToUpper = "|DELETE|" Then
                    ' The delete uses idWartGeraete, the key of the device record, not the ID of
                    ' the staged row.
                    deleteWartGerät(updGerät.idWartGeraete)
                Else
                    updateWartGerät(updGerät)
                End If

            End If
        Next

        ' Clearing happens after the loop, so staged changes are removed only once every item has
        ' been passed to the update or delete call.
        If ret = True Then
            deleteWartGeräteUPDATE(sAnlagenNr, sMontageauftragsnummer)
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Returns the highest ID in WartGeraeteUPDATE, or -1 for an empty table; a non-numeric value
    ''' yields 0 through TryParse. Errors are not caught here and reach the caller.
    ''' </summary>
    Public Shared Function getWartGeräteUPDATEMaxID() As Integer
        Dim successful As Boolean = False
        Dim newID As Integer = -1

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)
        Dim sComm As String = "SELECT MAX(WartGeraeteUPDATE.ID) As MAXId FROM WartGeraeteUPDATE"
        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        conn.Open()

        Using conn
            Dim oReader As OleDbDataReader = commString.ExecuteReader()
            If oReader.HasRows = True Then
                oReader.Read()
                ' MAX over an empty table returns one Null row, which leaves newID at -1.
                If oReader.Item("MAXId") IsNot System.DBNull.Value Then
                    Integer.TryParse(oReader.Item("MAXId").ToString, newID)
                End If
            End If

        End Using

        Return newID

    End Function

#End Region

#Region "Wartung Messdaten"

    ''' <summary>
    ''' Reads the grid layout definitions for the measurement levels of one system, one object per
    ''' WartGridMasken row, ordered by level. Returns an empty list when nothing matches.
    ''' </summary>
    Public Shared Function getWartMessdatenEbenen(ByVal sAnlagenNr As String) As List(Of cls_WartungMessdatenEbene)
        Dim lstMessdatenEbenen As New List(Of cls_WartungMessdatenEbene)

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)
        ' Only rows with Kennung 'W' are read, and the system number is compared with the Name
        ' column through the one placeholder.
        Dim sComm As String = "SELECT WartGridMasken.* FROM WartGridMasken WHERE WartGridMasken.Kennung = 'W' AND WartGridMasken.Name = ? ORDER BY WartGridMasken.Ebene"
        Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
        commString.Parameters.AddWithValue("@Name", If(sAnlagenNr, ""))
        conn.Open()

        Using conn

            Dim oReader As OleDbDataReader = commString.ExecuteReader()

            If oReader.HasRows = True Then
                While oReader.Read()

                    Dim newMdaten As New cls_WartungMessdatenEbene

                    ' Each column is copied only when not Null, so a Null column leaves the
                    ' object's default value.
                    If oReader.Item("Name") IsNot System.DBNull.Value Then newMdaten.Name = oReader.Item("Name").ToString
                    If oReader.Item("Kennung") IsNot System.DBNull.Value Then newMdaten.Kennung = oReader.Item("Kennung").ToString
                    If oReader.Item("Beschreibung") IsNot System.DBNull.Value Then newMdaten.Beschreibung = oReader.Item("Beschreibung").ToString
                    If oReader.Item("SpaltenDef") IsNot System.DBNull.Value Then newMdaten.SpaltenDef = oReader.Item("SpaltenDef").ToString
                    ' Integer.TryParse writes 0 into the field when the text is not a number,
                    ' overwriting any default.
                    If oReader.Item("ZeilenHoehe") IsNot System.DBNull.Value Then Integer.TryParse(oReader.Item("ZeilenHoehe").ToString, newMdaten.ZeilenHoehe)
                    If oReader.Item("idWartGridMasken") IsNot System.DBNull.Value Then Integer.TryParse(oReader.Item("idWartGridMasken").ToString, newMdaten.idWartGridMasken)
                    If oReader.Item("Ebene") IsNot System.DBNull.Value Then Integer.TryParse(oReader.Item("Ebene").ToString, newMdaten.Ebene)
                    If oReader.Item("EbeneBeschr") IsNot System.DBNull.Value Then newMdaten.EbeneBeschr = oReader.Item("EbeneBeschr").ToString
                    If oReader.Item("ErfasstUser") IsNot System.DBNull.Value Then newMdaten.ErfasstUser = oReader.Item("ErfasstUser").ToString
                    ' DateTime.TryParse parses with the current culture and writes
                    ' DateTime.MinValue when the text cannot be read.
                    If oReader.Item("ErfasstDatum") IsNot System.DBNull.Value Then DateTime.TryParse(oReader.Item("ErfasstDatum").ToString, newMdaten.ErfasstDatum)
                    If oReader.Item("GeaendertUser") IsNot System.DBNull.Value Then newMdaten.GeaendertUser = oReader.Item("GeaendertUser").ToString
                    If oReader.Item("GeaendertDatum") IsNot System.DBNull.Value Then DateTime.TryParse(oReader.Item("GeaendertDatum").ToString, newMdaten.GeaendertDatum)

                    lstMessdatenEbenen.Add(newMdaten)

                End While
            End If

        End Using

        Return lstMessdatenEbenen
    End Function

    ''' <summary>
    ''' Returns the measurement data of one system from two tables: first the records of the main
    ''' system ordered by Datum, then the staged field entries ordered by MDatenKey, appended after
    ''' them. Each object is tagged with its origin through the constructor argument, so callers can
    ''' tell the two groups apart.
    ''' </summary>
    Public Shared Function getWartMessdaten(ByVal sAnlagenNr As String) As List(Of cls_WartungMessdaten)
        Dim lstWartMessdaten As New List(Of cls_WartungMessdaten)

        Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung
        Dim conn As New OleDbConnection(connString)

        conn.Open()

        Using conn

            '*** Add Bestehend
            Dim sComm As String = "SELECT WartMessdaten.* FROM WartMessdaten WHERE WartMessdaten.AnlagenNr = ? ORDER BY WartMessdaten.Datum ASC"
            ' The same placeholder pattern binds the system number; Nothing becomes ''.
            Dim commString As OleDbCommand = New OleDbCommand(sComm, conn)
            commString.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
            Dim oReaderB As OleDbDataReader = commString.ExecuteReader()
            If oReaderB.HasRows = True Then
                While oReaderB.Read()

                    ' Rows from WartMessdaten are marked as main-system data;
                    ' Montageauftragsnummer is not read for them.
                    Dim newMDaten As New cls_WartungMessdaten(cls_WartungMessdaten.eHerkunftstyp.Bestand_Hauptsystem)

                    If oReaderB.Item("MDatenKey") IsNot System.DBNull.Value Then newMDaten.MDatenKey = oReaderB.Item("MDatenKey").ToString
                    If oReaderB.Item("AnlagenNr") IsNot System.DBNull.Value Then newMDaten.AnlagenNr = oReaderB.Item("AnlagenNr").ToString
                    If oReaderB.Item("Datum") IsNot System.DBNull.Value Then DateTime.TryParse(oReaderB.Item("Datum").ToString, newMDaten.Datum)
                    If oReaderB.Item("Messdaten") IsNot System.DBNull.Value Then newMDaten.Messdaten = oReaderB.Item("Messdaten").ToString

                    lstWartMessdaten.Add(newMDaten)

                End While
            End If
            ' The first reader must be closed before the second command runs on the same
            ' connection, because an OleDb connection allows only one open reader at a time.
            oReaderB.Close()

            '*** Add INSERT
            sComm = "SELECT WartMessdatenINSERT.* FROM WartMessdatenINSERT WHERE WartMessdatenINSERT.AnlagenNr = ? ORDER BY WartMessdatenINSERT.MDatenKey ASC"
            ' The second query is independent of the first; its rows are appended, not merged by
            ' date into the earlier list.
            Dim commStringINSERT As OleDbCommand = New OleDbCommand(sComm, conn)
            commStringINSERT.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
            Dim oReaderI As OleDbDataReader = commStringINSERT.ExecuteReader()
            If oReaderI.HasRows = True Then
                While oReaderI.Read()

                    ' Rows from WartMessdatenINSERT are marked as staged entries from the field.
                    Dim newMDaten As New cls_WartungMessdaten(cls_WartungMessdaten.eHerkunftstyp.INSERT_MobMonteur)

                    If oReaderI.Item("MDatenKey") IsNot System.DBNull.Value Then newMDaten.MDatenKey = oReaderI.Item("MDatenKey").ToString
                    If oReaderI.Item("AnlagenNr") IsNot System.DBNull.Value Then newMDaten.AnlagenNr = oReaderI.Item("AnlagenNr").ToString
                    If oReaderI.Item("Datum") IsNot System.DBNull.Value Then DateTime.TryParse(oReaderI.Item("Datum").ToString, newMDaten.Datum)
                    If oReaderI.Item("Messdaten") IsNot System.DBNull.Value Then newMDaten.Messdaten = oReaderI.Item("Messdaten").ToString
                    ' Only staged rows carry an assembly order number, read here when not Null.
                    If oReaderI.Item("Montageauftragsnummer") IsNot System.DBNull.Value Then newMDaten.Montageauftragsnummer = oReaderI.Item("Montageauftragsnummer").ToString

                    lstWartMessdaten.Add(newMDaten)

                End While
            End If

        End Using

        ' The second reader is not closed explicitly; the Using block closes the connection it
        ' runs on.
        Return lstWartMessdaten

    End Function

#End Region

#End Region

End Class
