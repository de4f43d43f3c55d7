' Searches the positions of one order by text and returns them as a filled cls_Positionen list.
' getAuftragPositionenSuche first picks the database file from the order kind and a history flag,
' then builds a parameterized query that finds the search text anywhere in the two position text
' columns and, if asked, in the article number. Each result row is copied column by column into a
' new cls_Position: null columns are skipped, and numeric, date and boolean columns are parsed
' from their text form. Errors while opening or reading are shown in a message box instead of
' being thrown, and the list built up to that point is returned.
Option Explicit On
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix.clsFunctions


Partial Public Class clsFunctions

#Region "Declarations"

#End Region


    ''' <summary>
    ''' sAuftrNr must equal PosProj exactly, while SSuchString is matched as a substring.
    ''' iMontageauftragsART and iHistoryDaten only choose which database file is read, because every
    ''' file is queried through the same MontAuftragPos table.
    ''' </summary>
    Public Shared Function getAuftragPositionenSuche(ByVal sAuftrNr As String, ByVal SSuchString As String, _
                                                     ByVal bInclArtNr As Boolean, ByVal iMontageauftragsART As Integer, _
                                                     ByVal iHistoryDaten As Integer) As cls_Positionen
        ' The list and every position created below are marked as Montageauftrag, even when the
        ' rows come from the Tagesberichte or Aufmasse files.
        Dim oPositionen As New cls_Positionen(cls_Positionen.enPosArt.Montageauftrag)

        ' The default is the order file. Only iHistoryDaten = 1 switches to the history variant,
        ' so 0, 2 or any other value reads the current data.
        Dim sDBName4BasicAccess As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sDBName4BasicAccess = FileNamebnMOBAuftraegeHistoryConst()
        End If

        ' Kinds 3 and 4 replace the choice made above, and every other kind keeps the order file.
        ' For example, ART = 4 with history 1 gives FileNamebnMOBAufmasseHistory, and ART = 2 with
        ' history 1 gives FileNamebnMOBAuftraegeHistoryConst().
        If iMontageauftragsART = 3 Then
            sDBName4BasicAccess = clsFunctions.FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sDBName4BasicAccess = clsFunctions.FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            sDBName4BasicAccess = clsFunctions.FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                sDBName4BasicAccess = clsFunctions.FileNamebnMOBAufmasseHistory
            End If
        End If

        ' The folder and the file name are joined with no separator in between, so Path2App_Data
        ' or the file name must already supply it. The connection is built here, outside the Try,
        ' so an error from this constructor reaches the caller.
        Dim oConAuftr As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                             clsFunctions.Path2App_Data & sDBName4BasicAccess)
        ' The parenthesis opened before PosText1 stays open on purpose, so the optional
        ' article-number condition can join the same OR group. This keeps it under the PosProj
        ' filter instead of widening the search to other orders.
        Dim sStrSQL As String = "SELECT MontAuftragPos.* FROM MontAuftragPos " & _
                                "WHERE MontAuftragPos.PosProj = ? AND " & _
                                          "(MontAuftragPos.PosText1 LIKE ? OR " & _
                                           "MontAuftragPos.PosText2 LIKE ? "

        ' When this clause is added, a fourth "?" appears, and exactly one more parameter must be
        ' added further down.
        If bInclArtNr Then
            sStrSQL = sStrSQL & "OR MontAuftragPos.PosArtNr LIKE ? "
        End If

        ' The OR group is closed for both variants before ORDER BY. The returned list keeps this
        ' PosKey order because rows are appended as they are read.
        sStrSQL = sStrSQL & ") " & _
                                "ORDER BY MontAuftragPos.PosKey ASC"

        Dim MyConnectionCmd As OleDbCommand = New OleDbCommand(sStrSQL, oConAuftr)
        ' The search text is wrapped in % so it matches anywhere in the column. An empty or
        ' Nothing search text gives "%%", which matches every non-null value, so only rows whose
        ' checked columns are all null drop out. A % or _ typed by the user also works as a
        ' wildcard.
        Dim sSuchMuster As String = "%" & SSuchString & "%"
        ' OLE DB binds "?" placeholders by position, not by name, so the order of these calls must
        ' match the order of the placeholders in sStrSQL. A Nothing order number is sent as an
        ' empty string so the parameter still has a value.
        MyConnectionCmd.Parameters.AddWithValue("@PosProj", If(sAuftrNr, String.Empty))
        MyConnectionCmd.Parameters.AddWithValue("@PosText1", sSuchMuster)
        MyConnectionCmd.Parameters.AddWithValue("@PosText2", sSuchMuster)
        ' This mirrors the check on bInclArtNr above. A mismatch would leave the placeholder count
        ' and the parameter count out of step, and ExecuteReader would then fail.
        If bInclArtNr Then
            MyConnectionCmd.Parameters.AddWithValue("@PosArtNr", sSuchMuster)
        End If
        Dim myDataReader As OleDbDataReader
        Try
            ' Opening inside the Try means a missing or locked database file ends in the message
            ' box below. In that case the empty list is returned.
            oConAuftr.Open()

            ' The Using block disposes the connection when reading ends, whether it ends normally
            ' or through an exception.
            Using oConAuftr

                myDataReader = MyConnectionCmd.ExecuteReader
                ' With no matching rows the loop is skipped, and the caller receives an empty
                ' list.
                If myDataReader.HasRows Then
                    Dim oPosition As cls_Position
                    While myDataReader.Read

                        ' A fresh object is made for each row, so entries in the list never share
                        ' state.
                        oPosition = New cls_Position(cls_Position.enPosArt.Montageauftrag)

                        ' Each column is first checked for DBNull, so a null leaves that member at
                        ' the value the constructor gave it. Looking up a column name the table
                        ' does not have throws, which ends the whole read in the Catch below.
                        If Not myDataReader.Item("PosKey") Is DBNull.Value Then _
                            oPosition.PosKey = myDataReader.Item("PosKey").ToString
                        ' Numeric columns are turned into text and parsed back. If parsing fails,
                        ' TryParse writes 0 into the member, which replaces the constructor's
                        ' value.
                        If Not myDataReader.Item("PosSaNT") Is DBNull.Value Then _
                            Integer.TryParse(myDataReader.Item("PosSaNT").ToString, oPosition.PosSaNT)

                        ' Both ToString and Double.TryParse use the current culture, so a decimal
                        ' such as 2,5 or 2.5 survives the trip as long as the culture does not
                        ' change in between.
                        If Not myDataReader.Item("PosMenge") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosMenge").ToString, oPosition.PosMenge)
                        If Not myDataReader.Item("PosAufmMenge") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosAufmMenge").ToString, oPosition.PosAufmMenge)

                        If Not myDataReader.Item("PosPEinh") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosPEinh").ToString, oPosition.PosPEinh)

                        If Not myDataReader.Item("PosMatM") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosMatM").ToString, oPosition.PosMatM)
                        If Not myDataReader.Item("PosMatZ") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosMatZ").ToString, oPosition.PosMatZ)
                        If Not myDataReader.Item("PosMat") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosMat").ToString, oPosition.PosMat)

                        If Not myDataReader.Item("PosZubM") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosZubM").ToString, oPosition.PosZubM)
                        If Not myDataReader.Item("PosZubZ") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosZubZ").ToString, oPosition.PosZubZ)
                        If Not myDataReader.Item("PosZub") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosZub").ToString, oPosition.PosZub)

                        If Not myDataReader.Item("PosLohnW") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosLohnW").ToString, oPosition.PosLohnW)
                        If Not myDataReader.Item("PosLohnB") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosLohnB").ToString, oPosition.PosLohnB)
                        If Not myDataReader.Item("PosLohnM") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosLohnM").ToString, oPosition.PosLohnM)
                        If Not myDataReader.Item("PosLohn") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosLohn").ToString, oPosition.PosLohn)

                        If Not myDataReader.Item("PosEP") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosEP").ToString, oPosition.PosEP)
                        If Not myDataReader.Item("PosGP") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosGP").ToString, oPosition.PosGP)

                        If Not myDataReader.Item("PosAZtBNetto") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosAZtBNetto").ToString, oPosition.PosAZtBNetto)
                        If Not myDataReader.Item("PosAZtWNetto") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosAZtWNetto").ToString, oPosition.PosAZtWNetto)

                        If Not myDataReader.Item("PosKoArt") Is DBNull.Value Then _
                            Integer.TryParse(myDataReader.Item("PosKoArt").ToString, oPosition.PosKoArt)

                        If Not myDataReader.Item("PosNMatM") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosNMatM").ToString, oPosition.PosNMatM)
                        If Not myDataReader.Item("PosNMatZ") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosNMatZ").ToString, oPosition.PosNMatZ)
                        If Not myDataReader.Item("PosNMat") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosNMat").ToString, oPosition.PosNMat)

                        If Not myDataReader.Item("PosNZubM") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosNZubM").ToString, oPosition.PosNZubM)
                        If Not myDataReader.Item("PosNZubZ") Is DBNull.Value Then _
                           Double.TryParse(myDataReader.Item("PosNZubZ").ToString, oPosition.PosNZubZ)
                        If Not myDataReader.Item("PosNZub") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosNZub").ToString, oPosition.PosNZub)

                        If Not myDataReader.Item("PosVK1") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosVK1").ToString, oPosition.PosVK1)
                        If Not myDataReader.Item("PosVK2") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosVK2").ToString, oPosition.PosVK2)
                        If Not myDataReader.Item("PosVK3") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosVK3").ToString, oPosition.PosVK3)
                        If Not myDataReader.Item("PosBrutto") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosBrutto").ToString, oPosition.PosBrutto)

                        If Not myDataReader.Item("PosAZtW") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosAZtW").ToString, oPosition.PosAZtW)
                        If Not myDataReader.Item("PosAZtB") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosAZtB").ToString, oPosition.PosAZtB)
                        If Not myDataReader.Item("PosAZt") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosAZt").ToString, oPosition.PosAZt)
                        If Not myDataReader.Item("PosMwst") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosMwst").ToString, oPosition.PosMwst)

                        ' Dates take the same route through text. Text that Date.TryParse cannot
                        ' read leaves Date.MinValue in the member.
                        If Not myDataReader.Item("PosDatErfas") Is DBNull.Value Then _
                           Date.TryParse(myDataReader.Item("PosDatErfas").ToString, oPosition.PosDatErfas)

                        If Not myDataReader.Item("PosDatAend") Is DBNull.Value Then _
                            Date.TryParse(myDataReader.Item("PosDatAend").ToString, oPosition.PosDatAend)

                        If Not myDataReader.Item("PosDatKalk") Is DBNull.Value Then _
                            Date.TryParse(myDataReader.Item("PosDatKalk").ToString, oPosition.PosDatKalk)

                        ' Text columns are copied as they are, so an empty string in the database
                        ' stays empty and only null leaves the member untouched.
                        If Not myDataReader.Item("PosProj") Is DBNull.Value Then _
                            oPosition.PosProj = myDataReader.Item("PosProj").ToString
                        If Not myDataReader.Item("PosTitel") Is DBNull.Value Then _
                            oPosition.PosTitel = myDataReader.Item("PosTitel").ToString
                        If Not myDataReader.Item("PosNr") Is DBNull.Value Then _
                            oPosition.PosNr = myDataReader.Item("PosNr").ToString
                        If Not myDataReader.Item("PosUNr") Is DBNull.Value Then _
                            oPosition.PosUNr = myDataReader.Item("PosUNr").ToString
                        If Not myDataReader.Item("PosSaKZ") Is DBNull.Value Then _
                            oPosition.PosSaKZ = myDataReader.Item("PosSaKZ").ToString
                        If Not myDataReader.Item("PosSaSZ") Is DBNull.Value Then _
                            oPosition.PosSaSZ = myDataReader.Item("PosSaSZ").ToString
                        If Not myDataReader.Item("PosTexKZ") Is DBNull.Value Then _
                            oPosition.PosTexKZ = myDataReader.Item("PosTexKZ").ToString
                        If Not myDataReader.Item("PosArtNr") Is DBNull.Value Then _
                            oPosition.PosArtNr = myDataReader.Item("PosArtNr").ToString
                        If Not myDataReader.Item("PosEinh") Is DBNull.Value Then _
                           oPosition.PosEinh = myDataReader.Item("PosEinh").ToString
                        If Not myDataReader.Item("PosText1") Is DBNull.Value Then _
                            oPosition.PosText1 = myDataReader.Item("PosText1").ToString
                        If Not myDataReader.Item("PosText2") Is DBNull.Value Then _
                            oPosition.PosText2 = myDataReader.Item("PosText2").ToString
                        If Not myDataReader.Item("PosLText") Is DBNull.Value Then _
                            oPosition.PosLText = myDataReader.Item("PosLText").ToString
                        If Not myDataReader.Item("PosZTab") Is DBNull.Value Then _
                            oPosition.PosZTab = myDataReader.Item("PosZTab").ToString
                        If Not myDataReader.Item("PosAZtEH") Is DBNull.Value Then _
                            oPosition.PosAZtEH = myDataReader.Item("PosAZtEH").ToString
                        If Not myDataReader.Item("PosKalkMerk") Is DBNull.Value Then _
                           oPosition.PosKalkMerk = myDataReader.Item("PosKalkMerk").ToString

                        If Not myDataReader.Item("PosVonErfas") Is DBNull.Value Then _
                            oPosition.PosVonErfas = myDataReader.Item("PosVonErfas").ToString()
                        If Not myDataReader.Item("PosVonAend") Is DBNull.Value Then _
                            oPosition.PosVonAend = myDataReader.Item("PosVonAend").ToString()
                        If Not myDataReader.Item("PosVerarb") Is DBNull.Value Then _
                            oPosition.PosVerarb = myDataReader.Item("PosVerarb").ToString()

                        ' BruttoByIncl is parsed as a Double like the other amounts, so a failed
                        ' parse stores 0 here as well.
                        If Not myDataReader.Item("BruttoByIncl") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("BruttoByIncl").ToString, oPosition.BruttoByIncl)

                        If Not myDataReader.Item("CheckDate") Is DBNull.Value Then _
                            Date.TryParse(myDataReader.Item("CheckDate").ToString, oPosition.CheckDate)

                        If Not myDataReader.Item("LvSeite") Is DBNull.Value Then _
                           Integer.TryParse(myDataReader.Item("LvSeite").ToString, oPosition.LvSeite)

                        If Not myDataReader.Item("PosZsKZ") Is DBNull.Value Then _
                            oPosition.PosZsKZ = myDataReader.Item("PosZsKZ").ToString

                        ' Boolean.TryParse only accepts the words True or False, in any case. A
                        ' stored value whose text is something else, such as -1, ends up as False.
                        If Not myDataReader.Item("UPosDrucken") Is DBNull.Value Then _
                            Boolean.TryParse(myDataReader.Item("UPosDrucken").ToString, oPosition.UPosDrucken)

                        If Not myDataReader.Item("PosNachlass") Is DBNull.Value Then _
                            Double.TryParse(myDataReader.Item("PosNachlass").ToString, oPosition.PosNachlass)

                        ' DelNotiz is read as a number, so text that cannot be parsed as a Double
                        ' becomes 0.
                        If Not myDataReader.Item("DelNotiz") Is DBNull.Value Then _
                           Double.TryParse(myDataReader.Item("DelNotiz").ToString, oPosition.DelNotiz)
                        If Not myDataReader.Item("LtDrucken") Is DBNull.Value Then _
                           Boolean.TryParse(myDataReader.Item("LtDrucken").ToString, oPosition.LtDrucken)

                        If Not myDataReader.Item("AufmassZeile") Is DBNull.Value Then _
                           oPosition.AufmassZeile = myDataReader.Item("AufmassZeile").ToString
                        If Not myDataReader.Item("PosInfo") Is DBNull.Value Then _
                            oPosition.PosInfo = myDataReader.Item("PosInfo").ToString

                        ' PosKeyORG and CheckDateORG are read in the same way as PosKey and
                        ' CheckDate and kept in their own members.
                        If Not myDataReader.Item("PosKeyORG") Is DBNull.Value Then _
                            oPosition.PosKeyORG = myDataReader.Item("PosKeyORG").ToString
                        If Not myDataReader.Item("CheckDateORG") Is DBNull.Value Then _
                            Date.TryParse(myDataReader.Item("CheckDateORG").ToString, oPosition.CheckDateORG)
                        If Not myDataReader.Item("PosSync") Is DBNull.Value Then _
                            oPosition.PosSync = myDataReader.Item("PosSync").ToString

                        ' Positions are added in reader order, which is ascending PosKey. If a
                        ' later row throws, the rows already added stay in the list.
                        oPositionen.oPositionen.Add(oPosition)

                    End While
                End If
            End Using

        Catch ex As Exception
            ' Every exception from opening, querying or mapping ends here. The user sees the
            ' German message with the system text, and the caller receives no exception.
            MessageBox.Show("Fehler beim Zugriff auf die Material-Positionen des Auftrages. " & _
                            "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' The result is never Nothing. It may be empty or partial after an error, so a caller
        ' cannot tell a failed read from an order without matches.
        Return oPositionen
    End Function

End Class
