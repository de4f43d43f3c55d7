' Loads the equipment levels and equipment groups that belong to one plant number from a local
' database file and returns them as lists. Each function opens one connection, reads the main
' table for the plant, then reads the matching INSERT table over the same connection, and adds
' both sets to a single list. Each item is tagged with an origin value so callers can tell
' existing records from INSERT rows, which also carry a GUID and an order number. Errors are shown
' to the user in a message box and never thrown, so a caller always gets a list back, possibly
' empty or partial.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class clsFunctions

#Region "Declarations for ADO-Connecting part"

    '************* Declarations for ADO-Connecting part **************

    ' DB-Files and Path+Name declaration

#End Region ' Declarations for ADO-Connecting part

    ''' <summary>
    ''' Get a List of W2-GeräteEbenen or -INSERTs
    ''' </summary>
    ''' <param name="sLeerCharacter">If required, this character will be inserted if the field is empty.
    ''' By default, there is no such character defined ("").</param>
    Public Shared Function getW2GeräteEbenen(ByVal sAnlagenNr As String, Optional ByVal sLeerCharacter As String = "") As List(Of cls_W2GeraeteEbene)
        ' Filled in two passes, main-table rows first and INSERT rows after them; the list is not
        ' re-sorted, so with main names B, D and INSERT names A, C the result is B, D, A, C.
        Dim liW2GeräteEbenen As New List(Of cls_W2GeraeteEbene)

        Dim strSQL As String
        ' The database path is built from shared members of the class, so both functions read the
        ' same file.
        Dim OleDbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        'Zugriff auf Bestand-Zieldaten
        strSQL = "SELECT WartungsGeraeteEbenen.* " & _
                 "FROM WartungsGeraeteEbenen " & _
                 "WHERE WartungsGeraeteEbenen.FkAnlagenNr = ? " & _
                 "ORDER BY WartungsGeraeteEbenen.Bezeichnung ASC"

        Dim OleDbCommand As New OleDbCommand(strSQL, OleDbConnection)
        ' OLE DB binds the "?" placeholder by position, so the parameter name is only a label; a
        ' Nothing plant number becomes an empty string, which matches only rows whose FkAnlagenNr
        ' is empty.
        OleDbCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
        Try
            ' The connection is opened before the Using block, so a failure to open goes straight
            ' to the Catch and returns the still empty list.
            OleDbConnection.Open()
            Using OleDbConnection
                Dim dr As OleDbDataReader = OleDbCommand.ExecuteReader()
                If dr.HasRows Then
                    Do While dr.Read
                        Dim newW2GeräteEbene As New cls_W2GeraeteEbene(cls_W2GeraeteEbene.eHerkunftstyp.Bestand_Hauptsystem)

                        If dr.Item("Id") IsNot DBNull.Value Then
                            ' Id is parsed from its string form; a value that is not an integer
                            ' throws, ends both reads and leaves only the rows added so far in the
                            ' list.
                            newW2GeräteEbene.Id = Integer.Parse(dr.Item("Id").ToString)
                        End If

                        If dr.Item("FkAnlagenNr") IsNot DBNull.Value Then
                            newW2GeräteEbene.fkAnlagenNr = dr.Item("FkAnlagenNr").ToString
                        End If

                        If dr.Item("Bezeichnung") IsNot DBNull.Value Then
                            newW2GeräteEbene.Bezeichnung = dr.Item("Bezeichnung").ToString
                            ' The substitute text is applied only when the column is non-null but
                            ' holds an empty string; a null Bezeichnung keeps whatever the
                            ' constructor set.
                            If sLeerCharacter <> "" Then
                                If newW2GeräteEbene.Bezeichnung = "" Then newW2GeräteEbene.Bezeichnung = sLeerCharacter
                            End If
                        End If

                        liW2GeräteEbenen.Add(newW2GeräteEbene)
                    Loop
                End If
                ' The first reader is closed here so the connection is free for the INSERT query
                ' that follows.
                dr.Close()

                'Prüfung der INSERTS!
                Dim strSQL_INS_GE As String = "SELECT WartungsGeraeteEbenenINSERT.* " & _
                                              "FROM WartungsGeraeteEbenenINSERT " & _
                                              "WHERE WartungsGeraeteEbenenINSERT.FkAnlagenNr = ? " & _
                                              "ORDER BY WartungsGeraeteEbenenINSERT.Bezeichnung ASC"
                Dim OleDbCommand_Ins_GE As New OleDbCommand(strSQL_INS_GE, OleDbConnection)
                ' The same plant number is bound again because each command has its own parameter
                ' collection.
                OleDbCommand_Ins_GE.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                Dim dr_ins_ge As OleDbDataReader = OleDbCommand_Ins_GE.ExecuteReader()
                If dr_ins_ge.HasRows Then
                    Do While dr_ins_ge.Read
                        ' The origin type passed here is what separates these rows from the
                        ' main-table rows added above.
                        Dim newW2GeraeteEbene As New cls_W2GeraeteEbene(cls_W2GeraeteEbene.eHerkunftstyp.INSERT_MobMonteur)

                        If dr_ins_ge.Item("Id") IsNot DBNull.Value Then
                            newW2GeraeteEbene.Id = Integer.Parse(dr_ins_ge.Item("Id").ToString)
                        End If

                        If dr_ins_ge.Item("FkAnlagenNr") IsNot DBNull.Value Then
                            newW2GeraeteEbene.fkAnlagenNr = dr_ins_ge.Item("FkAnlagenNr").ToString
                        End If

                        If dr_ins_ge.Item("Bezeichnung") IsNot DBNull.Value Then
                            newW2GeraeteEbene.Bezeichnung = dr_ins_ge.Item("Bezeichnung").ToString
                            If sLeerCharacter <> "" Then
                                If newW2GeraeteEbene.Bezeichnung = "" Then newW2GeraeteEbene.Bezeichnung = sLeerCharacter
                            End If
                        End If

                        If dr_ins_ge.Item("WGEGuid") IsNot DBNull.Value Then
                            ' Only INSERT rows get a GUID and order number; main-table items leave
                            ' these members at their defaults.
                            newW2GeraeteEbene._INSERTGuid = dr_ins_ge.Item("WGEGuid").ToString
                        End If

                        If dr_ins_ge.Item("WGEMontageauftragsnummer") IsNot DBNull.Value Then
                            newW2GeraeteEbene._INSERTMontageauftragsnummer = dr_ins_ge.Item("WGEMontageauftragsnummer").ToString
                        End If

                        liW2GeräteEbenen.Add(newW2GeraeteEbene)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' The exception is swallowed after the message, so the caller cannot tell a failed
            ' read from a plant with no rows except by the dialog the user sees.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Geräteebenen/INSERTs. Systemmeldung: " & ex.Message, _
                "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' Returned in every case, including after an error.
        Return liW2GeräteEbenen
    End Function

    ''' <summary>
    ''' Get a List of W2-GeräteGruppen or -INSERTs
    ''' </summary>
    Public Shared Function getW2GeräteGruppen(ByVal sAnlagenNr As String) As List(Of cls_W2GeraeteGruppe)
        ' Built the same way as the level list: main-table groups first, then INSERT groups, each
        ' block sorted by name on its own.
        Dim liW2GeräteGruppen As New List(Of cls_W2GeraeteGruppe)

        Dim strSQL As String
        Dim OleDbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        'Zugriff auf Bestand-Zieldaten
        strSQL = "SELECT WartungsGeraeteGruppen.* " & _
                 "FROM WartungsGeraeteGruppen " & _
                 "WHERE WartungsGeraeteGruppen.FkAnlagenNr = ? " & _
                 "ORDER BY WartungsGeraeteGruppen.Bezeichnung ASC"

        Dim OleDbCommand As New OleDbCommand(strSQL, OleDbConnection)
        ' Positional binding as in the level query; Nothing is sent as an empty string.
        OleDbCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
        Try
            OleDbConnection.Open()
            Using OleDbConnection
                Dim dr As OleDbDataReader = OleDbCommand.ExecuteReader()
                If dr.HasRows Then
                    Do While dr.Read
                        ' Rows read here are marked with the main-system origin type.
                        Dim newW2GeräteGruppe As New cls_W2GeraeteGruppe(cls_W2GeraeteGruppe.eHerkunftstyp.Bestand_Hauptsystem)

                        If dr.Item("Id") IsNot DBNull.Value Then
                            newW2GeräteGruppe.Id = Integer.Parse(dr.Item("Id").ToString)
                        End If

                        If dr.Item("FkAnlagenNr") IsNot DBNull.Value Then
                            newW2GeräteGruppe.fkAnlagenNr = dr.Item("FkAnlagenNr").ToString
                        End If

                        If dr.Item("FkEbeneId") IsNot DBNull.Value Then
                            ' FkEbeneId links a group to a level's Id; it is parsed to an integer,
                            ' so a non-numeric value throws and ends the read.
                            newW2GeräteGruppe.fkEbeneId = Integer.Parse(dr.Item("FkEbeneId").ToString)
                        End If

                        If dr.Item("Bezeichnung") IsNot DBNull.Value Then
                            ' Unlike the level query there is no substitute text for an empty
                            ' name; an empty string is kept as is.
                            newW2GeräteGruppe.Bezeichnung = dr.Item("Bezeichnung").ToString
                        End If

                        liW2GeräteGruppen.Add(newW2GeräteGruppe)
                    Loop
                End If
                ' Closed before the INSERT command runs on the same connection.
                dr.Close()

                'Prüfung der INSERTS!
                Dim strSQL_INS_GE As String = "SELECT WartungsGeraeteGruppenINSERT.* " & _
                                              "FROM WartungsGeraeteGruppenINSERT " & _
                                              "WHERE WartungsGeraeteGruppenINSERT.FkAnlagenNr = ? " & _
                                              "ORDER BY WartungsGeraeteGruppenINSERT.Bezeichnung ASC"
                Dim OleDbCommand_Ins_GE As New OleDbCommand(strSQL_INS_GE, OleDbConnection)
                OleDbCommand_Ins_GE.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                Dim dr_ins_ge As OleDbDataReader = OleDbCommand_Ins_GE.ExecuteReader()
                If dr_ins_ge.HasRows Then
                    Do While dr_ins_ge.Read
                        ' Marks these rows with the INSERT origin type so they stay
                        ' distinguishable after both sets are merged.
                        Dim newW2GeraeteGruppe As New cls_W2GeraeteGruppe(cls_W2GeraeteGruppe.eHerkunftstyp.INSERT_MobMonteur)

                        If dr_ins_ge.Item("Id") IsNot DBNull.Value Then
                            newW2GeraeteGruppe.Id = Integer.Parse(dr_ins_ge.Item("Id").ToString)
                        End If

                        If dr_ins_ge.Item("FkAnlagenNr") IsNot DBNull.Value Then
                            newW2GeraeteGruppe.fkAnlagenNr = dr_ins_ge.Item("FkAnlagenNr").ToString
                        End If

                        If dr_ins_ge.Item("FkEbeneId") IsNot DBNull.Value Then
                            newW2GeraeteGruppe.fkEbeneId = Integer.Parse(dr_ins_ge.Item("FkEbeneId").ToString)
                        End If

                        If dr_ins_ge.Item("Bezeichnung") IsNot DBNull.Value Then
                            newW2GeraeteGruppe.Bezeichnung = dr_ins_ge.Item("Bezeichnung").ToString
                        End If

                        If dr_ins_ge.Item("WGGGuid") IsNot DBNull.Value Then
                            ' The GUID and order-number columns here are named with a WGG prefix,
                            ' while the level INSERT table uses a WGE prefix.
                            newW2GeraeteGruppe._INSERTGuid = dr_ins_ge.Item("WGGGuid").ToString
                        End If

                        If dr_ins_ge.Item("WGGMontageauftragsnummer") IsNot DBNull.Value Then
                            newW2GeraeteGruppe._INSERTMontageauftragsnummer = dr_ins_ge.Item("WGGMontageauftragsnummer").ToString
                        End If

                        liW2GeräteGruppen.Add(newW2GeraeteGruppe)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' As with the levels, the error is only shown to the user; rows read before the
            ' failure remain in the list.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Gerätegruppen/INSERTs. Systemmeldung: " & ex.Message, _
                "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

        ' Always returned, whether or not an exception was caught.
        Return liW2GeräteGruppen
    End Function

End Class
