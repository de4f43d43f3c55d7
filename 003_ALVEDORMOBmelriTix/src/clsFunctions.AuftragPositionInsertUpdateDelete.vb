' Inserts, updates and deletes rows of the MontAuftragPos table in Access database files, reached
' through the Jet OLE DB provider under Path2App_Data. Except updateAuftragPositionOld, every
' method picks its file the same way: iMontageauftragsART 3 selects the Tagesberichte file, 4 the
' Aufmasse file, and any other value the orders file, with iHistoryDaten = 1 switching to the
' matching history file. Each method opens its own connection, shows a message box on any
' exception caught in its Try block and returns False, otherwise True. Insert and the newer update
' load a one-row DataSet and let an OleDbCommandBuilder generate the write command; the old update
' and the deletes send SQL text directly.
Imports System.Data.OleDb

Partial Public Class clsFunctions

    '' Datenbanknamen

    '' Pfade

    '' Datanbanknamen


#Region "DB"

    '################################################################################
    '##                                                                            ##
    '##     G R U N D F U N K T I O N E N    F Ü R    D A T E N B A N K E N        ##
    '##                                                                            ##
    '################################################################################

#Region "Montageauftragspositionsdaten"

    '**********************************************
    '***                                        ***
    '***   MONTAGEAUFTRAGSPOSITIONSDATEN        ***
    '***                                        ***
    '**********************************************
