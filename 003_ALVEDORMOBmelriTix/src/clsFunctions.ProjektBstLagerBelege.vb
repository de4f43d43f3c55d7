' Reads and writes data in a separate Access database file for each project, found by combining
' Path2App_Data with the file-safe project number and ".mdb". One function totals the working
' minutes of selected measurement entries by joining them to their positions. The other functions
' load the document headers of the site store (BstLagerBeleg) as a list, bulk-insert a list of
' headers, delete every header row, and load either all bookings (BstLagerBuchung) or a single
' booking by ID. Every function opens and disposes its own connection. No exception is passed on:
' each failure is shown in a message box, and the function returns its default or partial result.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Math
Imports System.Net.Mail

Partial Public Class clsFunctions

#Region "Projekt-Ressourcen"
    ''' <summary>
    ''' Returns the total working time in minutes of the measurement rows with HeaderMK 'A' whose
    ''' Nummer is in iAufmassNr. Each row contributes Ergebnis times the position's PosAZt, and the
    ''' product is multiplied by 60 when the position's unit is 'Stunden'. Rows whose position unit
    ''' is neither 'Minuten' nor 'Stunden' are not counted.
    ''' </summary>
    Public Shared Function getProjektAufmassPositionsGesamtzeitMinuten(ByVal sProjNr As String, ByVal iAufmassNr As List(Of Integer)) As Double
        ' The result starts at 0.0 and stays there when nothing matches, when the sum is null or
        ' unparsable, and when data access fails, so a caller cannot tell these cases apart from a
        ' real zero.
        getProjektAufmassPositionsGesamtzeitMinuten = 0.0
        ' Path2App_Data is concatenated directly with the sanitised project number, so it must
        ' already end with a path separator for the file to be found.
        Dim connStr2Proj As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim myCommand As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim sSQL As String
        ' Builds the IN list as literal text. For example, the list {3, 7, 12} becomes "(3,7,12)",
        ' because a comma is inserted before every element except the first. An empty list
        ' produces "()".
        Dim sIn As String = "("
        Dim iC As Integer = 0
        For Each i As Integer In iAufmassNr
            If iC > 0 Then sIn += ","
            sIn += i.ToString
            iC += 1
        Next
        sIn += ")"
        ' The inner UNION ALL yields two partial sums, one for minute-based positions and one for
        ' hour-based positions converted with *60, and the outer SUM adds them. Example: Ergebnis
        ' 3 with PosAZt 2 'Stunden' gives 3*2*60 = 360, and Ergebnis 4 with PosAZt 15 'Minuten'
        ' gives 60, so the total is 420. UNION ALL keeps both rows even when the two partial sums
        ' are equal.
        sSQL = "SELECT SUM(GesamtzeitMin) AS Gesamtzeit FROM (" _
                    & "SELECT Sum(Aufmass.Ergebnis * Positionen.PosAZt) AS GesamtzeitMin " _
                    & "FROM Aufmass INNER JOIN Positionen ON Aufmass.PosKey = Positionen.PosKey " _
                    & "WHERE (((Aufmass.HeaderMK)='A') AND (([Aufmass].[Nummer]) IN " & sIn & ") AND ((Positionen.PosAZtEH)='Minuten')) " _
                    & "UNION ALL SELECT Sum(Aufmass.Ergebnis * Positionen.PosAZt * 60) AS GesamtzeitMin " _
                    & "FROM Aufmass INNER JOIN Positionen ON Aufmass.PosKey = Positionen.PosKey  " _
                    & "WHERE (((Aufmass.HeaderMK)='A') AND (([Aufmass].[Nummer]) IN " & sIn & ") AND ((Positionen.PosAZtEH)='Stunden'))" _
                    & ")"
        myCommand = New OleDb.OleDbCommand(sSQL, connStr2Proj)
        Try
            connStr2Proj.Open()
            ' The connection is opened before the Using block, so Open failures reach the Catch.
            ' Leaving the block disposes and closes the connection, including when a later step
            ' throws.
            Using connStr2Proj
                myReader = myCommand.ExecuteReader()
                ' The aggregate query returns a single row even when nothing matches. In that case
                ' the total is null and arrives as DBNull, which the check below skips, so the
                ' result remains 0.0.
                If myReader.HasRows Then
                    myReader.Read()

                    Dim pm As New cls_Position(cls_Position.enPosArt.Projekt)
                    If Not myReader.Item("Gesamtzeit") Is DBNull.Value Then
                        ' The value is converted to text and parsed back with the current culture,
                        ' so the decimal separator matches on both sides. If parsing fails,
                        ' TryParse writes 0 into the result.
                        Double.TryParse(myReader.Item("Gesamtzeit").ToString, getProjektAufmassPositionsGesamtzeitMinuten)
                    End If
                End If
            End Using
        Catch ex As Exception
            ' The error is only displayed and then swallowed; the function returns normally.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasse i.V. mit Positionen des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Function
