' Loads the supplementary-order positions of one project, meaning rows with a nonzero PosSaNT,
' from that project's own Access database and returns them as a cls_Positionen collection. The
' project number locates the database file, and a parameterised query selects and orders the rows.
' Each row is then copied field by field into a new cls_Position. Null values are skipped and
' unparsable numbers or dates become defaults. Database errors are shown in a message box rather
' than thrown, so callers always get a collection back, possibly empty or partial.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Windows.Forms

Partial Public Class clsFunctions

    ''' <summary>
    ''' Liest die Positionen der Nachträge des Projektes aus der Projekt-DB aus
    ''' </summary>
    ''' <param name="sProjNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getProjektPositionenInNachträgen(ByVal sProjNr As String) As cls_Positionen

        ' The collection is created before any database access so that it can still be returned
        ' when opening or reading fails.
        Dim myPos As New cls_Positionen(cls_Positionen.enPosArt.Projekt)
        ' Each project has its own .mdb file, whose path is Path2App_Data, then the result of
        ' ReplaceStringFileSafe on the project number, then ".mdb". For project "4711" that is
        ' Path2App_Data & ReplaceStringFileSafe("4711") & ".mdb".
        Dim myProjDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim myOLE_CMD As OleDb.OleDbCommand

        ' Rows with PosSaNT = 0 are excluded, and the rest come sorted by PosSaNT, then PosKey.
        ' For example, rows (2,"A"), (1,"B") and (0,"C") return B, then A. The PosProj filter also
        ' limits rows to this project within its own file.
        myOLE_CMD = New OleDbCommand("SELECT Positionen.* FROM Positionen WHERE Positionen.PosProj = ? AND Positionen.PosSaNT <> 0 ORDER BY Positionen.PosSaNT ASC, Positionen.PosKey ASC", myProjDB)
        ' OLE DB binds ? placeholders by position, not by name, so this value fills the only
        ' placeholder. A Nothing project number is sent as an empty string.
        myOLE_CMD.Parameters.AddWithValue("?", If(sProjNr, String.Empty))


        Dim dr As OleDbDataReader

        Try
            ' Opening happens inside Try, so a missing or locked file ends in the Catch below with
            ' an empty collection.
            myProjDB.Open()
            ' The Using block disposes the already opened connection when the block is left,
            ' either normally or by an exception.
            Using myProjDB
                dr = myOLE_CMD.ExecuteReader
                ' --- Datenreader durchlaufen und die Array damit füllen ---
                If dr.HasRows = True Then
                    ' With no matching rows the loop is skipped and the empty collection is
                    ' returned.
                    Do While dr.Read = True
                        ' A fresh object is created for each row and added to the collection only
                        ' after all its fields are set.
                        Dim tPos As New cls_Position(cls_Position.enPosArt.Projekt)
                        ' DBNull values are skipped rather than converted, so the property keeps
                        ' whatever the constructor gave it. Calling ToString on DBNull would store
                        ' an empty string instead.
                        If Not dr("PosKey") Is DBNull.Value Then : tPos.PosKey = dr("PosKey").ToString : End If
                        ' Values go through ToString and then TryParse, with the property passed
                        ' ByRef, so VB writes the parse result back into it. A value that does not
                        ' parse therefore sets the property to 0 rather than leaving it unchanged.
                        ' Numbers round-trip in the current culture: 1.5 becomes "1,5" under a
                        ' German culture and parses back to 1.5.
                        If Not dr("PosSaNT") Is DBNull.Value Then : Integer.TryParse(dr("PosSaNT").ToString, tPos.PosSaNT) : End If
                        If Not dr("PosMenge") Is DBNull.Value Then : Double.TryParse(dr("PosMenge").ToString, tPos.PosMenge) : End If
                        If Not dr("PosAufmMenge") Is DBNull.Value Then : Double.TryParse(dr("PosAufmMenge").ToString, tPos.PosAufmMenge) : End If
                        If Not dr("PosPEinh") Is DBNull.Value Then : Double.TryParse(dr("PosPEinh").ToString, tPos.PosPEinh) : End If
                        If Not dr("PosMatM") Is DBNull.Value Then : Double.TryParse(dr("PosMatM").ToString, tPos.PosMatM) : End If
                        If Not dr("PosMatZ") Is DBNull.Value Then : Double.TryParse(dr("PosMatZ").ToString, tPos.PosMatZ) : End If
                        If Not dr("PosMat") Is DBNull.Value Then : Double.TryParse(dr("PosMat").ToString, tPos.PosMat) : End If
                        If Not dr("PosZubM") Is DBNull.Value Then : Double.TryParse(dr("PosZubM").ToString, tPos.PosZubM) : End If
                        If Not dr("PosZubZ") Is DBNull.Value Then : Double.TryParse(dr("PosZubZ").ToString, tPos.PosZubZ) : End If
                        If Not dr("PosZub") Is DBNull.Value Then : Double.TryParse(dr("PosZub").ToString, tPos.PosZub) : End If
                        If Not dr("PosLohnW") Is DBNull.Value Then : Double.TryParse(dr("PosLohnW").ToString, tPos.PosLohnW) : End If
                        If Not dr("PosLohnB") Is DBNull.Value Then : Double.TryParse(dr("PosLohnB").ToString, tPos.PosLohnB) : End If
                        If Not dr("PosLohnM") Is DBNull.Value Then : Double.TryParse(dr("PosLohnM").ToString, tPos.PosLohnM) : End If
                        If Not dr("PosLohn") Is DBNull.Value Then : Double.TryParse(dr("PosLohn").ToString, tPos.PosLohn) : End If
                        If Not dr("PosEP") Is DBNull.Value Then : Double.TryParse(dr("PosEP").ToString, tPos.PosEP) : End If
                        If Not dr("PosGP") Is DBNull.Value Then : Double.TryParse(dr("PosGP").ToString, tPos.PosGP) : End If
                        If Not dr("PosAZtBNetto") Is DBNull.Value Then : Double.TryParse(dr("PosAZtBNetto").ToString, tPos.PosAZtBNetto) : End If
                        If Not dr("PosAZtWNetto") Is DBNull.Value Then : Double.TryParse(dr("PosAZtWNetto").ToString, tPos.PosAZtWNetto) : End If
                        If Not dr("PosKoArt") Is DBNull.Value Then : Integer.TryParse(dr("PosKoArt").ToString, tPos.PosKoArt) : End If
                        If Not dr("PosNMatM") Is DBNull.Value Then : Double.TryParse(dr("PosNMatM").ToString, tPos.PosNMatM) : End If
                        If Not dr("PosNMatZ") Is DBNull.Value Then : Double.TryParse(dr("PosNMatZ").ToString, tPos.PosNMatZ) : End If
                        If Not dr("PosNMat") Is DBNull.Value Then : Double.TryParse(dr("PosNMat").ToString, tPos.PosNMat) : End If
                        If Not dr("PosNZubM") Is DBNull.Value Then : Double.TryParse(dr("PosNZubM").ToString, tPos.PosNZubM) : End If
                        If Not dr("PosNZubZ") Is DBNull.Value Then : Double.TryParse(dr("PosNZubZ").ToString, tPos.PosNZubZ) : End If
                        If Not dr("PosNZub") Is DBNull.Value Then : Double.TryParse(dr("PosNZub").ToString, tPos.PosNZub) : End If
                        If Not dr("PosVK1") Is DBNull.Value Then : Double.TryParse(dr("PosVK1").ToString, tPos.PosVK1) : End If
                        If Not dr("PosVK2") Is DBNull.Value Then : Double.TryParse(dr("PosVK2").ToString, tPos.PosVK2) : End If
                        If Not dr("PosVK3") Is DBNull.Value Then : Double.TryParse(dr("PosVK3").ToString, tPos.PosVK3) : End If
                        If Not dr("PosBrutto") Is DBNull.Value Then : Double.TryParse(dr("PosBrutto").ToString, tPos.PosBrutto) : End If
                        If Not dr("PosAZtW") Is DBNull.Value Then : Double.TryParse(dr("PosAZtW").ToString, tPos.PosAZtW) : End If
                        If Not dr("PosAZtB") Is DBNull.Value Then : Double.TryParse(dr("PosAZtB").ToString, tPos.PosAZtB) : End If
                        If Not dr("PosAZt") Is DBNull.Value Then : Double.TryParse(dr("PosAZt").ToString, tPos.PosAZt) : End If
                        If Not dr("PosMwst") Is DBNull.Value Then : Double.TryParse(dr("PosMwst").ToString, tPos.PosMwst) : End If
                        ' Date.TryParse yields Date.MinValue for text it cannot read, and that
                        ' value is written into the property.
                        If Not dr("PosDatErfas") Is DBNull.Value Then : Date.TryParse(dr("PosDatErfas").ToString, tPos.PosDatErfas) : End If
                        If Not dr("PosDatAend") Is DBNull.Value Then : Date.TryParse(dr("PosDatAend").ToString, tPos.PosDatAend) : End If
                        If Not dr("PosDatKalk") Is DBNull.Value Then : Date.TryParse(dr("PosDatKalk").ToString, tPos.PosDatKalk) : End If
                        If Not dr("PosProj") Is DBNull.Value Then : tPos.PosProj = dr("PosProj").ToString : End If
                        If Not dr("PosTitel") Is DBNull.Value Then : tPos.PosTitel = dr("PosTitel").ToString : End If
                        If Not dr("PosNr") Is DBNull.Value Then : tPos.PosNr = dr("PosNr").ToString : End If
                        If Not dr("PosUNr") Is DBNull.Value Then : tPos.PosUNr = dr("PosUNr").ToString : End If
                        If Not dr("PosSaKZ") Is DBNull.Value Then : tPos.PosSaKZ = dr("PosSaKZ").ToString : End If
                        If Not dr("PosSaSZ") Is DBNull.Value Then : tPos.PosSaSZ = dr("PosSaSZ").ToString : End If
                        If Not dr("PosTexKZ") Is DBNull.Value Then : tPos.PosTexKZ = dr("PosTexKZ").ToString : End If
                        If Not dr("PosArtNr") Is DBNull.Value Then : tPos.PosArtNr = dr("PosArtNr").ToString : End If
                        If Not dr("PosEinh") Is DBNull.Value Then : tPos.PosEinh = dr("PosEinh").ToString : End If
                        If Not dr("PosText1") Is DBNull.Value Then : tPos.PosText1 = dr("PosText1").ToString : End If
                        If Not dr("PosText2") Is DBNull.Value Then : tPos.PosText2 = dr("PosText2").ToString : End If
                        If Not dr("PosLText") Is DBNull.Value Then : tPos.PosLText = dr("PosLText").ToString : End If
                        If Not dr("PosZTab") Is DBNull.Value Then : tPos.PosZTab = dr("PosZTab").ToString : End If
                        If Not dr("PosAZtEH") Is DBNull.Value Then : tPos.PosAZtEH = dr("PosAZtEH").ToString : End If
                        If Not dr("PosKalkMerk") Is DBNull.Value Then : tPos.PosKalkMerk = dr("PosKalkMerk").ToString : End If
                        If Not dr("PosVonErfas") Is DBNull.Value Then : tPos.PosVonErfas = dr("PosVonErfas").ToString : End If
                        If Not dr("PosVonAend") Is DBNull.Value Then : tPos.PosVonAend = dr("PosVonAend").ToString : End If
                        If Not dr("PosVerarb") Is DBNull.Value Then : tPos.PosVerarb = dr("PosVerarb").ToString : End If
                        If Not dr("BruttoByIncl") Is DBNull.Value Then : Double.TryParse(dr("BruttoByIncl").ToString, tPos.BruttoByIncl) : End If
                        If Not dr("CheckDate") Is DBNull.Value Then : Date.TryParse(dr("CheckDate").ToString, tPos.CheckDate) : End If
                        If Not dr("LvSeite") Is DBNull.Value Then : Integer.TryParse(dr("LvSeite").ToString, tPos.LvSeite) : End If
                        If Not dr("PosZsKZ") Is DBNull.Value Then : tPos.PosZsKZ = dr("PosZsKZ").ToString : End If
                        ' Boolean.TryParse accepts only "True" or "False", ignoring case, which is
                        ' what a Boolean column's ToString produces. A text such as "-1" or "1"
                        ' fails and sets the property to False.
                        If Not dr("UPosDrucken") Is DBNull.Value Then : Boolean.TryParse(dr("UPosDrucken").ToString, tPos.UPosDrucken) : End If
                        If Not dr("PosNachlass") Is DBNull.Value Then : Double.TryParse(dr("PosNachlass").ToString, tPos.PosNachlass) : End If
                        If Not dr("DelNotiz") Is DBNull.Value Then : Double.TryParse(dr("DelNotiz").ToString, tPos.DelNotiz) : End If
                        If Not dr("LtDrucken") Is DBNull.Value Then : Boolean.TryParse(dr("LtDrucken").ToString, tPos.LtDrucken) : End If
                        If Not dr("PosInfo") Is DBNull.Value Then : tPos.PosInfo = dr("PosInfo").ToString : End If

                        ' oPositionen keeps the query order, so the caller sees positions grouped
                        ' by PosSaNT and sorted by PosKey within each group.
                        myPos.oPositionen.Add(tPos)

                    Loop
                End If
            End Using
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown. Positions read before the failure
            ' stay in myPos and are still returned.
            MessageBox.Show("Fehler beim Zugriff auf die Positionen des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' The collection is returned in every case, possibly empty.
        Return myPos

    End Function

End Class