#Region "Montageauftragspositionsdaten"


    ''' <summary>
    ''' Adds one position by letting the adapter's command builder generate an INSERT from the table
    ''' schema, so no column list is written by hand. The file is chosen in two steps, e.g. art 3
    ''' with history 1 gives FileNamebnMOBTagesberichteHistory, while art 2 (or 7) with history 1
    ''' gives FileNamebnMOBAuftraegeHistoryConst(). Every shown column, including PosKeyORG,
    ''' CheckDateORG and PosSync, is copied from newPos; a duplicate key is left for the database to
    ''' reject.
    ''' </summary>
    Public Shared Function insertAuftragPosition(ByVal newPos As cls_Position, Optional ByVal iMontageauftragsART As Integer = 2, Optional ByVal iHistoryDaten As Integer = 0) As Boolean
        Dim insertAuftragPosition_ok As Boolean = True

        Dim sDatenbank As String = FileNamebnMOBAuftraege


        ' The history choice for the orders file comes first and is simply overwritten when art is
        ' 3 or 4, which then apply their own history check.
        If iHistoryDaten = 1 Then
            sDatenbank = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Arbeiten gegen die Tagesberichte
        If iMontageauftragsART = 3 Then
            sDatenbank = FileNamebnMOBTagesberichte


            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBTagesberichteHistory
            End If
            ' Arbeiten gegen die Aufmaße
        ElseIf iMontageauftragsART = 4 Then
            sDatenbank = FileNamebnMOBAufmasse


            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBAufmasseHistory
            End If

        End If

        ' Path2App_Data and the file name are joined with no separator added, so any path
        ' separator must already be part of one of them.
        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDatenbank
        Dim Connection As New OleDbConnection(ConnString)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter

        ' The row this returns is never used; the query only supplies the table schema for the
        ' DataSet and the command builder. Excluding the new key means any loaded row belongs to a
        ' different position, and it stays Unchanged, so Update does not write it.
        Dim strSQL As String = "SELECT TOP 1 MontAuftragPos.* FROM MontAuftragPos WHERE PosKey <> ?"

        Try
            ' einfügen einer Position in die access-datenbank
            If newPos.PosEinh.Length > 4 Then newPos.PosEinh = newPos.PosEinh.Substring(0, 4)

            ' The connection is opened before the Using block; End Using disposes it whether the
            ' block finishes or throws into the Catch below.
            Connection.Open()
            Using Connection
                da = New OleDbDataAdapter(strSQL, Connection)
                ' An empty string replaces Nothing so the positional placeholder always has a
                ' value to bind.
                da.SelectCommand.Parameters.AddWithValue("@PosKey", If(newPos.PosKey, ""))
                da.Fill(ds)
                ' The builder has to be created from the adapter after the SelectCommand exists;
                ' it generates the INSERT when da.Update runs, using the schema Fill produced.
                Dim cb As New OleDbCommandBuilder(da)
                ' NewRow takes its columns from the filled table, so every name assigned below
                ' must exist in MontAuftragPos or the assignment raises and the insert is
                ' abandoned.
                Dim nr As DataRow = ds.Tables(0).NewRow
                nr("PosKey") = newPos.PosKey
                nr("PosSaNT") = newPos.PosSaNT
                nr("PosMenge") = newPos.PosMenge
                nr("PosAufmMenge") = newPos.PosAufmMenge
                nr("PosPEinh") = newPos.PosPEinh
                nr("PosMatM") = newPos.PosMatM
                nr("PosMatZ") = newPos.PosMatZ
                nr("PosMat") = newPos.PosMat
                nr("PosZubM") = newPos.PosZubM
                nr("PosZubZ") = newPos.PosZubZ
                nr("PosZub") = newPos.PosZub
                nr("PosLohnW") = newPos.PosLohnW
                nr("PosLohnB") = newPos.PosLohnB
                nr("PosLohnM") = newPos.PosLohnM
                nr("PosLohn") = newPos.PosLohn
                nr("PosEP") = newPos.PosEP
                nr("PosGP") = newPos.PosGP
                nr("PosAZtBNetto") = newPos.PosAZtBNetto
                nr("PosAZtWNetto") = newPos.PosAZtWNetto
                nr("PosKoArt") = newPos.PosKoArt
                nr("PosNMatM") = newPos.PosNMatM
                nr("PosNMatZ") = newPos.PosNMatZ
                nr("PosNMat") = newPos.PosNMat
                nr("PosNZubM") = newPos.PosNZubM
                nr("PosNZubZ") = newPos.PosNZubZ
                nr("PosNZub") = newPos.PosNZub
                nr("PosVK1") = newPos.PosVK1
                nr("PosVK2") = newPos.PosVK2
                nr("PosVK3") = newPos.PosVK3
                nr("PosBrutto") = newPos.PosBrutto
                nr("PosAZtW") = newPos.PosAZtW
                nr("PosAZtB") = newPos.PosAZtB
                nr("PosAZt") = newPos.PosAZt
                nr("PosMwst") = newPos.PosMwst
                nr("PosDatErfas") = newPos.PosDatErfas
                nr("PosDatAend") = newPos.PosDatAend
                nr("PosDatKalk") = newPos.PosDatKalk
                nr("PosProj") = newPos.PosProj
                nr("PosTitel") = newPos.PosTitel
                nr("PosNr") = newPos.PosNr
                nr("PosUNr") = newPos.PosUNr
                nr("PosSaKZ") = newPos.PosSaKZ
                nr("PosSaSZ") = newPos.PosSaSZ
                nr("PosZsKZ") = newPos.PosZsKZ
                nr("PosTexKZ") = newPos.PosTexKZ
                nr("PosArtNr") = newPos.PosArtNr
                nr("PosEinh") = newPos.PosEinh
                nr("PosText1") = newPos.PosText1
                nr("PosText2") = newPos.PosText2
                nr("PosLText") = newPos.PosLText
                nr("PosZTab") = newPos.PosZTab
                nr("PosAZtEH") = newPos.PosAZtEH
                nr("PosKalkMerk") = newPos.PosKalkMerk
                nr("PosVonErfas") = newPos.PosVonErfas
                nr("PosVonAend") = newPos.PosVonAend
                nr("PosVerarb") = newPos.PosVerarb
                nr("BruttoByIncl") = newPos.BruttoByIncl
                nr("CheckDate") = newPos.CheckDate
                nr("LvSeite") = newPos.LvSeite
                nr("UPosDrucken") = newPos.UPosDrucken
                nr("PosNachlass") = newPos.PosNachlass
                nr("DelNotiz") = newPos.DelNotiz
                nr("LtDrucken") = newPos.LtDrucken
                nr("AufmassZeile") = newPos.AufmassZeile
                nr("PosInfo") = newPos.PosInfo
                nr("PosKeyORG") = newPos.PosKeyORG
                nr("CheckDateORG") = newPos.CheckDateORG
                nr("PosSync") = newPos.PosSync

                ' Adding the row marks it Added; da.Update then executes exactly one generated
                ' INSERT for it and leaves any loaded schema row alone.
                ds.Tables(0).Rows.Add(nr)
                da.Update(ds)
            End Using

        Catch ex As Exception
            ' The message repeats key, quantity with unit, both short texts and article number so
            ' the user can tell which position failed; the method then reports False.
            MessageBox.Show("Fehler beim Einfügen einer Position: " & vbNewLine & "PosKey: " & newPos.PosKey & vbNewLine & "Anz.: " & newPos.PosMenge.ToString & " " & newPos.PosEinh & vbNewLine & "KT1: " & newPos.PosText1 & vbNewLine & "KT2: " & newPos.PosText2 & vbNewLine & "ArtNr: " & newPos.PosArtNr & vbNewLine & vbNewLine & "Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            insertAuftragPosition_ok = False
        End Try

        Return insertAuftragPosition_ok
    End Function

    ''' <summary>
    ''' Writes a position back with one UPDATE statement built as text, always in the default orders
    ''' file, because this method has no art or history parameters. Numbers are inlined after their
    ''' decimal comma is turned into a point for Jet SQL, e.g. a PosMenge of 12,5 enters the text as
    ''' 12.5. Text columns go through parameters instead.
    ''' </summary>
    Public Shared Function updateAuftragPositionOld(ByVal updPos As cls_Position) As Boolean
        Dim updateAuftragPositionOld_ok As Boolean = True

        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAuftraege
        Dim Connection As New OleDbConnection(ConnString)
        Dim oledbCommand As OleDbCommand

        ' Only PosSaNT and PosKoArt are inlined without the comma replacement, so they must render
        ' without a decimal comma to stay valid SQL.
        Dim strSQL As String = "UPDATE MontAuftragPos SET PosSaNT = " & updPos.PosSaNT.ToString & ", PosMenge = " & updPos.PosMenge.ToString.Replace(",", ".") & ", PosAufmMenge = " & updPos.PosAufmMenge.ToString.Replace(",", ".") & ", PosPEinh = " & updPos.PosPEinh.ToString.Replace(",", ".") & ", PosMatM = " & updPos.PosMatM.ToString.Replace(",", ".") & ", PosMatZ = " & updPos.PosMatZ.ToString.Replace(",", ".") & ", PosMat = " & updPos.PosMat.ToString.Replace(",", ".") & ", PosZubM = " & updPos.PosZubM.ToString.Replace(",", ".") & ", PosZubZ = " & updPos.PosZubZ.ToString.Replace(",", ".") & ", PosZub = " & updPos.PosZub.ToString.Replace(",", ".") & ", PosLohnW = " & updPos.PosLohnW.ToString.Replace(",", ".") & ", PosLohnB = " & updPos.PosLohnB.ToString.Replace(",", ".") & ", PosLohnM = " & updPos.PosLohnM.ToString.Replace(",", ".") & ", PosLohn = " & updPos.PosLohn.ToString.Replace(",", ".") & ", PosEP = " & updPos.PosEP.ToString.Replace(",", ".") & ", PosGP = " & updPos.PosGP.ToString.Replace(",", ".") & ", PosAZtBNetto = " & updPos.PosAZtBNetto.ToString.Replace(",", ".") & ", PosAZtWNetto = " & updPos.PosAZtWNetto.ToString.Replace(",", ".") & ", PosKoArt = " & updPos.PosKoArt.ToString & ", PosNMatM = " & updPos.PosNMatM.ToString.Replace(",", ".") & ", PosNMatZ = " & updPos.PosNMatZ.ToString.Replace(",", ".") & ", PosNMat = " & updPos.PosNMat.ToString.Replace(",", ".") & ", PosNZubM = " & updPos.PosNZubM.ToString.Replace(",", ".") & ", PosNZubZ = " & updPos.PosNZubZ.ToString.Replace(",", ".") & ", PosNZub = " & updPos.PosNZub.ToString.Replace(",", ".") & ", PosVK1 = " & updPos.PosVK1.ToString.Replace(",", ".") & ", PosVK2 = " & updPos.PosVK2.ToString.Replace(",", ".") & ", PosVK3 = " & updPos.PosVK3.ToString.Replace(",", ".") & ", PosBrutto = " & updPos.PosBrutto.ToString.Replace(",", ".") & ", PosAZtW = " & updPos.PosAZtW.ToString.Replace(",", ".") & ", PosAZtB = " & updPos.PosAZtB.ToString.Replace(",", ".") & ", PosAZt = " & updPos.PosAZt.ToString.Replace(",", ".") & ", PosMwst = " & updPos.PosMwst.ToString.Replace(",", ".") & ", "
        ' A date equal to Nothing (for a Date, its default value) is written as NULL; any other
        ' value is inserted as its culture-formatted ToString text in quotes, so Jet has to parse
        ' that format.
        If updPos.PosDatErfas <> Nothing Then strSQL = strSQL & "PosDatErfas = '" & updPos.PosDatErfas.ToString & "', " : Else : strSQL = strSQL & "PosDatErfas = NULL, "
        If updPos.PosDatAend <> Nothing Then strSQL = strSQL & "PosDatAend = '" & updPos.PosDatAend.ToString & "', " : Else : strSQL = strSQL & "PosDatAend = NULL, "
        If updPos.PosDatKalk <> Nothing Then strSQL = strSQL & "PosDatKalk = '" & updPos.PosDatKalk.ToString & "', " : Else : strSQL = strSQL & "PosDatKalk = NULL, "
        ' From here the text columns use ? placeholders. OleDb binds them by position, not by
        ' name, so the 19 placeholders here, the two on AufmassZeile and PosInfo and the final
        ' PosKey must stay in the same order as the AddWithValue calls below, 22 in all.
        strSQL = strSQL & "PosProj = ?, PosTitel = ?, PosNr = ?, PosUNr = ?, PosSaKZ = ?, PosSaSZ = ?, PosZsKZ = ?, PosTexKZ = ?, PosArtNr = ?, PosEinh = ?, PosText1 = ?, PosText2 = ?, PosLText = ?, PosZTab = ?, PosAZtEH = ?, PosKalkMerk = ?, PosVonErfas = ?, PosVonAend = ?, PosVerarb = ?, BruttoByIncl = " & updPos.BruttoByIncl.ToString.Replace(",", ".") & ", "
        If updPos.CheckDate <> Nothing Then strSQL = strSQL & "CheckDate = '" & updPos.CheckDate.ToString & "', " : Else : strSQL = strSQL & "CheckDate = NULL, "
        strSQL = strSQL & "LvSeite = " & updPos.LvSeite.ToString & ", "
        ' Booleans are written as the Jet literals True and False instead of being bound as
        ' parameters.
        If updPos.UPosDrucken = True Then strSQL = strSQL & "UPosDrucken = True, " : Else : strSQL = strSQL & "UPosDrucken = False, "
        ' DelNotiz is inlined unquoted like LvSeite, so its ToString text has to read as a literal
        ' Jet understands.
        strSQL = strSQL & "PosNachlass = " & updPos.PosNachlass.ToString.Replace(",", ".") & ", DelNotiz = " & updPos.DelNotiz.ToString & ", "
        If updPos.LtDrucken = True Then strSQL = strSQL & "LtDrucken = True, " : Else : strSQL = strSQL & "LtDrucken = False, "
        strSQL = strSQL & "AufmassZeile = ?, PosInfo = ? "
        ' A key that matches no row updates nothing and raises no error, so the method still
        ' returns True.
        strSQL = strSQL & "WHERE PosKey = ?"

        ' Only opening and executing sit inside the Try; anything raised while the text and
        ' parameters are assembled goes to the caller instead of the message box.
        oledbCommand = New OleDbCommand(strSQL, Connection)
        ' Nothing is replaced by an empty string for each text column, so a missing text is stored
        ' as "" and not as NULL.
        With oledbCommand.Parameters
            .AddWithValue("@PosProj", If(updPos.PosProj, ""))
            .AddWithValue("@PosTitel", If(updPos.PosTitel, ""))
            .AddWithValue("@PosNr", If(updPos.PosNr, ""))
            .AddWithValue("@PosUNr", If(updPos.PosUNr, ""))
            .AddWithValue("@PosSaKZ", If(updPos.PosSaKZ, ""))
            .AddWithValue("@PosSaSZ", If(updPos.PosSaSZ, ""))
            .AddWithValue("@PosZsKZ", If(updPos.PosZsKZ, ""))
            .AddWithValue("@PosTexKZ", If(updPos.PosTexKZ, ""))
            .AddWithValue("@PosArtNr", If(updPos.PosArtNr, ""))
            .AddWithValue("@PosEinh", If(updPos.PosEinh, ""))
            .AddWithValue("@PosText1", If(updPos.PosText1, ""))
            .AddWithValue("@PosText2", If(updPos.PosText2, ""))
            .AddWithValue("@PosLText", If(updPos.PosLText, ""))
            .AddWithValue("@PosZTab", If(updPos.PosZTab, ""))
            .AddWithValue("@PosAZtEH", If(updPos.PosAZtEH, ""))
            .AddWithValue("@PosKalkMerk", If(updPos.PosKalkMerk, ""))
            .AddWithValue("@PosVonErfas", If(updPos.PosVonErfas, ""))
            .AddWithValue("@PosVonAend", If(updPos.PosVonAend, ""))
            .AddWithValue("@PosVerarb", If(updPos.PosVerarb, ""))
            .AddWithValue("@AufmassZeile", If(updPos.AufmassZeile, ""))
            .AddWithValue("@PosInfo", If(updPos.PosInfo, ""))
            .AddWithValue("@PosKey", If(updPos.PosKey, ""))
        End With
        Try
            Connection.Open()
            Using Connection
                ' The affected row count is ignored; success only means no exception occurred.
                oledbCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Update einer Position. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            updateAuftragPositionOld_ok = False
        End Try

        Return updateAuftragPositionOld_ok
    End Function

    ''' <summary>
    ''' Updates a stored position by loading its row, overwriting the columns in memory and letting
    ''' the command builder send the UPDATE. File selection is the same as in insertAuftragPosition.
    ''' PosKey is the lookup key and is not rewritten, and PosKeyORG, CheckDateORG and PosSync are
    ''' not assigned, so they keep their stored values; PosEinh is not shortened here as it is on
    ''' insert.
    ''' </summary>
    Public Shared Function updateAuftragPosition(ByVal updPos As cls_Position, Optional ByVal iMontageauftragsART As Integer = 2, Optional ByVal iHistoryDaten As Integer = 0) As Boolean
        Dim updateAuftragPosition_ok As Boolean = True

        Dim sDatenbank As String = FileNamebnMOBAuftraege

        If iHistoryDaten = 1 Then
            sDatenbank = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Arbeiten gegen die Tagesberichte
        If iMontageauftragsART = 3 Then
            sDatenbank = FileNamebnMOBTagesberichte


            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBTagesberichteHistory
            End If
            ' Arbeiten gegen die Aufmaße
        ElseIf iMontageauftragsART = 4 Then
            sDatenbank = FileNamebnMOBAufmasse

            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBAufmasseHistory
            End If

        End If

        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDatenbank
        Dim Connection As New OleDbConnection(ConnString)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter

        ' TOP 1 limits the load to one row, so if the key occurred twice only one of those rows
        ' would be changed.
        Dim strSQL As String = "SELECT TOP 1 MontAuftragPos.* FROM MontAuftragPos WHERE MontAuftragPos.PosKey = ?"

        Try
            Connection.Open()
            Using Connection
                da = New OleDbDataAdapter(strSQL, Connection)
                da.SelectCommand.Parameters.AddWithValue("@PosKey", If(updPos.PosKey, ""))
                ' If no row has this key the table stays empty and the Rows(0) access below
                ' raises, which leads to the message box and a False result.
                da.Fill(ds)
                ' The generated UPDATE needs the select to return a primary-key or unique column
                ' of MontAuftragPos; without one the builder cannot produce it and Update raises.
                Dim cb As New OleDbCommandBuilder(da)
                ' Each assignment changes the row only in memory; the row becomes Modified and
                ' nothing reaches the file until da.Update.
                ds.Tables(0).Rows(0)("PosSaNT") = updPos.PosSaNT
                ds.Tables(0).Rows(0)("PosMenge") = updPos.PosMenge
                ds.Tables(0).Rows(0)("PosAufmMenge") = updPos.PosAufmMenge
                ds.Tables(0).Rows(0)("PosPEinh") = updPos.PosPEinh
                ds.Tables(0).Rows(0)("PosMatM") = updPos.PosMatM
                ds.Tables(0).Rows(0)("PosMatZ") = updPos.PosMatZ
                ds.Tables(0).Rows(0)("PosMat") = updPos.PosMat
                ds.Tables(0).Rows(0)("PosZubM") = updPos.PosZubM
                ds.Tables(0).Rows(0)("PosZubZ") = updPos.PosZubZ
                ds.Tables(0).Rows(0)("PosZub") = updPos.PosZub
                ds.Tables(0).Rows(0)("PosLohnW") = updPos.PosLohnW
                ds.Tables(0).Rows(0)("PosLohnB") = updPos.PosLohnB
                ds.Tables(0).Rows(0)("PosLohnM") = updPos.PosLohnM
                ds.Tables(0).Rows(0)("PosLohn") = updPos.PosLohn
                ds.Tables(0).Rows(0)("PosEP") = updPos.PosEP
                ds.Tables(0).Rows(0)("PosGP") = updPos.PosGP
                ds.Tables(0).Rows(0)("PosAZtBNetto") = updPos.PosAZtBNetto
                ds.Tables(0).Rows(0)("PosAZtWNetto") = updPos.PosAZtWNetto
                ds.Tables(0).Rows(0)("PosKoArt") = updPos.PosKoArt
                ds.Tables(0).Rows(0)("PosNMatM") = updPos.PosNMatM
                ds.Tables(0).Rows(0)("PosNMatZ") = updPos.PosNMatZ
                ds.Tables(0).Rows(0)("PosNMat") = updPos.PosNMat
                ds.Tables(0).Rows(0)("PosNZubM") = updPos.PosNZubM
                ds.Tables(0).Rows(0)("PosNZubZ") = updPos.PosNZubZ
                ds.Tables(0).Rows(0)("PosNZub") = updPos.PosNZub
                ds.Tables(0).Rows(0)("PosVK1") = updPos.PosVK1
                ds.Tables(0).Rows(0)("PosVK2") = updPos.PosVK2
                ds.Tables(0).Rows(0)("PosVK3") = updPos.PosVK3
                ds.Tables(0).Rows(0)("PosBrutto") = updPos.PosBrutto
                ds.Tables(0).Rows(0)("PosAZtW") = updPos.PosAZtW
                ds.Tables(0).Rows(0)("PosAZtB") = updPos.PosAZtB
                ds.Tables(0).Rows(0)("PosAZt") = updPos.PosAZt
                ds.Tables(0).Rows(0)("PosMwst") = updPos.PosMwst
                ds.Tables(0).Rows(0)("PosDatErfas") = updPos.PosDatErfas
                ds.Tables(0).Rows(0)("PosDatAend") = updPos.PosDatAend
                ds.Tables(0).Rows(0)("PosDatKalk") = updPos.PosDatKalk
                ds.Tables(0).Rows(0)("PosProj") = updPos.PosProj
                ds.Tables(0).Rows(0)("PosTitel") = updPos.PosTitel
                ds.Tables(0).Rows(0)("PosNr") = updPos.PosNr
                ds.Tables(0).Rows(0)("PosUNr") = updPos.PosUNr
                ds.Tables(0).Rows(0)("PosSaKZ") = updPos.PosSaKZ
                ds.Tables(0).Rows(0)("PosSaSZ") = updPos.PosSaSZ
                ds.Tables(0).Rows(0)("PosZsKZ") = updPos.PosZsKZ
                ds.Tables(0).Rows(0)("PosTexKZ") = updPos.PosTexKZ
                ds.Tables(0).Rows(0)("PosArtNr") = updPos.PosArtNr
                ds.Tables(0).Rows(0)("PosEinh") = updPos.PosEinh
                ds.Tables(0).Rows(0)("PosText1") = updPos.PosText1
                ds.Tables(0).Rows(0)("PosText2") = updPos.PosText2
                ds.Tables(0).Rows(0)("PosLText") = updPos.PosLText
                ds.Tables(0).Rows(0)("PosZTab") = updPos.PosZTab
                ds.Tables(0).Rows(0)("PosAZtEH") = updPos.PosAZtEH
                ds.Tables(0).Rows(0)("PosKalkMerk") = updPos.PosKalkMerk
                ds.Tables(0).Rows(0)("PosVonErfas") = updPos.PosVonErfas
                ds.Tables(0).Rows(0)("PosVonAend") = updPos.PosVonAend
                ds.Tables(0).Rows(0)("PosVerarb") = updPos.PosVerarb
                ds.Tables(0).Rows(0)("BruttoByIncl") = updPos.BruttoByIncl
                ds.Tables(0).Rows(0)("CheckDate") = updPos.CheckDate
                ds.Tables(0).Rows(0)("LvSeite") = updPos.LvSeite
                ds.Tables(0).Rows(0)("UPosDrucken") = updPos.UPosDrucken
                ds.Tables(0).Rows(0)("PosNachlass") = updPos.PosNachlass
                ds.Tables(0).Rows(0)("DelNotiz") = updPos.DelNotiz
                ds.Tables(0).Rows(0)("LtDrucken") = updPos.LtDrucken
                ds.Tables(0).Rows(0)("AufmassZeile") = updPos.AufmassZeile
                ds.Tables(0).Rows(0)("PosInfo") = updPos.PosInfo
                ' Sends one UPDATE for the Modified row. By default the builder's WHERE clause
                ' also compares the originally loaded values, so a row changed by someone else
                ' since Fill raises a concurrency exception and the method returns False.
                da.Update(ds)
            End Using
        Catch ex As Exception
            ' Unlike the insert message, this one names no position fields, only the system
            ' exception text.
            MessageBox.Show("Fehler beim Update einer Position. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            updateAuftragPosition_ok = False
        End Try
        Return updateAuftragPosition_ok
    End Function


    ''' <summary>
    ''' Removes the single position with the given key from the file chosen by art and history, as
    ''' in the methods above. A key that matches nothing deletes no row and still returns True;
    ''' Nothing is sent as "" and so only matches a row whose PosKey is the empty string.
    ''' </summary>
    Public Shared Function deleteAuftragPosition(ByVal PosKey As String, Optional ByVal iMontageauftragsART As Integer = 2, Optional ByVal iHistoryDaten As Integer = 0) As Boolean
        Dim deleteAuftragPosition_ok As Boolean = True

        Dim sDatenbank As String = FileNamebnMOBAuftraege

        If iHistoryDaten = 1 Then
            sDatenbank = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Arbeiten gegen die Tagesberichte
        If iMontageauftragsART = 3 Then
            sDatenbank = FileNamebnMOBTagesberichte


            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBTagesberichteHistory
            End If
            ' Arbeiten gegen die Aufmaße
        ElseIf iMontageauftragsART = 4 Then
            sDatenbank = FileNamebnMOBAufmasse

            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBAufmasseHistory
            End If

        End If

        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDatenbank
        Dim dbConnection As New OleDbConnection(ConnString)

        Try
            Dim dbCommand As OleDbCommand
            ' The key is bound through the ? placeholder, so its text is never parsed as SQL.
            Dim strSQL As String = "DELETE FROM MontAuftragPos WHERE PosKey=?"

            dbConnection.Open()
            Using dbConnection
                dbCommand = New OleDbCommand(strSQL, dbConnection)
                dbCommand.Parameters.AddWithValue("@PosKey", If(PosKey, ""))
                dbCommand.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ' On failure only the raw exception text is shown, without a title or icon, before
            ' returning False.
            MessageBox.Show(ex.ToString)
            deleteAuftragPosition_ok = False
        End Try


        Return deleteAuftragPosition_ok
    End Function

    ''' <summary>
    ''' Removes every position whose PosProj equals the given value in one statement, e.g. all three
    ''' rows sharing one PosProj disappear together. The file is selected as in the other methods.
    ''' Nothing is sent as "", which matches rows with an empty PosProj but not rows where PosProj
    ''' is NULL, since = never matches NULL.
    ''' </summary>
    Public Shared Function deleteAuftragPositionen(ByVal PosProj As String, Optional ByVal iMontageauftragsART As Integer = 2, Optional ByVal iHistoryDaten As Integer = 0) As Boolean
        Dim deleteAuftragPositionen_ok As Boolean = True

        Dim sDatenbank As String = FileNamebnMOBAuftraege

        If iHistoryDaten = 1 Then
            sDatenbank = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Arbeiten gegen die Tagesberichte
        If iMontageauftragsART = 3 Then
            sDatenbank = FileNamebnMOBTagesberichte

            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBTagesberichteHistory
            End If
            ' Arbeiten gegen die Aufmaße
        ElseIf iMontageauftragsART = 4 Then
            sDatenbank = FileNamebnMOBAufmasse


            If iHistoryDaten = 1 Then
                sDatenbank = FileNamebnMOBAufmasseHistory
            End If

        End If

        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDatenbank
        Dim dbConnection As New OleDbConnection(ConnString)

        Try
            Dim dbCommand As OleDbCommand
            Dim strSQL As String = "DELETE FROM MontAuftragPos WHERE PosProj=?"

            dbConnection.Open()
            Using dbConnection
                dbCommand = New OleDbCommand(strSQL, dbConnection)
                dbCommand.Parameters.AddWithValue("@PosProj", If(PosProj, ""))
                ' The number of deleted rows is not checked, so deleting a project that has no
                ' positions also returns True.
                dbCommand.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            ' The same bare exception message as in deleteAuftragPosition precedes the False
            ' result.
            MessageBox.Show(ex.ToString)
            deleteAuftragPositionen_ok = False
        End Try


        Return deleteAuftragPositionen_ok
    End Function

#End Region


#End Region

#End Region


End Class
