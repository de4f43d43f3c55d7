' Loads every position row of one project from that project's own Access database into a
' project-type cls_Positionen container, one cls_Position per row. getProjektPositionen builds the
' connection from the App_Data path and the project number, filters the Positionen table by the
' same number and copies each non-null column into the matching property, converting text through
' TryParse where the property is numeric, date or boolean. The iModus argument only affects
' whether the long text is copied. Database errors are reported in a message box and swallowed, so
' the caller always gets a container, possibly empty or only partly filled.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization

Partial Public Class clsFunctions

    ''' <summary>
    ''' Returns the positions of project sProjNr in PosKey order. iModus -1 (the default) copies
    ''' every long text; 1 copies a long text only for rows without a unit number; any other value
    ''' leaves PosLText unset on every row.
    ''' </summary>
    Public Shared Function getProjektPositionen(ByVal sProjNr As String, Optional ByVal iModus As Integer = -1) As cls_Positionen

        'Array für Auftrags-Positionen anlegen
        Dim oPositionenProjekt As New cls_Positionen(cls_Positionen.enPosArt.Projekt)
        ' The file name is derived from the project number through ReplaceStringFileSafe, so each
        ' project has its own .mdb file. Path2App_Data is concatenated directly with that name, so
        ' it must already end in a path separator.
        Dim oDBConnectionPos As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        ' The WHERE clause still filters by PosProj, so rows of other projects stored in the same
        ' file are left out; the ORDER BY fixes the order in which positions are appended to the
        ' list.
        Dim oDBCommandPos As New OleDbCommand("SELECT Positionen.* FROM Positionen WHERE Positionen.PosProj = ? ORDER BY Positionen.PosKey ASC", oDBConnectionPos)
        ' OleDb binds parameters by position to the ? placeholder, so the name given here is not
        ' matched against the SQL; only the order of added parameters matters.
        oDBCommandPos.Parameters.AddWithValue("@PosProj", sProjNr)

        ' Any failure from opening the file to reading a column ends up in the Catch below, and
        ' positions already added stay in the container.
        Try
            oDBConnectionPos.Open()
            ' Using disposes the connection when the block ends, also when a row mapping throws,
            ' which releases the .mdb file for other callers.
            Using oDBConnectionPos

                Dim oDBReaderPositionen As OleDbDataReader = oDBCommandPos.ExecuteReader
                ' With no matching rows the loop is skipped and an empty container is returned.
                If oDBReaderPositionen.HasRows Then
                    While oDBReaderPositionen.Read()

                        ' A fresh position per row; columns that are DBNull below leave the value
                        ' this new object already holds.
                        Dim oPos As New cls_Position(cls_Position.enPosArt.Projekt)

                        If oDBReaderPositionen.Item("PosKey") IsNot DBNull.Value Then oPos.PosKey = oDBReaderPositionen.Item("PosKey").ToString
                        ' Each TryParse writes through the property: on unparsable text the
                        ' property is set to 0 rather than left unchanged. The value is turned
                        ' into text with the current culture and parsed back with the same
                        ' culture, so a numeric column round-trips; for example a stored 12.5
                        ' becomes "12,5" under a German culture and parses back to 12.5.
                        If oDBReaderPositionen.Item("PosSaNT") IsNot DBNull.Value Then Integer.TryParse(oDBReaderPositionen.Item("PosSaNT").ToString, oPos.PosSaNT)
                        If oDBReaderPositionen.Item("PosMenge") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosMenge").ToString, oPos.PosMenge)
                        If oDBReaderPositionen.Item("PosAufmMenge") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosAufmMenge").ToString, oPos.PosAufmMenge)
                        If oDBReaderPositionen.Item("PosPEinh") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosPEinh").ToString, oPos.PosPEinh)
                        If oDBReaderPositionen.Item("PosMatM") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosMatM").ToString, oPos.PosMatM)
                        If oDBReaderPositionen.Item("PosMatZ") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosMatZ").ToString, oPos.PosMatZ)
                        If oDBReaderPositionen.Item("PosMat") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosMat").ToString, oPos.PosMat)
                        If oDBReaderPositionen.Item("PosZubM") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosZubM").ToString, oPos.PosZubM)
                        If oDBReaderPositionen.Item("PosZubZ") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosZubZ").ToString, oPos.PosZubZ)
                        If oDBReaderPositionen.Item("PosZub") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosZub").ToString, oPos.PosZub)
                        If oDBReaderPositionen.Item("PosLohnW") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosLohnW").ToString, oPos.PosLohnW)
                        If oDBReaderPositionen.Item("PosLohnB") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosLohnB").ToString, oPos.PosLohnB)
                        If oDBReaderPositionen.Item("PosLohnM") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosLohnM").ToString, oPos.PosLohnM)
                        If oDBReaderPositionen.Item("PosLohn") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosLohn").ToString, oPos.PosLohn)
                        If oDBReaderPositionen.Item("PosEP") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosEP").ToString, oPos.PosEP)
                        If oDBReaderPositionen.Item("PosGP") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosGP").ToString, oPos.PosGP)
                        If oDBReaderPositionen.Item("PosAZtBNetto") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosAZtBNetto").ToString, oPos.PosAZtBNetto)
                        If oDBReaderPositionen.Item("PosAZtWNetto") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosAZtWNetto").ToString, oPos.PosAZtWNetto)
                        If oDBReaderPositionen.Item("PosKoArt") IsNot DBNull.Value Then Integer.TryParse(oDBReaderPositionen.Item("PosKoArt").ToString, oPos.PosKoArt)
                        If oDBReaderPositionen.Item("PosNMatM") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNMatM").ToString, oPos.PosNMatM)
                        If oDBReaderPositionen.Item("PosNMatZ") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNMatZ").ToString, oPos.PosNMatZ)
                        If oDBReaderPositionen.Item("PosNMat") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNMat").ToString, oPos.PosNMat)
                        If oDBReaderPositionen.Item("PosNZubM") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNZubM").ToString, oPos.PosNZubM)
                        If oDBReaderPositionen.Item("PosNZubZ") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNZubZ").ToString, oPos.PosNZubZ)
                        If oDBReaderPositionen.Item("PosNZub") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNZub").ToString, oPos.PosNZub)
                        If oDBReaderPositionen.Item("PosVK1") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosVK1").ToString, oPos.PosVK1)
                        If oDBReaderPositionen.Item("PosVK2") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosVK2").ToString, oPos.PosVK2)
                        If oDBReaderPositionen.Item("PosVK3") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosVK3").ToString, oPos.PosVK3)
                        If oDBReaderPositionen.Item("PosBrutto") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosBrutto").ToString, oPos.PosBrutto)
                        If oDBReaderPositionen.Item("PosAZtW") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosAZtW").ToString, oPos.PosAZtW)
                        If oDBReaderPositionen.Item("PosAZtB") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosAZtB").ToString, oPos.PosAZtB)
                        If oDBReaderPositionen.Item("PosAZt") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosAZt").ToString, oPos.PosAZt)
                        If oDBReaderPositionen.Item("PosMwst") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosMwst").ToString, oPos.PosMwst)
                        ' Dates also go through text in the current culture; text that cannot be
                        ' parsed sets the property to Date.MinValue.
                        If oDBReaderPositionen.Item("PosDatErfas") IsNot DBNull.Value Then Date.TryParse(oDBReaderPositionen.Item("PosDatErfas").ToString, oPos.PosDatErfas)
                        If oDBReaderPositionen.Item("PosDatAend") IsNot DBNull.Value Then Date.TryParse(oDBReaderPositionen.Item("PosDatAend").ToString, oPos.PosDatAend)
                        If oDBReaderPositionen.Item("PosDatKalk") IsNot DBNull.Value Then Date.TryParse(oDBReaderPositionen.Item("PosDatKalk").ToString, oPos.PosDatKalk)
                        If oDBReaderPositionen.Item("PosProj") IsNot DBNull.Value Then oPos.PosProj = oDBReaderPositionen.Item("PosProj").ToString
                        If oDBReaderPositionen.Item("PosTitel") IsNot DBNull.Value Then oPos.PosTitel = oDBReaderPositionen.Item("PosTitel").ToString
                        If oDBReaderPositionen.Item("PosNr") IsNot DBNull.Value Then oPos.PosNr = oDBReaderPositionen.Item("PosNr").ToString
                        ' PosUNr must be assigned before the long-text branch below, because
                        ' iModus 1 decides on its value.
                        If oDBReaderPositionen.Item("PosUNr") IsNot DBNull.Value Then oPos.PosUNr = oDBReaderPositionen.Item("PosUNr").ToString
                        If oDBReaderPositionen.Item("PosSaKZ") IsNot DBNull.Value Then oPos.PosSaKZ = oDBReaderPositionen.Item("PosSaKZ").ToString
                        If oDBReaderPositionen.Item("PosSaSZ") IsNot DBNull.Value Then oPos.PosSaSZ = oDBReaderPositionen.Item("PosSaSZ").ToString
                        If oDBReaderPositionen.Item("PosTexKZ") IsNot DBNull.Value Then oPos.PosTexKZ = oDBReaderPositionen.Item("PosTexKZ").ToString
                        If oDBReaderPositionen.Item("PosArtNr") IsNot DBNull.Value Then oPos.PosArtNr = oDBReaderPositionen.Item("PosArtNr").ToString
                        If oDBReaderPositionen.Item("PosEinh") IsNot DBNull.Value Then oPos.PosEinh = oDBReaderPositionen.Item("PosEinh").ToString
                        If oDBReaderPositionen.Item("PosText1") IsNot DBNull.Value Then oPos.PosText1 = oDBReaderPositionen.Item("PosText1").ToString
                        If oDBReaderPositionen.Item("PosText2") IsNot DBNull.Value Then oPos.PosText2 = oDBReaderPositionen.Item("PosText2").ToString
                        ' Long text is only considered when the column is not null; otherwise
                        ' PosLText keeps its initial value in every mode.
                        If oDBReaderPositionen.Item("PosLText") IsNot DBNull.Value Then
                            If iModus = -1 Then
                                oPos.PosLText = oDBReaderPositionen.Item("PosLText").ToString
                            ElseIf iModus = 1 Then 'Kurztexte eintragen, der Langtext aber nur beim Leistungskatalog. Und angeblich gibt es auch noch Leistungskatalog-VB-Units mit Langtexten, also nur eintragen, wenn keine Unit-Nr. vorhanden ist -> eine Unit ist also dann kein Leistungskatalog :)
                                ' With iModus 1, a row whose PosUNr is "" gets its long text,
                                ' while a row with, for example, PosUNr "U12" gets none; a row
                                ' with a null PosUNr column also compares against whatever the new
                                ' object holds.
                                If oPos.PosUNr = "" Then
                                    oPos.PosLText = oDBReaderPositionen.Item("PosLText").ToString
                                End If
                            End If
                        End If
                        If oDBReaderPositionen.Item("PosZTab") IsNot DBNull.Value Then
                        End If
                        ' PosAZtEH is copied as plain text, unlike the numeric PosAZt columns
                        ' above.
                        If oDBReaderPositionen.Item("PosAZtEH") IsNot DBNull.Value Then oPos.PosAZtEH = oDBReaderPositionen.Item("PosAZtEH").ToString
                        If oDBReaderPositionen.Item("PosKalkMerk") IsNot DBNull.Value Then oPos.PosKalkMerk = oDBReaderPositionen.Item("PosKalkMerk").ToString
                        If oDBReaderPositionen.Item("PosVonErfas") IsNot DBNull.Value Then oPos.PosVonErfas = oDBReaderPositionen.Item("PosVonErfas").ToString
                        If oDBReaderPositionen.Item("PosVonAend") IsNot DBNull.Value Then oPos.PosVonAend = oDBReaderPositionen.Item("PosVonAend").ToString
                        If oDBReaderPositionen.Item("PosVerarb") IsNot DBNull.Value Then
                        End If
                        ' From here on the columns are again converted by TryParse, so a value
                        ' that cannot be parsed becomes 0, Date.MinValue or False on the property.
                        If oDBReaderPositionen.Item("BruttoByIncl") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("BruttoByIncl").ToString, oPos.BruttoByIncl)
                        If oDBReaderPositionen.Item("CheckDate") IsNot DBNull.Value Then Date.TryParse(oDBReaderPositionen.Item("CheckDate").ToString, oPos.CheckDate)
                        If oDBReaderPositionen.Item("LvSeite") IsNot DBNull.Value Then Integer.TryParse(oDBReaderPositionen.Item("LvSeite").ToString, oPos.LvSeite)
                        If oDBReaderPositionen.Item("PosZsKZ") IsNot DBNull.Value Then oPos.PosZsKZ = oDBReaderPositionen.Item("PosZsKZ").ToString
                        ' Boolean.TryParse accepts only "True" or "False" (case-insensitive,
                        ' surrounding whitespace allowed), so a Yes/No column round-trips through
                        ' ToString, while any other text such as "1" yields False.
                        If oDBReaderPositionen.Item("UPosDrucken") IsNot DBNull.Value Then Boolean.TryParse(oDBReaderPositionen.Item("UPosDrucken").ToString, oPos.UPosDrucken)
                        If oDBReaderPositionen.Item("PosNachlass") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("PosNachlass").ToString, oPos.PosNachlass)
                        If oDBReaderPositionen.Item("DelNotiz") IsNot DBNull.Value Then Double.TryParse(oDBReaderPositionen.Item("DelNotiz").ToString, oPos.DelNotiz)
                        If oDBReaderPositionen.Item("LtDrucken") IsNot DBNull.Value Then Boolean.TryParse(oDBReaderPositionen.Item("LtDrucken").ToString, oPos.LtDrucken)
                        If oDBReaderPositionen.Item("PosInfo") IsNot DBNull.Value Then oPos.PosInfo = oDBReaderPositionen.Item("PosInfo").ToString

                        ' The position is appended only after all its columns have been mapped, so
                        ' a failure in the middle of a row does not add a half-filled position.
                        oPositionenProjekt.oPositionen.Add(oPos)
                    End While
                End If

            End Using
        Catch ex As Exception
            ' The exception is shown to the user instead of being rethrown, so callers cannot tell
            ' a failed read from a project with few or no positions except by what the container
            ' holds.
            MessageBox.Show("Fehler beim Zugriff auf die Positionen des Projektes (#25786). Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' Returned in every case, including after an error, with whatever positions were appended
        ' before the failure.
        getProjektPositionen = oPositionenProjekt

    End Function


End Class
