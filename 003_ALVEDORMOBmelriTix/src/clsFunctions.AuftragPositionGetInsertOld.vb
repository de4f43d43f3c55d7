' Loads and stores single position rows of the MontAuftragPos table in Jet/Access database files,
' whose paths are built from Path2App_Data plus a file name member of clsFunctions. The loader
' picks the database file from the order kind and a history flag, looks up the row by key, and
' copies each non-null column into a new cls_Position, converting through the column's string
' form. The insert writes one cls_Position into the order database. Numbers, dates and booleans
' are formatted straight into the SQL text, and the text columns are sent as positional OleDb
' parameters. Both methods show errors in a message box instead of throwing.
Option Strict Off
Option Explicit On

Partial Public Class clsFunctions

    ''' <summary>
    ''' Returns a cls_Position filled from the row whose PosKey matches sPosKey. iMontageauftragsART
    ''' 3 selects the daily report file and 4 selects the measurement file; every other value keeps
    ''' the order file. Only iHistoryDaten = 1 switches to a history file. For example, ART 4 with
    ''' history 1 ends on FileNamebnMOBAufmasseHistory, and ART 2 with history 1 ends on
    ''' FileNamebnMOBAuftraegeHistoryConst.
    ''' </summary>
    Public Shared Function getAuftragPosition(sPosKey As String, iMontageauftragsART As Integer, iHistoryDaten As Integer) As cls_Position

        ' Created before any database access, so the caller always gets an object back. When no
        ' row matches, or the read fails, it keeps whatever values the Montageauftrag constructor
        ' gave it.
        Dim clsPosition As New cls_Position(cls_Position.enPosArt.Montageauftrag)
        Dim MDBFilename As String = clsFunctions.FileNamebnMOBAuftraege

        ' The history switch for the order file is applied first, so the ART 3 and ART 4 branches
        ' below can replace it with their own file and their own history variant.
        If iHistoryDaten = 1 Then
            MDBFilename = clsFunctions.FileNamebnMOBAuftraegeHistoryConst
        End If

        If iMontageauftragsART = 3 Then
            'Tagesberichte
            MDBFilename = clsFunctions.FileNamebnMOBTagesberichte
            ' Inside the ART 3 branch the history flag is checked again, because the assignment
            ' just above discarded the history choice made earlier.
            If iHistoryDaten = 1 Then
                MDBFilename = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            'Aufmassblätter
            MDBFilename = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                MDBFilename = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        ' No separator is inserted between Path2App_Data and the file name, so the folder value
        ' itself must end in a way that forms a valid full path.
        Dim Connection As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & MDBFilename)
        ' OleDb with Jet binds "?" placeholders by position, not by name, so the name "@PosKey"
        ' given below is only a label.
        Dim Command As New Data.OleDb.OleDbCommand("SELECT MontAuftragPos.* FROM MontAuftragPos WHERE MontAuftragPos.PosKey = ?", Connection)
        ' A Nothing key is sent as an empty string rather than as DBNull, so the lookup compares
        ' against an empty PosKey instead of matching no row through a NULL comparison.
        Command.Parameters.AddWithValue("@PosKey", If(sPosKey, String.Empty))

        Try
            ' The connection is opened before the Using block. Failures in Open, ExecuteReader or
            ' any column access below are all caught by the same handler.
            Connection.Open()
            Using Connection
                Dim Reader As Data.OleDb.OleDbDataReader = Command.ExecuteReader()
                If Reader.HasRows Then
                    ' No row limit is applied, so if several rows share the key, each Read
                    ' overwrites the same object and the values of the last row returned remain.
                    While Reader.Read()

                        ' Each column is skipped when it holds DBNull, so the object keeps its
                        ' prior value there. Reading a column name the table lacks throws and ends
                        ' the whole load in the Catch.
                        If Not Reader.Item("PosKey") Is System.DBNull.Value Then clsPosition.PosKey = Reader.Item("PosKey").ToString
                        ' TryParse writes its ByRef result back into the property even when it
                        ' fails, so an unparsable value sets the field to zero, not to its earlier
                        ' value. The value is round-tripped through ToString and parsed in the
                        ' current culture.
                        If Not Reader.Item("PosSaNT") Is System.DBNull.Value Then Integer.TryParse(Reader.Item("PosSaNT").ToString, clsPosition.PosSaNT)
                        ' Decimal columns go through the same string round trip. A value such as
                        ' 12.5 becomes "12,5" under a German culture and parses back to 12.5 under
                        ' that same culture.
                        If Not Reader.Item("PosMenge") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosMenge").ToString, clsPosition.PosMenge)
                        If Not Reader.Item("PosAufmMenge") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosAufmMenge").ToString, clsPosition.PosAufmMenge)
                        If Not Reader.Item("PosPEinh") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosPEinh").ToString, clsPosition.PosPEinh)
                        If Not Reader.Item("PosMatM") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosMatM").ToString, clsPosition.PosMatM)
                        If Not Reader.Item("PosMatZ") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosMatZ").ToString, clsPosition.PosMatZ)
                        If Not Reader.Item("PosMat") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosMat").ToString, clsPosition.PosMat)
                        If Not Reader.Item("PosZubM") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosZubM").ToString, clsPosition.PosZubM)
                        If Not Reader.Item("PosZubZ") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosZubZ").ToString, clsPosition.PosZubZ)
                        If Not Reader.Item("PosZub") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosZub").ToString, clsPosition.PosZub)
                        If Not Reader.Item("PosLohnW") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosLohnW").ToString, clsPosition.PosLohnW)
                        If Not Reader.Item("PosLohnB") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosLohnB").ToString, clsPosition.PosLohnB)
                        If Not Reader.Item("PosLohnM") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosLohnM").ToString, clsPosition.PosLohnM)
                        If Not Reader.Item("PosLohn") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosLohn").ToString, clsPosition.PosLohn)
                        If Not Reader.Item("PosEP") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosEP").ToString, clsPosition.PosEP)
                        If Not Reader.Item("PosGP") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosGP").ToString, clsPosition.PosGP)
                        If Not Reader.Item("PosAZtBNetto") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosAZtBNetto").ToString, clsPosition.PosAZtBNetto)
                        If Not Reader.Item("PosAZtWNetto") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosAZtWNetto").ToString, clsPosition.PosAZtWNetto)
                        ' PosKoArt is parsed as Integer like PosSaNT. A fractional value in the
                        ' column fails to parse and leaves the field at 0.
                        If Not Reader.Item("PosKoArt") Is System.DBNull.Value Then Integer.TryParse(Reader.Item("PosKoArt").ToString, clsPosition.PosKoArt)
                        If Not Reader.Item("PosNMatM") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNMatM").ToString, clsPosition.PosNMatM)
                        If Not Reader.Item("PosNMatZ") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNMatZ").ToString, clsPosition.PosNMatZ)
                        If Not Reader.Item("PosNMat") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNMat").ToString, clsPosition.PosNMat)
                        If Not Reader.Item("PosNZubM") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNZubM").ToString, clsPosition.PosNZubM)
                        If Not Reader.Item("PosNZubZ") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNZubZ").ToString, clsPosition.PosNZubZ)
                        If Not Reader.Item("PosNZub") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNZub").ToString, clsPosition.PosNZub)
                        If Not Reader.Item("PosVK1") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosVK1").ToString, clsPosition.PosVK1)
                        If Not Reader.Item("PosVK2") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosVK2").ToString, clsPosition.PosVK2)
                        If Not Reader.Item("PosVK3") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosVK3").ToString, clsPosition.PosVK3)
                        If Not Reader.Item("PosBrutto") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosBrutto").ToString, clsPosition.PosBrutto)
                        If Not Reader.Item("PosAZtW") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosAZtW").ToString, clsPosition.PosAZtW)
                        If Not Reader.Item("PosAZtB") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosAZtB").ToString, clsPosition.PosAZtB)
                        If Not Reader.Item("PosAZt") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosAZt").ToString, clsPosition.PosAZt)
                        If Not Reader.Item("PosMwst") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosMwst").ToString, clsPosition.PosMwst)
                        ' Date columns are converted to text and parsed back with
                        ' DateTime.TryParse. A failed parse leaves the field at New DateTime, the
                        ' value the insert method treats as "no date".
                        If Not Reader.Item("PosDatErfas") Is System.DBNull.Value Then DateTime.TryParse(Reader.Item("PosDatErfas").ToString, clsPosition.PosDatErfas)
                        If Not Reader.Item("PosDatAend") Is System.DBNull.Value Then DateTime.TryParse(Reader.Item("PosDatAend").ToString, clsPosition.PosDatAend)
                        If Not Reader.Item("PosDatKalk") Is System.DBNull.Value Then DateTime.TryParse(Reader.Item("PosDatKalk").ToString, clsPosition.PosDatKalk)
                        If Not Reader.Item("PosProj") Is System.DBNull.Value Then clsPosition.PosProj = Reader.Item("PosProj").ToString
                        If Not Reader.Item("PosTitel") Is System.DBNull.Value Then clsPosition.PosTitel = Reader.Item("PosTitel").ToString
                        If Not Reader.Item("PosNr") Is System.DBNull.Value Then clsPosition.PosNr = Reader.Item("PosNr").ToString
                        If Not Reader.Item("PosUNr") Is System.DBNull.Value Then clsPosition.PosUNr = Reader.Item("PosUNr").ToString
                        If Not Reader.Item("PosSaKZ") Is System.DBNull.Value Then clsPosition.PosSaKZ = Reader.Item("PosSaKZ").ToString
                        If Not Reader.Item("PosSaSZ") Is System.DBNull.Value Then clsPosition.PosSaSZ = Reader.Item("PosSaSZ").ToString
                        If Not Reader.Item("PosTexKZ") Is System.DBNull.Value Then clsPosition.PosTexKZ = Reader.Item("PosTexKZ").ToString
                        If Not Reader.Item("PosArtNr") Is System.DBNull.Value Then clsPosition.PosArtNr = Reader.Item("PosArtNr").ToString
                        If Not Reader.Item("PosEinh") Is System.DBNull.Value Then clsPosition.PosEinh = Reader.Item("PosEinh").ToString
                        If Not Reader.Item("PosText1") Is System.DBNull.Value Then clsPosition.PosText1 = Reader.Item("PosText1").ToString
                        If Not Reader.Item("PosText2") Is System.DBNull.Value Then clsPosition.PosText2 = Reader.Item("PosText2").ToString
                        If Not Reader.Item("PosLText") Is System.DBNull.Value Then clsPosition.PosLText = Reader.Item("PosLText").ToString
                        If Not Reader.Item("PosZTab") Is System.DBNull.Value Then clsPosition.PosZTab = Reader.Item("PosZTab").ToString
                        If Not Reader.Item("PosAZtEH") Is System.DBNull.Value Then clsPosition.PosAZtEH = Reader.Item("PosAZtEH").ToString
                        If Not Reader.Item("PosKalkMerk") Is System.DBNull.Value Then clsPosition.PosKalkMerk = Reader.Item("PosKalkMerk").ToString
                        If Not Reader.Item("PosVonErfas") Is System.DBNull.Value Then clsPosition.PosVonErfas = Reader.Item("PosVonErfas").ToString
                        If Not Reader.Item("PosVonAend") Is System.DBNull.Value Then clsPosition.PosVonAend = Reader.Item("PosVonAend").ToString
                        If Not Reader.Item("PosVerarb") Is System.DBNull.Value Then clsPosition.PosVerarb = Reader.Item("PosVerarb").ToString
                        ' From here on, columns outside the plain Pos* block are read, mixing
                        ' decimal, date, integer, boolean and text types.
                        If Not Reader.Item("BruttoByIncl") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("BruttoByIncl").ToString, clsPosition.BruttoByIncl)
                        If Not Reader.Item("CheckDate") Is System.DBNull.Value Then DateTime.TryParse(Reader.Item("CheckDate").ToString, clsPosition.CheckDate)
                        If Not Reader.Item("LvSeite") Is System.DBNull.Value Then Integer.TryParse(Reader.Item("LvSeite").ToString, clsPosition.LvSeite)
                        If Not Reader.Item("PosZsKZ") Is System.DBNull.Value Then clsPosition.PosZsKZ = Reader.Item("PosZsKZ").ToString
                        ' A Jet Yes/No field converts to "True" or "False", which Boolean.TryParse
                        ' accepts. Any other text leaves the field False.
                        If Not Reader.Item("UPosDrucken") Is System.DBNull.Value Then Boolean.TryParse(Reader.Item("UPosDrucken").ToString, clsPosition.UPosDrucken)
                        If Not Reader.Item("PosNachlass") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("PosNachlass").ToString, clsPosition.PosNachlass)
                        ' DelNotiz is read as a Decimal, matching the numeric literal the insert
                        ' method writes for it.
                        If Not Reader.Item("DelNotiz") Is System.DBNull.Value Then Decimal.TryParse(Reader.Item("DelNotiz").ToString, clsPosition.DelNotiz)
                        If Not Reader.Item("LtDrucken") Is System.DBNull.Value Then Boolean.TryParse(Reader.Item("LtDrucken").ToString, clsPosition.LtDrucken)
                        If Not Reader.Item("AufmassZeile") Is System.DBNull.Value Then clsPosition.AufmassZeile = Reader.Item("AufmassZeile").ToString
                        If Not Reader.Item("PosInfo") Is System.DBNull.Value Then clsPosition.PosInfo = Reader.Item("PosInfo").ToString
                        If Not Reader.Item("PosKeyORG") Is System.DBNull.Value Then clsPosition.PosKeyORG = Reader.Item("PosKeyORG").ToString
                        If Not Reader.Item("CheckDateORG") Is System.DBNull.Value Then DateTime.TryParse(Reader.Item("CheckDateORG").ToString, clsPosition.CheckDateORG)
                        If Not Reader.Item("PosSync") Is System.DBNull.Value Then clsPosition.PosSync = Reader.Item("PosSync").ToString

                    End While
                End If
            End Using

        Catch ex As Exception
            ' After the message the method still returns clsPosition. A caller therefore cannot
            ' tell a failed read from a missing row except by inspecting the fields.
            MessageBox.Show("Fehler beim Zugriff auf die Material-Positionen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return clsPosition
    End Function

    ''' <summary>
    ''' Inserts newPos as a new row into the order database FileNamebnMOBAuftraege. It does not take
    ''' the kind or history file selection that getAuftragPosition uses. It returns True unless
    ''' executing the insert throws, in which case it shows the error and returns False.
    ''' </summary>
    Public Shared Function insertAuftragPositionOld(ByVal newPos As cls_Position) As Boolean

        ' Starts as True and is cleared only in the Catch, so success means only that
        ' ExecuteNonQuery did not throw.
        Dim erg As Boolean = True

        Dim Connection As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & clsFunctions.FileNamebnMOBAuftraege)
        Dim Command As Data.OleDb.OleDbCommand
        ' The VALUES list must follow this column list exactly, in count and order. The first "?"
        ' is PosKey. Decimal values are formatted in the current culture and commas are swapped
        ' for dots, so 3,75 in a German culture becomes the SQL literal 3.75. PosSaNT is an
        ' integer and is appended without the swap.
        Dim SQLCmdStr As String = "INSERT INTO MontAuftragPos (PosKey, PosSaNT, PosMenge, PosAufmMenge, PosPEinh, PosMatM, PosMatZ, PosMat, PosZubM, PosZubZ, PosZub, PosLohnW, PosLohnB, PosLohnM, PosLohn, PosEP, PosGP, PosAZtBNetto, PosAZtWNetto, PosKoArt, PosNMatM, PosNMatZ, PosNMat, PosNZubM, PosNZubZ, PosNZub, PosVK1, PosVK2, PosVK3, PosBrutto, PosAZtW, PosAZtB, PosAZt, PosMwst, PosDatErfas, PosDatAend, PosDatKalk, PosProj, PosTitel, PosNr, PosUNr, PosSaKZ, PosSaSZ, PosZsKZ, PosTexKZ, PosArtNr, PosEinh, PosText1, PosText2, PosLText, PosZTab, PosAZtEH, PosKalkMerk, PosVonErfas, PosVonAend, PosVerarb, BruttoByIncl, CheckDate, LvSeite, UPosDrucken, PosNachlass, DelNotiz, LtDrucken, AufmassZeile, PosInfo, PosKeyORG, CheckDateORG, PosSync) " &
                                "VALUES (?, " &
                                    newPos.PosSaNT.ToString & ", " &
                                    newPos.PosMenge.ToString.Replace(",", ".") & ", " &
                                    newPos.PosAufmMenge.ToString.Replace(",", ".") & ", " &
                                    newPos.PosPEinh.ToString.Replace(",", ".") & ", " &
                                    newPos.PosMatM.ToString.Replace(",", ".") & ", " &
                                    newPos.PosMatZ.ToString.Replace(",", ".") & ", " &
                                    newPos.PosMat.ToString.Replace(",", ".") & ", " &
                                    newPos.PosZubM.ToString.Replace(",", ".") & ", " &
                                    newPos.PosZubZ.ToString.Replace(",", ".") & ", " &
                                    newPos.PosZub.ToString.Replace(",", ".") & ", " &
                                    newPos.PosLohnW.ToString.Replace(",", ".") & ", " &
                                    newPos.PosLohnB.ToString.Replace(",", ".") & ", " &
                                    newPos.PosLohnM.ToString.Replace(",", ".") & ", " &
                                    newPos.PosLohn.ToString.Replace(",", ".") & ", " &
                                    newPos.PosEP.ToString.Replace(",", ".") & ", " &
                                    newPos.PosGP.ToString.Replace(",", ".") & ", " &
                                    newPos.PosAZtBNetto.ToString.Replace(",", ".") & ", " &
                                    newPos.PosAZtWNetto.ToString.Replace(",", ".") & ", " &
                                    newPos.PosKoArt.ToString.Replace(",", ".") & ", " &
                                    newPos.PosNMatM.ToString.Replace(",", ".") & ", " &
                                    newPos.PosNMatZ.ToString.Replace(",", ".") & ", " &
                                    newPos.PosNMat.ToString.Replace(",", ".") & ", " &
                                    newPos.PosNZubM.ToString.Replace(",", ".") & ", " &
                                    newPos.PosNZubZ.ToString.Replace(",", ".") & ", " &
                                    newPos.PosNZub.ToString.Replace(",", ".") & ", " &
                                    newPos.PosVK1.ToString.Replace(",", ".") & ", " &
                                    newPos.PosVK2.ToString.Replace(",", ".") & ", " &
                                    newPos.PosVK3.ToString.Replace(",", ".") & ", " &
                                    newPos.PosBrutto.ToString.Replace(",", ".") & ", " &
                                    newPos.PosAZtW.ToString.Replace(",", ".") & ", " &
                                    newPos.PosAZtB.ToString.Replace(",", ".") & ", " &
                                    newPos.PosAZt.ToString.Replace(",", ".") & ", " &
                                    newPos.PosMwst.ToString.Replace(",", ".") & ", "
        ' New DateTime (year 1, January 1) stands for "no date" and is written as NULL. Any other
        ' date is written as a quoted literal in the current culture's default ToString format,
        ' which Jet must then parse.
        If newPos.PosDatErfas <> New DateTime Then
            SQLCmdStr = SQLCmdStr & "'" & newPos.PosDatErfas.ToString & "', "
        Else
            SQLCmdStr = SQLCmdStr & "NULL, "
        End If
        If newPos.PosDatAend <> New DateTime Then
            SQLCmdStr = SQLCmdStr & "'" & newPos.PosDatAend.ToString & "', "
        Else
            SQLCmdStr = SQLCmdStr & "NULL, "
        End If
        If newPos.PosDatKalk <> New DateTime Then
            SQLCmdStr = SQLCmdStr & "'" & newPos.PosDatKalk.ToString & "', "
        Else
            SQLCmdStr = SQLCmdStr & "NULL, "
        End If
        ' These nineteen placeholders fill PosProj through PosVerarb in column-list order,
        ' including PosZsKZ between PosSaSZ and PosTexKZ. They bind to the nineteen AddWithValue
        ' calls from "@PosProj" to "@PosVerarb" below.
        SQLCmdStr = SQLCmdStr & "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                "?, " &
                                newPos.BruttoByIncl.ToString.Replace(",", ".") & ", "
        ' CheckDate follows the same convention as the other dates: the default DateTime becomes
        ' NULL, anything else becomes a quoted culture-formatted literal.
        If newPos.CheckDate <> New DateTime Then
            SQLCmdStr = SQLCmdStr & "'" & newPos.CheckDate.ToString & "', "
        Else
            SQLCmdStr = SQLCmdStr & "NULL, "
        End If
        ' LvSeite is an Integer, so its ToString contains no decimal separator and needs no comma
        ' replacement.
        SQLCmdStr = SQLCmdStr & newPos.LvSeite.ToString & ", "
        ' Booleans are written as the Jet keywords True and False, not as parameters or numbers.
        If newPos.UPosDrucken = True Then
            SQLCmdStr = SQLCmdStr & "True, "
        Else
            SQLCmdStr = SQLCmdStr & "False, "
        End If
        ' PosNachlass and DelNotiz get the same comma-to-dot conversion as the other decimal
        ' literals so that Jet reads them as numbers.
        SQLCmdStr = SQLCmdStr & newPos.PosNachlass.ToString.Replace(",", ".") & ", "
        SQLCmdStr = SQLCmdStr & newPos.DelNotiz.ToString.Replace(",", ".") & ", "
        If newPos.LtDrucken = True Then
            SQLCmdStr = SQLCmdStr & "True, "
        Else
            SQLCmdStr = SQLCmdStr & "False, "
        End If
        ' These placeholders take AufmassZeile and PosInfo, and the next one takes PosKeyORG. They
        ' must stay in this order to match the three parameters added after "@PosVerarb".
        SQLCmdStr = SQLCmdStr & "?, " &
                                "?, "
        SQLCmdStr = SQLCmdStr & "?, "
        ' CheckDateORG sits between PosKeyORG and PosSync in the column list, so it is appended
        ' between their two placeholders.
        If newPos.CheckDateORG <> New DateTime Then
            SQLCmdStr = SQLCmdStr & "'" & newPos.CheckDateORG.ToString & "', "
        Else
            SQLCmdStr = SQLCmdStr & "NULL, "
        End If
        ' Closes the VALUES list with the PosSync placeholder. In total the text holds 1 + 19 + 3
        ' + 1 = 24 placeholders, matching the 24 parameters added below.
        SQLCmdStr = SQLCmdStr & "?)"
        ' The command is created only after the whole string has been assembled, because the date
        ' and boolean literals are decided by the branches above.
        Command = New Data.OleDb.OleDbCommand(SQLCmdStr, Connection)
        ' Parameters must be added in the order their "?" markers appear in SQLCmdStr, since OleDb
        ' ignores the names. Each Nothing string is sent as an empty string, so these text columns
        ' never receive NULL from this method.
        Command.Parameters.AddWithValue("@PosKey", If(newPos.PosKey, String.Empty))
        Command.Parameters.AddWithValue("@PosProj", If(newPos.PosProj, String.Empty))
        Command.Parameters.AddWithValue("@PosTitel", If(newPos.PosTitel, String.Empty))
        Command.Parameters.AddWithValue("@PosNr", If(newPos.PosNr, String.Empty))
        Command.Parameters.AddWithValue("@PosUNr", If(newPos.PosUNr, String.Empty))
        Command.Parameters.AddWithValue("@PosSaKZ", If(newPos.PosSaKZ, String.Empty))
        Command.Parameters.AddWithValue("@PosSaSZ", If(newPos.PosSaSZ, String.Empty))
        ' PosZsKZ is added here, after PosSaSZ and before PosTexKZ, matching its position in the
        ' column list rather than its position in getAuftragPosition's read order.
        Command.Parameters.AddWithValue("@PosZsKZ", If(newPos.PosZsKZ, String.Empty))
        Command.Parameters.AddWithValue("@PosTexKZ", If(newPos.PosTexKZ, String.Empty))
        Command.Parameters.AddWithValue("@PosArtNr", If(newPos.PosArtNr, String.Empty))
        Command.Parameters.AddWithValue("@PosEinh", If(newPos.PosEinh, String.Empty))
        Command.Parameters.AddWithValue("@PosText1", If(newPos.PosText1, String.Empty))
        Command.Parameters.AddWithValue("@PosText2", If(newPos.PosText2, String.Empty))
        Command.Parameters.AddWithValue("@PosLText", If(newPos.PosLText, String.Empty))
        Command.Parameters.AddWithValue("@PosZTab", If(newPos.PosZTab, String.Empty))
        Command.Parameters.AddWithValue("@PosAZtEH", If(newPos.PosAZtEH, String.Empty))
        Command.Parameters.AddWithValue("@PosKalkMerk", If(newPos.PosKalkMerk, String.Empty))
        Command.Parameters.AddWithValue("@PosVonErfas", If(newPos.PosVonErfas, String.Empty))
        Command.Parameters.AddWithValue("@PosVonAend", If(newPos.PosVonAend, String.Empty))
        Command.Parameters.AddWithValue("@PosVerarb", If(newPos.PosVerarb, String.Empty))
        ' The last four parameters cover AufmassZeile, PosInfo, PosKeyORG and PosSync. The literal
        ' CheckDateORG value sits in the SQL text between the last two.
        Command.Parameters.AddWithValue("@AufmassZeile", If(newPos.AufmassZeile, String.Empty))
        Command.Parameters.AddWithValue("@PosInfo", If(newPos.PosInfo, String.Empty))
        Command.Parameters.AddWithValue("@PosKeyORG", If(newPos.PosKeyORG, String.Empty))
        Command.Parameters.AddWithValue("@PosSync", If(newPos.PosSync, String.Empty))

        Try
            ' Opening the connection inside the Try means a missing or locked database file also
            ' ends in the error message and a False result.
            Connection.Open()
            Using Connection
                Command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' ex.ToString is shown, not ex.Message as in getAuftragPosition, so the dialog also
            ' includes the exception type and stack trace.
            MessageBox.Show("Fehler beim Einfügen einer Position. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            erg = False
        End Try

        ' True means the insert statement ran without an exception. The number of affected rows
        ' returned by ExecuteNonQuery is not checked.
        Return erg

    End Function


End Class