#End Region

#Region "Projekt-BstLagerBelege"
    ''' <summary>
    ''' Loads all document headers whose ProjNr equals sProjNr, newest BelegDatum first, and maps
    ''' each column onto a cls_ProjektBstLagerBeleg. If nothing is found, or if the first read
    ''' fails, the list is empty.
    ''' </summary>
    Public Shared Function getProjektBstLagerBelege(ByVal sProjNr As String) As List(Of cls_ProjektBstLagerBeleg)
        ' The list is created up front, so callers always get a non-null list, even after an
        ' error.
        getProjektBstLagerBelege = New List(Of cls_ProjektBstLagerBeleg)
        Dim connStrProj As OleDb.OleDbConnection
        Dim myCommand As OleDb.OleDbCommand
        connStrProj = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        ' OleDb binds "?" placeholders by position rather than by name, so the single parameter
        ' added below fills the ProjNr filter regardless of the name given to it.
        myCommand = New OleDb.OleDbCommand("SELECT BstLagerBeleg.* FROM BstLagerBeleg WHERE BstLagerBeleg.ProjNr = ? ORDER BY BstLagerBeleg.BelegDatum DESC", connStrProj)
        ' Nothing becomes an empty string so that a value is always bound to the placeholder. An
        ' empty string then matches only rows whose ProjNr is empty.
        myCommand.Parameters.AddWithValue("ProjNr", If(sProjNr, String.Empty))
        Try
            connStrProj.Open()
            Using connStrProj
                Dim myReader As OleDb.OleDbDataReader = myCommand.ExecuteReader
                If myReader.HasRows Then
                    While myReader.Read
                        Dim bsb As New cls_ProjektBstLagerBeleg
                        ' Each column is copied only when it is not DBNull, so a null column
                        ' leaves the member at whatever value cls_ProjektBstLagerBeleg gives it on
                        ' construction.
                        If Not myReader.Item("ProjektBeleg") Is DBNull.Value Then
                            bsb.ProjektBeleg = myReader.Item("ProjektBeleg").ToString
                        End If
                        If Not myReader.Item("ProjNr") Is DBNull.Value Then
                            bsb.ProjNr = myReader.Item("ProjNr").ToString
                        End If
                        If Not myReader.Item("BelegNr") Is DBNull.Value Then
                            bsb.BelegNr = myReader.Item("BelegNr").ToString
                        End If
                        If Not myReader.Item("BelegBez") Is DBNull.Value Then
                            bsb.BelegBez = myReader.Item("BelegBez").ToString
                        End If
                        If Not myReader.Item("BelegDatum") Is DBNull.Value Then
                            ' Dates take a round trip through text and DateTime.TryParse in the
                            ' current culture. VB writes the parsed value back into the member,
                            ' and text that cannot be parsed sets it to DateTime.MinValue.
                            DateTime.TryParse(myReader.Item("BelegDatum").ToString, bsb.BelegDatum)
                        End If
                        If Not myReader.Item("LieferantAdr") Is DBNull.Value Then
                            bsb.LieferantAdr = myReader.Item("LieferantAdr").ToString
                        End If
                        If Not myReader.Item("Bezeichnung1") Is DBNull.Value Then
                            bsb.Bezeichnung1 = myReader.Item("Bezeichnung1").ToString
                        End If
                        If Not myReader.Item("Bezeichnung2") Is DBNull.Value Then
                            bsb.Bezeichnung2 = myReader.Item("Bezeichnung2").ToString
                        End If
                        If Not myReader.Item("Bezeichnung3") Is DBNull.Value Then
                            bsb.Bezeichnung3 = myReader.Item("Bezeichnung3").ToString
                        End If
                        If Not myReader.Item("Bezeichnung4") Is DBNull.Value Then
                            bsb.Bezeichnung4 = myReader.Item("Bezeichnung4").ToString
                        End If
                        If Not myReader.Item("Bezeichnung5") Is DBNull.Value Then
                            bsb.Bezeichnung5 = myReader.Item("Bezeichnung5").ToString
                        End If
                        If Not myReader.Item("Bezeichnung6") Is DBNull.Value Then
                            bsb.Bezeichnung6 = myReader.Item("Bezeichnung6").ToString
                        End If
                        If Not myReader.Item("Herkunft") Is DBNull.Value Then
                            bsb.Herkunft = myReader.Item("Herkunft").ToString
                        End If
                        If Not myReader.Item("BezugsNr") Is DBNull.Value Then
                            bsb.BezugsNr = myReader.Item("BezugsNr").ToString
                        End If
                        If Not myReader.Item("Fremdbeleg") Is DBNull.Value Then
                            bsb.Fremdbeleg = myReader.Item("Fremdbeleg").ToString
                        End If
                        If Not myReader.Item("DatumErfasst") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("DatumErfasst").ToString, bsb.DatumErfasst)
                        End If
                        If Not myReader.Item("UserErfasst") Is DBNull.Value Then
                            bsb.UserErfasst = myReader.Item("UserErfasst").ToString
                        End If
                        If Not myReader.Item("DatumAenderung") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("DatumAenderung").ToString, bsb.DatumAenderung)
                        End If
                        If Not myReader.Item("UserAenderung") Is DBNull.Value Then
                            bsb.UserAenderung = myReader.Item("UserAenderung").ToString
                        End If
                        If Not myReader.Item("RegieUebergeben") Is DBNull.Value Then
                            ' Boolean.TryParse accepts only the texts "True" and "False", ignoring
                            ' case and surrounding spaces. Any other text, such as "-1" or "1",
                            ' sets RegieUebergeben to False.
                            Boolean.TryParse(myReader.Item("RegieUebergeben").ToString, bsb.RegieUebergeben)
                        End If
                        ' Every row read is added, so the list keeps the BelegDatum DESC order of
                        ' the query.
                        getProjektBstLagerBelege.Add(bsb)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' If reading fails partway through, the rows already added stay in the returned list
            ' after this message.
            MessageBox.Show("Fehler beim Zugriff auf die Baustellenlager-Belege (Kopfzeilen) des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function
    ''' <summary>
    ''' Appends one BstLagerBeleg row for each element of lBSLB, using a data adapter and a command
    ''' builder. Returns False only if an exception occurs. Existing rows are neither checked for
    ''' duplicates nor changed.
    ''' </summary>
    Public Shared Function insertProjektBstLagerBelege(ByVal sProjNr As String,
                                                      ByVal lBSLB As List(Of cls_ProjektBstLagerBeleg)) As Boolean
        ' Starts as True; only the Catch block sets it to False.
        insertProjektBstLagerBelege = True
        Dim connStrProj As OleDb.OleDbConnection
        connStrProj = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim ds As New DataSet
        Try
            connStrProj.Open()
            Using connStrProj
                ' TOP 1 loads the table's column schema, plus at most one existing row. That row
                ' stays Unchanged, so Update below does not write it back.
                Dim sSQL1 As String = "SELECT TOP 1 BstLagerBeleg.* FROM BstLagerBeleg"
                Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sSQL1, connStrProj)
                da.Fill(ds)
                ' The command builder derives the INSERT statement from the adapter's SELECT. It
                ' must be attached to this adapter before Update runs, because the adapter has no
                ' insert command of its own.
                Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
                For Each bsb As cls_ProjektBstLagerBeleg In lBSLB
                    ' NewRow creates a detached row with the columns loaded by Fill. Each column
                    ' name set below must exist in BstLagerBeleg, or an exception is raised.
                    Dim newrow As DataRow = ds.Tables(0).NewRow()
                    newrow("ProjektBeleg") = bsb.ProjektBeleg
                    newrow("ProjNr") = bsb.ProjNr
                    newrow("BelegNr") = bsb.BelegNr
                    newrow("BelegBez") = bsb.BelegBez
                    newrow("BelegDatum") = bsb.BelegDatum
                    newrow("LieferantAdr") = bsb.LieferantAdr
                    newrow("Bezeichnung1") = bsb.Bezeichnung1
                    newrow("Bezeichnung2") = bsb.Bezeichnung2
                    newrow("Bezeichnung3") = bsb.Bezeichnung3
                    newrow("Bezeichnung4") = bsb.Bezeichnung4
                    newrow("Bezeichnung5") = bsb.Bezeichnung5
                    newrow("Bezeichnung6") = bsb.Bezeichnung6
                    newrow("Herkunft") = bsb.Herkunft
                    newrow("BezugsNr") = bsb.BezugsNr
                    newrow("Fremdbeleg") = bsb.Fremdbeleg
                    newrow("RegieUebergeben") = bsb.RegieUebergeben
                    newrow("DatumErfasst") = bsb.DatumErfasst
                    newrow("UserErfasst") = bsb.UserErfasst
                    newrow("DatumAenderung") = bsb.DatumAenderung
                    newrow("UserAenderung") = bsb.UserAenderung
                    ' Adding the row marks it as Added, and the adapter turns only such rows into
                    ' INSERT statements.
                    ds.Tables(0).Rows.Add(newrow)
                Next
                ' Sends one INSERT per added row. With an empty lBSLB nothing is sent and the
                ' result is True. No transaction is opened, so rows inserted before a failing row
                ' are not rolled back.
                da.Update(ds)
            End Using
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown before False is
            ' returned.
            MessageBox.Show(ex.ToString)
            insertProjektBstLagerBelege = False
        End Try
    End Function
    ''' <summary>
    ''' Deletes every row in BstLagerBeleg of the project's database file. Calling it before
    ''' insertProjektBstLagerBelege replaces the whole header table with the given list. The result
    ''' is True on success and False after an exception.
    ''' </summary>
    Public Shared Function deleteProjektBstLagerBelege(sProjNr As String)
        deleteProjektBstLagerBelege = True
        Dim connStrProj As OleDb.OleDbConnection
        Dim sSQL As String
        Dim myCommand As OleDb.OleDbCommand
        connStrProj = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        ' There is no WHERE clause, so all headers in this file are removed, whatever their
        ' ProjNr. Bookings in BstLagerBuchung are not touched.
        sSQL = "DELETE * FROM BstLagerBeleg"
        Try
            connStrProj.Open()
            Using connStrProj
                myCommand = New OleDb.OleDbCommand(sSQL, connStrProj)
                myCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteProjektBstLagerBelege = False
        End Try
    End Function

    ''' <summary>
    ''' Loads all booking rows whose ProjNr equals sProjNr, ordered by ascending ID, into
    ''' cls_ProjektBstLagerBelegBuchung objects. Null columns leave member defaults, and failures
    ''' return the rows read so far.
    ''' </summary>
    Public Shared Function getProjektBstLagerBelegBuchungen(ByVal sProjNr As String) As List(Of cls_ProjektBstLagerBelegBuchung)
        getProjektBstLagerBelegBuchungen = New List(Of cls_ProjektBstLagerBelegBuchung)
        Dim connStrProj As OleDb.OleDbConnection
        Dim myCommand As OleDb.OleDbCommand
        connStrProj = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        ' As in the header query, the "?" is bound by position to the parameter added below.
        myCommand = New OleDb.OleDbCommand("SELECT BstLagerBuchung.* FROM BstLagerBuchung WHERE BstLagerBuchung.ProjNr = ? ORDER BY BstLagerBuchung.ID ASC", connStrProj)
        myCommand.Parameters.AddWithValue("ProjNr", If(sProjNr, String.Empty))
        Try
            connStrProj.Open()
            Using connStrProj
                Dim myReader As OleDb.OleDbDataReader = myCommand.ExecuteReader
                If myReader.HasRows Then
                    While myReader.Read
                        Dim bsblb As New cls_ProjektBstLagerBelegBuchung
                        If Not myReader.Item("ID") Is DBNull.Value Then
                            ' ID, KoArt and PreisEH are parsed as Integer. Text that is not a
                            ' whole number within Integer range, such as "2.5", sets the member to
                            ' 0.
                            Integer.TryParse(myReader.Item("ID").ToString, bsblb.ID)
                        End If
                        If Not myReader.Item("ProjektBeleg") Is DBNull.Value Then
                            bsblb.ProjektBeleg = myReader.Item("ProjektBeleg").ToString
                        End If
                        If Not myReader.Item("ProjNr") Is DBNull.Value Then
                            bsblb.ProjNr = myReader.Item("ProjNr").ToString
                        End If
                        If Not myReader.Item("BelegNr") Is DBNull.Value Then
                            bsblb.BelegNr = myReader.Item("BelegNr").ToString
                        End If
                        If Not myReader.Item("Titel") Is DBNull.Value Then
                            bsblb.Titel = myReader.Item("Titel").ToString
                        End If
                        If Not myReader.Item("PosNr") Is DBNull.Value Then
                            bsblb.PosNr = myReader.Item("PosNr").ToString
                        End If
                        If Not myReader.Item("UPosNr") Is DBNull.Value Then
                            bsblb.UPosNr = myReader.Item("UPosNr").ToString
                        End If
                        If Not myReader.Item("PosKey") Is DBNull.Value Then
                            bsblb.PosKey = myReader.Item("PosKey").ToString
                        End If
                        If Not myReader.Item("Katalog") Is DBNull.Value Then
                            bsblb.Katalog = myReader.Item("Katalog").ToString
                        End If
                        If Not myReader.Item("ArtNr") Is DBNull.Value Then
                            bsblb.ArtNr = myReader.Item("ArtNr").ToString
                        End If
                        If Not myReader.Item("Kurztext1") Is DBNull.Value Then
                            bsblb.Kurztext1 = myReader.Item("Kurztext1").ToString
                        End If
                        If Not myReader.Item("Kurztext2") Is DBNull.Value Then
                            bsblb.Kurztext2 = myReader.Item("Kurztext2").ToString
                        End If
                        If Not myReader.Item("BemerkungIntern") Is DBNull.Value Then
                            bsblb.BemerkungIntern = myReader.Item("BemerkungIntern").ToString
                        End If
                        If Not myReader.Item("LagerNr") Is DBNull.Value Then
                            bsblb.LagerNr = myReader.Item("LagerNr").ToString
                        End If
                        If Not myReader.Item("Herkunft") Is DBNull.Value Then
                            bsblb.Herkunft = myReader.Item("Herkunft").ToString
                        End If
                        If Not myReader.Item("HerkunftPosKey") Is DBNull.Value Then
                            bsblb.HerkunftPosKey = myReader.Item("HerkunftPosKey").ToString
                        End If
                        If Not myReader.Item("FremdbelegBstlg") Is DBNull.Value Then
                            bsblb.FremdbelegBstlg = myReader.Item("FremdbelegBstlg").ToString
                        End If
                        If Not myReader.Item("KoArt") Is DBNull.Value Then
                            Integer.TryParse(myReader.Item("KoArt").ToString, bsblb.KoArt)
                        End If
                        If Not myReader.Item("MengenEinh") Is DBNull.Value Then
                            bsblb.MengenEinh = myReader.Item("MengenEinh").ToString
                        End If
                        If Not myReader.Item("Menge") Is DBNull.Value Then
                            ' Quantities and prices take a round trip through text and
                            ' Decimal.TryParse in the current culture, so the separator produced
                            ' by ToString is the one the parser expects. Text that cannot be
                            ' parsed gives 0.
                            Decimal.TryParse(myReader.Item("Menge").ToString, bsblb.Menge)
                        End If
                        If Not myReader.Item("CheckDate") Is DBNull.Value Then
                            ' CheckDate follows the same date rule as the other dates: text that
                            ' cannot be parsed becomes DateTime.MinValue.
                            DateTime.TryParse(myReader.Item("CheckDate").ToString, bsblb.CheckDate)
                        End If
                        If Not myReader.Item("PreisEH") Is DBNull.Value Then
                            Integer.TryParse(myReader.Item("PreisEH").ToString, bsblb.PreisEH)
                        End If
                        If Not myReader.Item("NettoMatpEH") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoMatpEH").ToString, bsblb.NettoMatpEH)
                        End If
                        If Not myReader.Item("NettoRohstpEH") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoRohstpEH").ToString, bsblb.NettoRohstpEH)
                        End If
                        If Not myReader.Item("NettoMat") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoMat").ToString, bsblb.NettoMat)
                        End If
                        If Not myReader.Item("NettoRohst") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoRohst").ToString, bsblb.NettoRohst)
                        End If
                        If Not myReader.Item("NettoPreis") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoPreis").ToString, bsblb.NettoPreis)
                        End If
                        If Not myReader.Item("BruttoPrs") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("BruttoPrs").ToString, bsblb.BruttoPrs)
                        End If
                        If Not myReader.Item("DatumErfasst") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("DatumErfasst").ToString, bsblb.DatumErfasst)
                        End If
                        If Not myReader.Item("UserErfasst") Is DBNull.Value Then
                            bsblb.UserErfasst = myReader.Item("UserErfasst").ToString
                        End If
                        If Not myReader.Item("DatumAenderung") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("DatumAenderung").ToString, bsblb.DatumAenderung)
                        End If
                        If Not myReader.Item("UserAenderung") Is DBNull.Value Then
                            bsblb.UserAenderung = myReader.Item("UserAenderung").ToString
                        End If
                        If Not myReader.Item("SerienNrGUID") Is DBNull.Value Then
                            bsblb.SerienNrGUID = myReader.Item("SerienNrGUID").ToString
                        End If
                        If Not myReader.Item("PosBebuchLagerOrt") Is DBNull.Value Then
                            bsblb.PosBebuchLagerOrt = myReader.Item("PosBebuchLagerOrt").ToString
                        End If
                        ' Each row becomes its own object, in ascending ID order.
                        getProjektBstLagerBelegBuchungen.Add(bsblb)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' Reports the failure and returns the list filled so far, which may be empty.
            MessageBox.Show("Fehler beim Zugriff auf die Baustellenlager-Belegbuchungen (Datenzeilen) des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function
    ''' <summary>
    ''' Returns the booking with the given ID, or Nothing when no row has that ID. The column
    ''' mapping is the same as in getProjektBstLagerBelegBuchungen, but this query has no ProjNr
    ''' filter.
    ''' </summary>
    Public Shared Function getProjektBstLagerBelegBuchung(ByVal sProjNr As String, ByVal iID As Integer) As cls_ProjektBstLagerBelegBuchung
        ' Nothing remains the result when no row is found, and also when the failure happens
        ' before the first row is read.
        getProjektBstLagerBelegBuchung = Nothing
        Dim connStrProj As OleDb.OleDbConnection
        Dim myCommand As OleDb.OleDbCommand
        connStrProj = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        myCommand = New OleDb.OleDbCommand("SELECT BstLagerBuchung.* FROM BstLagerBuchung WHERE BstLagerBuchung.ID = " & iID.ToString, connStrProj)
        Try
            connStrProj.Open()
            Using connStrProj
                Dim myReader As OleDb.OleDbDataReader = myCommand.ExecuteReader
                If myReader.HasRows Then
                    ' Each row read creates a new object and replaces the previous result, so if
                    ' several rows share the ID, the one read last is returned.
                    While myReader.Read
                        ' The function name serves as the working variable, and each field below
                        ' is written straight into the object that will be returned.
                        getProjektBstLagerBelegBuchung = New cls_ProjektBstLagerBelegBuchung
                        If Not myReader.Item("ID") Is DBNull.Value Then
                            Integer.TryParse(myReader.Item("ID").ToString, getProjektBstLagerBelegBuchung.ID)
                        End If
                        If Not myReader.Item("ProjektBeleg") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.ProjektBeleg = myReader.Item("ProjektBeleg").ToString
                        End If
                        If Not myReader.Item("ProjNr") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.ProjNr = myReader.Item("ProjNr").ToString
                        End If
                        If Not myReader.Item("BelegNr") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.BelegNr = myReader.Item("BelegNr").ToString
                        End If
                        If Not myReader.Item("Titel") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.Titel = myReader.Item("Titel").ToString
                        End If
                        If Not myReader.Item("PosNr") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.PosNr = myReader.Item("PosNr").ToString
                        End If
                        If Not myReader.Item("UPosNr") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.UPosNr = myReader.Item("UPosNr").ToString
                        End If
                        If Not myReader.Item("PosKey") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.PosKey = myReader.Item("PosKey").ToString
                        End If
                        If Not myReader.Item("Katalog") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.Katalog = myReader.Item("Katalog").ToString
                        End If
                        If Not myReader.Item("ArtNr") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.ArtNr = myReader.Item("ArtNr").ToString
                        End If
                        If Not myReader.Item("Kurztext1") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.Kurztext1 = myReader.Item("Kurztext1").ToString
                        End If
                        If Not myReader.Item("Kurztext2") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.Kurztext2 = myReader.Item("Kurztext2").ToString
                        End If
                        If Not myReader.Item("BemerkungIntern") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.BemerkungIntern = myReader.Item("BemerkungIntern").ToString
                        End If
                        If Not myReader.Item("LagerNr") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.LagerNr = myReader.Item("LagerNr").ToString
                        End If
                        If Not myReader.Item("Herkunft") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.Herkunft = myReader.Item("Herkunft").ToString
                        End If
                        If Not myReader.Item("HerkunftPosKey") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.HerkunftPosKey = myReader.Item("HerkunftPosKey").ToString
                        End If
                        If Not myReader.Item("FremdbelegBstlg") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.FremdbelegBstlg = myReader.Item("FremdbelegBstlg").ToString
                        End If
                        If Not myReader.Item("KoArt") Is DBNull.Value Then
                            Integer.TryParse(myReader.Item("KoArt").ToString, getProjektBstLagerBelegBuchung.KoArt)
                        End If
                        If Not myReader.Item("MengenEinh") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.MengenEinh = myReader.Item("MengenEinh").ToString
                        End If
                        If Not myReader.Item("Menge") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("Menge").ToString, getProjektBstLagerBelegBuchung.Menge)
                        End If
                        If Not myReader.Item("CheckDate") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("CheckDate").ToString, getProjektBstLagerBelegBuchung.CheckDate)
                        End If
                        If Not myReader.Item("PreisEH") Is DBNull.Value Then
                            Integer.TryParse(myReader.Item("PreisEH").ToString, getProjektBstLagerBelegBuchung.PreisEH)
                        End If
                        If Not myReader.Item("NettoMatpEH") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoMatpEH").ToString, getProjektBstLagerBelegBuchung.NettoMatpEH)
                        End If
                        If Not myReader.Item("NettoRohstpEH") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoRohstpEH").ToString, getProjektBstLagerBelegBuchung.NettoRohstpEH)
                        End If
                        If Not myReader.Item("NettoMat") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoMat").ToString, getProjektBstLagerBelegBuchung.NettoMat)
                        End If
                        If Not myReader.Item("NettoRohst") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoRohst").ToString, getProjektBstLagerBelegBuchung.NettoRohst)
                        End If
                        If Not myReader.Item("NettoPreis") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("NettoPreis").ToString, getProjektBstLagerBelegBuchung.NettoPreis)
                        End If
                        If Not myReader.Item("BruttoPrs") Is DBNull.Value Then
                            Decimal.TryParse(myReader.Item("BruttoPrs").ToString, getProjektBstLagerBelegBuchung.BruttoPrs)
                        End If
                        If Not myReader.Item("DatumErfasst") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("DatumErfasst").ToString, getProjektBstLagerBelegBuchung.DatumErfasst)
                        End If
                        If Not myReader.Item("UserErfasst") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.UserErfasst = myReader.Item("UserErfasst").ToString
                        End If
                        If Not myReader.Item("DatumAenderung") Is DBNull.Value Then
                            DateTime.TryParse(myReader.Item("DatumAenderung").ToString, getProjektBstLagerBelegBuchung.DatumAenderung)
                        End If
                        If Not myReader.Item("UserAenderung") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.UserAenderung = myReader.Item("UserAenderung").ToString
                        End If
                        If Not myReader.Item("SerienNrGUID") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.SerienNrGUID = myReader.Item("SerienNrGUID").ToString
                        End If
                        If Not myReader.Item("PosBebuchLagerOrt") Is DBNull.Value Then
                            getProjektBstLagerBelegBuchung.PosBebuchLagerOrt = myReader.Item("PosBebuchLagerOrt").ToString
                        End If
                    End While
                End If
            End Using
        Catch ex As Exception
            ' After this message, the function returns whatever was built before the failure:
            ' Nothing, or a partly filled booking.
            MessageBox.Show("Fehler beim Zugriff auf die Baustellenlager-Belegbuchungen (Datenzeilen) des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function
#End Region


End Class
