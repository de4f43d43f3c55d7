' Loads every address-role assignment stored for one plant number from the Jet/Access maintenance
' database and returns them sorted by role description. Each row becomes a cls_W2Adresszuordnungen
' object. Errors are shown to the user, not thrown, so callers always get a list.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices.Marshal
Imports System.Xml.XPath

Partial Public Class clsFunctions

    Public Shared Function getW2Adresszuordnungen(ByVal sAnlagenNr As String) As List(Of cls_W2Adresszuordnungen)
        Dim lZuordnungen As New List(Of cls_W2Adresszuordnungen)
        Dim conW2ZU As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim cmdW2ZU As New OleDbCommand("SELECT WartungsAdresszuordnungen.* FROM WartungsAdresszuordnungen WHERE WartungsAdresszuordnungen.AnlagenNr = ? ORDER BY WartungsAdresszuordnungen.RolleBezeichnung ASC", conW2ZU)
        ' OleDb binds parameters by position, so the "?" name is irrelevant; Nothing becomes an
        ' empty string, so only rows with an empty AnlagenNr can match.
        cmdW2ZU.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))

        Try
            conW2ZU.Open()
            ' Disposing the connection at the end of the Using block closes it after all rows are
            ' read.
            Using conW2ZU
                Dim myReader As OleDbDataReader = cmdW2ZU.ExecuteReader()
                If myReader.HasRows Then
                    While myReader.Read()
                        Dim lZuordnung As New cls_W2Adresszuordnungen
                        ' Each column is checked for DBNull first, so a null leaves that property
                        ' at its default. A non-numeric value makes Integer.Parse throw and jumps
                        ' to the Catch.
                        If myReader("Id") IsNot DBNull.Value Then lZuordnung.Id = Integer.Parse(myReader("Id").ToString)
                        If myReader("AnlagenNr") IsNot DBNull.Value Then lZuordnung.AnlagenNr = myReader("AnlagenNr").ToString
                        If myReader("Anlagenart") IsNot DBNull.Value Then lZuordnung.Anlagenart = Integer.Parse(myReader("Anlagenart").ToString)
                        If myReader("AdrNrGes") IsNot DBNull.Value Then lZuordnung.AdrNrGes = myReader("AdrNrGes").ToString
                        If myReader("Rolle") IsNot DBNull.Value Then lZuordnung.Rolle = Integer.Parse(myReader("Rolle").ToString)
                        If myReader("FkAnsprechpartnerid") IsNot DBNull.Value Then lZuordnung.fkAnsprechpartnerId = Integer.Parse(myReader("FkAnsprechpartnerid").ToString)
                        If myReader("RolleBezeichnung") IsNot DBNull.Value Then lZuordnung.RolleBezeichnung = myReader("RolleBezeichnung").ToString
                        ' A Boolean field's ToString gives "True" or "False", which Boolean.Parse
                        ' reads back.
                        If myReader("RolleStandardRolle") IsNot DBNull.Value Then lZuordnung.RolleStandardRolle = Boolean.Parse(myReader("RolleStandardRolle").ToString)
                        lZuordnungen.Add(lZuordnung)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' Rows already added stay in the list, so a failure can return a partial or empty
            ' result.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Auftragszuordnungsdaten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lZuordnungen
    End Function

End Class
