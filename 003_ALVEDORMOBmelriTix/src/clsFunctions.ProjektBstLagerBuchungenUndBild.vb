' Reads, writes and clears the site-warehouse booking rows of one project, and loads, stores and
' removes that project's picture. Each project has its own Jet database file, and its picture sits
' beside it under the same base name. That name is Path2App_Data plus the project number passed
' through ReplaceStringFileSafe, with the extension ".mdb" or ".jpeg". The read methods turn each
' row into an object field by field. On an error they show a message box and still return the list
' collected so far. deleteProjektBstLagerBelegBuchungen empties the whole booking table and
' insertProjektBstLagerBelegBuchungen only appends, so calling the delete first replaces the
' stored set instead of adding to it.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports ALVEDOR

Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Color


Partial Public Class clsFunctions

#Region "Projekte"
#Region "Baustellenlager"
#Region "Manuelle Buchungszeilen"

    ''' <summary>
    ''' Ruft alle Projekt-Bstlg.-Belegbuchungen (Datenzeilen) zu einer Projektnummer ab; wenn PosKey angegeben, sind nur Einträge zu diesem
    ''' enthalten. Bei Angabe einer Posnummer werden die Einträge aber DESC sortierend abgerufen, damit der LogBuch-Eintrag oben steht.
    ''' </summary>
    ''' <remarks>MOB.05; 13.06.2019</remarks>
    Public Shared Function getProjektBstLagerBelegBuchungenByPosKey(ByVal sProjNr As String, ByVal sPosKey As String) As List(Of cls_ProjektBstLagerBelegBuchung)
        ' Collects one object per row. It is returned even when opening or reading fails, so an
        ' empty list can mean "no rows" as well as "error shown to the user".
        Dim tmpReturn As New List(Of cls_ProjektBstLagerBelegBuchung)

        Dim oProjConnection As System.Data.OleDb.OleDbConnection
        Dim oProjCommand As System.Data.OleDb.OleDbCommand
        Dim oProjReader As System.Data.OleDb.OleDbDataReader
        Dim sProjSQL As String

        ' The Jet 4.0 provider reads the project's own .mdb file. For a project number "P100" the
        ' source is Path2App_Data & ReplaceStringFileSafe("P100") & ".mdb". Rows are still
        ' filtered by ProjNr inside that file.
        oProjConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + _
                                                                Path2App_Data + _
                                                                ReplaceStringFileSafe(sProjNr) + ".mdb")
        ' OleDb binds "?" placeholders by position, not by name. The parameters added further down
        ' must therefore follow the order of the placeholders: ProjNr first, then PosKey.
        sProjSQL = "SELECT BstLagerBuchung.* FROM BstLagerBuchung WHERE BstLagerBuchung.ProjNr = ?"
        ' In VB, a string that is Nothing compares equal to "", so passing Nothing for sPosKey
        ' behaves like an empty key. No PosKey filter, sort or parameter is then added.
        If sPosKey <> "" Then sProjSQL += " AND BstLagerBuchung.PosKey = ?"
        ' With a PosKey the newest booking (highest ID) comes first. Without one, rows are grouped
        ' by ascending PosKey, so the two modes return the same rows in a different order.
        If sPosKey <> "" Then sProjSQL += " ORDER BY BstLagerBuchung.ID DESC" Else sProjSQL += " ORDER BY BstLagerBuchung.PosKey ASC"
        oProjCommand = New OleDbCommand(sProjSQL, oProjConnection)
        ' Nothing becomes an empty string, so the parameter always carries a string value. An
        ' empty ProjNr only matches rows whose ProjNr is stored as empty text.
        oProjCommand.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))
        ' Uses the same condition as the WHERE extension two lines up, so the number of parameters
        ' always equals the number of placeholders.
        If sPosKey <> "" Then oProjCommand.Parameters.AddWithValue("@PosKey", sPosKey)
        Try
            ' Opening inside the Try means a missing or locked database file is reported through
            ' the message box below instead of propagating to the caller.
            oProjConnection.Open()
            ' The Using block closes the connection when the loop ends or a read throws, which
            ' also ends the open reader on it.
            Using oProjConnection

                oProjReader = oProjCommand.ExecuteReader()

                If oProjReader.HasRows Then
                    ' Each Read moves to the next row, and every row produces exactly one booking
                    ' object.
                    While oProjReader.Read()
                        Dim oProjLagerbelegBuchung As New cls_ProjektBstLagerBelegBuchung

                        ' Every column below is checked for DBNull first, so a NULL field keeps
                        ' the object's default value. A non-null value goes through ToString and
                        ' then TryParse. When parsing fails, the ByRef property is set to the
                        ' type's default: 0 for numbers, Date.MinValue for dates.
                        If Not oProjReader("ID") Is DBNull.Value Then
                            ' TryParse writes back into the property through VB's copy-in/copy-out
                            ' of ByRef property arguments.
                            Integer.TryParse(oProjReader("ID").ToString(), oProjLagerbelegBuchung.ID)
                        End If

                        ' Text columns are copied as they are. An empty string in the database
                        ' stays empty and is not treated as NULL.
                        If Not oProjReader("ProjektBeleg") Is DBNull.Value Then
                            oProjLagerbelegBuchung.ProjektBeleg = oProjReader("ProjektBeleg").ToString()
                        End If
                        If Not oProjReader("ProjNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.ProjNr = oProjReader("ProjNr").ToString()
                        End If
                        If Not oProjReader("BelegNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.BelegNr = oProjReader("BelegNr").ToString()
                        End If
                        If Not oProjReader("Titel") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Titel = oProjReader("Titel").ToString()
                        End If
                        If Not oProjReader("PosNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.PosNr = oProjReader("PosNr").ToString()
                        End If
                        If Not oProjReader("UPosNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.UPosNr = oProjReader("UPosNr").ToString()
                        End If
                        If Not oProjReader("PosKey") Is DBNull.Value Then
                            oProjLagerbelegBuchung.PosKey = oProjReader("PosKey").ToString()
                        End If
                        If Not oProjReader("Katalog") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Katalog = oProjReader("Katalog").ToString()
                        End If
                        If Not oProjReader("ArtNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.ArtNr = oProjReader("ArtNr").ToString()
                        End If
                        If Not oProjReader("Kurztext1") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Kurztext1 = oProjReader("Kurztext1").ToString()
                        End If
                        If Not oProjReader("Kurztext2") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Kurztext2 = oProjReader("Kurztext2").ToString()
                        End If
                        If Not oProjReader("BemerkungIntern") Is DBNull.Value Then
                            oProjLagerbelegBuchung.BemerkungIntern = oProjReader("BemerkungIntern").ToString()
                        End If
                        If Not oProjReader("LagerNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.LagerNr = oProjReader("LagerNr").ToString()
                        End If
                        If Not oProjReader("Herkunft") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Herkunft = oProjReader("Herkunft").ToString()
                        End If
                        If Not oProjReader("HerkunftPosKey") Is DBNull.Value Then
                            oProjLagerbelegBuchung.HerkunftPosKey = oProjReader("HerkunftPosKey").ToString()
                        End If
                        If Not oProjReader("FremdbelegBstlg") Is DBNull.Value Then
                            oProjLagerbelegBuchung.FremdbelegBstlg = oProjReader("FremdbelegBstlg").ToString()
                        End If
                        If Not oProjReader("KoArt") Is DBNull.Value Then
                            Integer.TryParse(oProjReader("KoArt").ToString(), oProjLagerbelegBuchung.KoArt)
                        End If
                        If Not oProjReader("MengenEinh") Is DBNull.Value Then
                            oProjLagerbelegBuchung.MengenEinh = oProjReader("MengenEinh").ToString()
                        End If
                        If Not oProjReader("Menge") Is DBNull.Value Then
                            ' ToString and Decimal.TryParse both use the current culture, so a
                            ' stored 2.5 turns into "2,5" under a German culture and parses back
                            ' to 2.5.
                            Decimal.TryParse(oProjReader("Menge").ToString(), oProjLagerbelegBuchung.Menge)
                        End If
                        If Not oProjReader("CheckDate") Is DBNull.Value Then
                            ' Date fields round-trip through text in the current culture. A value
                            ' that cannot be read back ends as Date.MinValue.
                            Date.TryParse(oProjReader("CheckDate").ToString(), oProjLagerbelegBuchung.CheckDate)
                        End If
                        If Not oProjReader("PreisEH") Is DBNull.Value Then
                            Integer.TryParse(oProjReader("PreisEH").ToString(), oProjLagerbelegBuchung.PreisEH)
                        End If
                        If Not oProjReader("NettoMatpEH") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoMatpEH").ToString(), oProjLagerbelegBuchung.NettoMatpEH)
                        End If
                        If Not oProjReader("NettoRohstpEH") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoRohstpEH").ToString(), oProjLagerbelegBuchung.NettoRohstpEH)
                        End If
                        If Not oProjReader("NettoMat") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoMat").ToString(), oProjLagerbelegBuchung.NettoMat)
                        End If
                        If Not oProjReader("NettoRohst") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoRohst").ToString(), oProjLagerbelegBuchung.NettoRohst)
                        End If
                        If Not oProjReader("NettoPreis") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoPreis").ToString(), oProjLagerbelegBuchung.NettoPreis)
                        End If
                        If Not oProjReader("BruttoPrs") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("BruttoPrs").ToString(), oProjLagerbelegBuchung.BruttoPrs)
                        End If
                        If Not oProjReader("DatumErfasst") Is DBNull.Value Then
                            Date.TryParse(oProjReader("DatumErfasst").ToString(), oProjLagerbelegBuchung.DatumErfasst)
                        End If
                        If Not oProjReader("UserErfasst") Is DBNull.Value Then
                            oProjLagerbelegBuchung.UserErfasst = oProjReader("UserErfasst").ToString()
                        End If
                        If Not oProjReader("DatumAenderung") Is DBNull.Value Then
                            Date.TryParse(oProjReader("DatumAenderung").ToString(), oProjLagerbelegBuchung.DatumAenderung)
                        End If
                        If Not oProjReader("UserAenderung") Is DBNull.Value Then
                            oProjLagerbelegBuchung.UserAenderung = oProjReader("UserAenderung").ToString()
                        End If
                        If Not oProjReader("SerienNrGUID") Is DBNull.Value Then
                            oProjLagerbelegBuchung.SerienNrGUID = oProjReader("SerienNrGUID").ToString()
                        End If
                        If Not oProjReader("PosBebuchLagerOrt") Is DBNull.Value Then
                            oProjLagerbelegBuchung.PosBebuchLagerOrt = oProjReader("PosBebuchLagerOrt").ToString()
                        End If

                        ' Rows are added in the order the ORDER BY clause above produced.
                        tmpReturn.Add(oProjLagerbelegBuchung)

                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is shown in a modal dialog and then swallowed. Rows already added stay in
            ' the list, so the caller may receive a partial result.
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Baustellenlager-Belegbuchungen (Datenzeilen) des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

        ' The result is returned by assigning to the function name.
        getProjektBstLagerBelegBuchungenByPosKey = tmpReturn
    End Function
    ''' <summary>
    ''' Ruft alle Projekt-Bstlg.-Belegbuchungen (Datenzeilen) zu einer Projektnummer samt Belegdaten ab
    ''' </summary>
    ''' <remarks>MOB.08; 14.08.2019</remarks>
    Public Shared Function getProjektBstLagerBuchungUndBeleg(ByVal sProjNr As String) As List(Of cls_ProjektBstLagerBuchungUndBeleg)
        ' Each entry pairs one booking with the header fields of the document it belongs to.
        Dim tmpReturn As New List(Of cls_ProjektBstLagerBuchungUndBeleg)

        Dim oProjConnection As System.Data.OleDb.OleDbConnection
        Dim oProjCommand As System.Data.OleDb.OleDbCommand
        Dim oProjReader As System.Data.OleDb.OleDbDataReader
        Dim sProjSQL As String

        oProjConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + _
                                                                Path2App_Data + _
                                                                ReplaceStringFileSafe(sProjNr) + ".mdb")
        ' The INNER JOIN drops any booking whose ProjektBeleg has no matching BstLagerBeleg row.
        ' Only BelegDatum and LieferantAdr are taken from the header table. The order is newest
        ' document date first, then BelegNr and ArtNr, both descending.
        sProjSQL = "SELECT BstLagerBuchung.*, BstLagerBeleg.BelegDatum, BstLagerBeleg.LieferantAdr" & _
                    " FROM BstLagerBuchung INNER JOIN BstLagerBeleg ON BstLagerBuchung.ProjektBeleg = BstLagerBeleg.ProjektBeleg" & _
                    " WHERE BstLagerBuchung.ProjNr = ?" & _
                    " ORDER BY BstLagerBeleg.BelegDatum DESC, BstLagerBuchung.BelegNr DESC, BstLagerBuchung.ArtNr DESC"
        oProjCommand = New OleDbCommand(sProjSQL, oProjConnection)
        ' Only one placeholder appears in this query, so a single parameter is bound.
        oProjCommand.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))
        Try
            oProjConnection.Open()
            Using oProjConnection

                oProjReader = oProjCommand.ExecuteReader()

                If oProjReader.HasRows Then
                    While oProjReader.Read()
                        ' Three objects are made for every row: the combined entry, the booking
                        ' part and the header part.
                        Dim oProjLagerbeleg As New cls_ProjektBstLagerBuchungUndBeleg
                        Dim oProjLagerbelegBuchung As New cls_ProjektBstLagerBelegBuchung
                        Dim oProjLagerbeleg2 As New cls_ProjektBstLagerBeleg

                        ' The mapping of booking fields repeats the one in
                        ' getProjektBstLagerBelegBuchungenByPosKey, so adding or renaming a column
                        ' means changing both places.
                        If Not oProjReader("ID") Is DBNull.Value Then
                            Integer.TryParse(oProjReader("ID").ToString(), oProjLagerbelegBuchung.ID)
                        End If

                        If Not oProjReader("ProjektBeleg") Is DBNull.Value Then
                            oProjLagerbelegBuchung.ProjektBeleg = oProjReader("ProjektBeleg").ToString()
                        End If
                        If Not oProjReader("ProjNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.ProjNr = oProjReader("ProjNr").ToString()
                        End If
                        If Not oProjReader("BelegNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.BelegNr = oProjReader("BelegNr").ToString()
                        End If
                        If Not oProjReader("Titel") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Titel = oProjReader("Titel").ToString()
                        End If
                        If Not oProjReader("PosNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.PosNr = oProjReader("PosNr").ToString()
                        End If
                        If Not oProjReader("UPosNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.UPosNr = oProjReader("UPosNr").ToString()
                        End If
                        If Not oProjReader("PosKey") Is DBNull.Value Then
                            oProjLagerbelegBuchung.PosKey = oProjReader("PosKey").ToString()
                        End If
                        If Not oProjReader("Katalog") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Katalog = oProjReader("Katalog").ToString()
                        End If
                        If Not oProjReader("ArtNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.ArtNr = oProjReader("ArtNr").ToString()
                        End If
                        If Not oProjReader("Kurztext1") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Kurztext1 = oProjReader("Kurztext1").ToString()
                        End If
                        If Not oProjReader("Kurztext2") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Kurztext2 = oProjReader("Kurztext2").ToString()
                        End If
                        If Not oProjReader("BemerkungIntern") Is DBNull.Value Then
                            oProjLagerbelegBuchung.BemerkungIntern = oProjReader("BemerkungIntern").ToString()
                        End If
                        If Not oProjReader("LagerNr") Is DBNull.Value Then
                            oProjLagerbelegBuchung.LagerNr = oProjReader("LagerNr").ToString()
                        End If
                        If Not oProjReader("Herkunft") Is DBNull.Value Then
                            oProjLagerbelegBuchung.Herkunft = oProjReader("Herkunft").ToString()
                        End If
                        If Not oProjReader("HerkunftPosKey") Is DBNull.Value Then
                            oProjLagerbelegBuchung.HerkunftPosKey = oProjReader("HerkunftPosKey").ToString()
                        End If
                        If Not oProjReader("FremdbelegBstlg") Is DBNull.Value Then
                            oProjLagerbelegBuchung.FremdbelegBstlg = oProjReader("FremdbelegBstlg").ToString()
                        End If
                        If Not oProjReader("KoArt") Is DBNull.Value Then
                            Integer.TryParse(oProjReader("KoArt").ToString(), oProjLagerbelegBuchung.KoArt)
                        End If
                        If Not oProjReader("MengenEinh") Is DBNull.Value Then
                            oProjLagerbelegBuchung.MengenEinh = oProjReader("MengenEinh").ToString()
                        End If
                        If Not oProjReader("Menge") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("Menge").ToString(), oProjLagerbelegBuchung.Menge)
                        End If
                        If Not oProjReader("CheckDate") Is DBNull.Value Then
                            Date.TryParse(oProjReader("CheckDate").ToString(), oProjLagerbelegBuchung.CheckDate)
                        End If
                        If Not oProjReader("PreisEH") Is DBNull.Value Then
                            Integer.TryParse(oProjReader("PreisEH").ToString(), oProjLagerbelegBuchung.PreisEH)
                        End If
                        If Not oProjReader("NettoMatpEH") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoMatpEH").ToString(), oProjLagerbelegBuchung.NettoMatpEH)
                        End If
                        If Not oProjReader("NettoRohstpEH") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoRohstpEH").ToString(), oProjLagerbelegBuchung.NettoRohstpEH)
                        End If
                        If Not oProjReader("NettoMat") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoMat").ToString(), oProjLagerbelegBuchung.NettoMat)
                        End If
                        If Not oProjReader("NettoRohst") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoRohst").ToString(), oProjLagerbelegBuchung.NettoRohst)
                        End If
                        If Not oProjReader("NettoPreis") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("NettoPreis").ToString(), oProjLagerbelegBuchung.NettoPreis)
                        End If
                        If Not oProjReader("BruttoPrs") Is DBNull.Value Then
                            Decimal.TryParse(oProjReader("BruttoPrs").ToString(), oProjLagerbelegBuchung.BruttoPrs)
                        End If
                        If Not oProjReader("DatumErfasst") Is DBNull.Value Then
                            Date.TryParse(oProjReader("DatumErfasst").ToString(), oProjLagerbelegBuchung.DatumErfasst)
                        End If
                        If Not oProjReader("UserErfasst") Is DBNull.Value Then
                            oProjLagerbelegBuchung.UserErfasst = oProjReader("UserErfasst").ToString()
                        End If
                        If Not oProjReader("DatumAenderung") Is DBNull.Value Then
                            Date.TryParse(oProjReader("DatumAenderung").ToString(), oProjLagerbelegBuchung.DatumAenderung)
                        End If
                        If Not oProjReader("UserAenderung") Is DBNull.Value Then
                            oProjLagerbelegBuchung.UserAenderung = oProjReader("UserAenderung").ToString()
                        End If
                        If Not oProjReader("SerienNrGUID") Is DBNull.Value Then
                            oProjLagerbelegBuchung.SerienNrGUID = oProjReader("SerienNrGUID").ToString()
                        End If
                        If Not oProjReader("PosBebuchLagerOrt") Is DBNull.Value Then
                            oProjLagerbelegBuchung.PosBebuchLagerOrt = oProjReader("PosBebuchLagerOrt").ToString()
                        End If

                        ' The booking part is complete here. The lines below fill the header part
                        ' from the same row.
                        oProjLagerbeleg.oBuchung = oProjLagerbelegBuchung

                        ' ProjektBeleg and ProjNr for the header are read from the BstLagerBuchung
                        ' columns. The join condition makes ProjektBeleg equal in both tables for
                        ' every returned row.
                        If Not oProjReader("ProjektBeleg") Is DBNull.Value Then
                            oProjLagerbeleg2.ProjektBeleg = oProjReader("ProjektBeleg").ToString()
                        End If
                        If Not oProjReader("ProjNr") Is DBNull.Value Then
                            oProjLagerbeleg2.ProjNr = oProjReader("ProjNr").ToString()
                        End If
                        If Not oProjReader("BelegDatum") Is DBNull.Value Then
                            ' If the date cannot be parsed, BelegDatum ends as DateTime.MinValue,
                            ' the same as when it is NULL and the default is kept.
                            DateTime.TryParse(oProjReader("BelegDatum").ToString(), oProjLagerbeleg2.BelegDatum)
                        End If
                        If Not oProjReader("LieferantAdr") Is DBNull.Value Then
                            oProjLagerbeleg2.LieferantAdr = oProjReader("LieferantAdr").ToString()
                        End If

                        ' The header object is attached only after both parts are filled, and the
                        ' combined entry is added right after.
                        oProjLagerbeleg.oBeleg = oProjLagerbeleg2

                        tmpReturn.Add(oProjLagerbeleg)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' Reports and swallows the error the same way as the other read method, and returns
            ' whatever pairs were built so far.
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Baustellenlager-Belegbuchungen (Datenzeilen) des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

        getProjektBstLagerBuchungUndBeleg = tmpReturn

    End Function
#End Region
#Region "Kumulieren"

    ''' <summary>
    ''' Kumuliert mengenmäßig alle Baustellenlagerzugänge eines Projektes, Datensatz für jede Projekt-Materialposition in der DB
    ''' </summary>
    ''' <remarks>MOB.11; 24.10.2019</remarks>
    Public Shared Function getProjektBstLagerKumuliert(ByVal sProjNr As String) As List(Of cls_ProjektBstLagerKumulierung)
        ' Holds one total per Katalog/ArtNr pair found in the project.
        Dim tmpReturn As New List(Of cls_ProjektBstLagerKumulierung)

        Dim oProjConnection As System.Data.OleDb.OleDbConnection
        Dim oProjCommand As System.Data.OleDb.OleDbCommand
        Dim oProjReader As System.Data.OleDb.OleDbDataReader
        Dim sProjSQL As String

        oProjConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + _
                                                                Path2App_Data + _
                                                                ReplaceStringFileSafe(sProjNr) + ".mdb")
        ' Groups by catalog and article number. Gesamtsumme adds up Menge and Gesamtanzahl counts
        ' the booking rows. For example, three rows for the same Katalog and ArtNr with Menge 2, 3
        ' and -1 give Gesamtsumme 4 and Gesamtanzahl 3. Because of the INNER JOIN, bookings
        ' without a document header are not counted. There is no ORDER BY, so the groups come back
        ' in whatever order Jet returns them.
        sProjSQL = "SELECT SUM(BstLagerBuchung.Menge) AS Gesamtsumme, COUNT(BstLagerBuchung.ID) AS Gesamtanzahl, BstLagerBuchung.Katalog, BstLagerBuchung.ArtNr " +
                   "FROM BstLagerBuchung INNER JOIN BstLagerBeleg ON BstLagerBuchung.ProjektBeleg = BstLagerBeleg.ProjektBeleg " +
                   "WHERE BstLagerBuchung.ProjNr = ? " +
                   "GROUP BY BstLagerBuchung.Katalog, BstLagerBuchung.ArtNr"
        oProjCommand = New OleDbCommand(sProjSQL, oProjConnection)
        oProjCommand.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))
        Try
            oProjConnection.Open()
            Using oProjConnection

                oProjReader = oProjCommand.ExecuteReader()

                If oProjReader.HasRows Then
                    While oProjReader.Read()
                        Dim oKumulierung As New cls_ProjektBstLagerKumulierung

                        ' SUM over a group whose Menge values are all NULL returns NULL, so
                        ' Gesamtmenge then keeps its default.
                        If Not oProjReader("Gesamtsumme") Is DBNull.Value Then
                            ' The sum is read into a Double by parsing its text form in the
                            ' current culture.
                            Double.TryParse(oProjReader("Gesamtsumme").ToString(), oKumulierung.Gesamtmenge)
                        End If

                        If Not oProjReader("Gesamtanzahl") Is DBNull.Value Then
                            Integer.TryParse(oProjReader("Gesamtanzahl").ToString(), oKumulierung.Gesamtanzahl)
                        End If

                        ' A NULL Katalog or ArtNr forms its own group in the GROUP BY, and that
                        ' group is returned with the field left at its default.
                        If Not oProjReader("Katalog") Is DBNull.Value Then
                            oKumulierung.Katalog = oProjReader("Katalog").ToString()
                        End If
                        If Not oProjReader("ArtNr") Is DBNull.Value Then
                            oKumulierung.ArtNr = oProjReader("ArtNr").ToString()
                        End If

                        tmpReturn.Add(oKumulierung)

                    End While
                End If
            End Using
        Catch ex As Exception
            ' Reports and swallows the error like the read methods above, returning the groups
            ' collected so far.
            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Baustellenlager-Belegbuchungen (Datenzeilen) des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

        getProjektBstLagerKumuliert = tmpReturn
    End Function
#End Region
#Region "Insert/Update/Delete"

    ''' <summary>
    ''' Schreibt alle Projekt-Bstlg.-Einzelbuchungen zu einem Projekt
    ''' </summary>
    ''' <remarks>MOB.07; 30.07.2019</remarks>
    Public Shared Function insertProjektBstLagerBelegBuchungen(ByVal sProjNr As String, ByVal lBSLB As List(Of cls_ProjektBstLagerBelegBuchung)) As Boolean
        ' Starts as success and is set to False only by the Catch below.
        Dim tmpReturn As Boolean = True
        Dim oProjConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" +
                                                                Path2App_Data +
                                                                ReplaceStringFileSafe(sProjNr) + ".mdb")
        Dim oDS_Kundendaten As New DataSet
        Dim oDA_Kundendaten As OleDbDataAdapter
        ' TOP 1 loads at most one row. Its only use is to give the adapter the table schema and a
        ' single-table SELECT from which the command builder can derive an INSERT.
        Dim sSQLKundendaten As String = "SELECT TOP 1 BstLagerBuchung.* FROM BstLagerBuchung"
        Dim oCB_Kundendaten As OleDbCommandBuilder
        Dim oFilm_Kundendaten As DataRow

        Try
            oProjConnection.Open()

            Using oProjConnection
                oDA_Kundendaten = New OleDbDataAdapter(sSQLKundendaten, oProjConnection)
                ' Fill loads that single row as Unchanged, so Update later does not write it back.
                ' Only the rows added in the loop are sent.
                oDA_Kundendaten.Fill(oDS_Kundendaten)
                ' The command builder attaches to the adapter and builds the INSERT from the
                ' SELECT's schema when Update runs. This is why the adapter must be created and
                ' filled before it.
                oCB_Kundendaten = New OleDbCommandBuilder(oDA_Kundendaten)

                ' Each booking in the list becomes one new row. An empty list adds nothing, and
                ' Update then sends nothing and returns True.
                For Each oProjLagerbelegBuchung As cls_ProjektBstLagerBelegBuchung In lBSLB
                    oFilm_Kundendaten = oDS_Kundendaten.Tables(0).NewRow()
                    ' ID is written from the object instead of being left to the database, so
                    ' callers supply the ID values.
                    oFilm_Kundendaten("ID") = oProjLagerbelegBuchung.ID
                    oFilm_Kundendaten("ProjektBeleg") = oProjLagerbelegBuchung.ProjektBeleg
                    oFilm_Kundendaten("ProjNr") = oProjLagerbelegBuchung.ProjNr
                    oFilm_Kundendaten("BelegNr") = oProjLagerbelegBuchung.BelegNr
                    oFilm_Kundendaten("Titel") = oProjLagerbelegBuchung.Titel
                    oFilm_Kundendaten("PosNr") = oProjLagerbelegBuchung.PosNr
                    oFilm_Kundendaten("UPosNr") = oProjLagerbelegBuchung.UPosNr
                    oFilm_Kundendaten("PosKey") = oProjLagerbelegBuchung.PosKey
                    ' BemerkungIntern is stored with the booking ID in front. ID 17 with note
                    ' "defekt" becomes "[17]|defekt", and ID 17 with no note becomes "[17]". The
                    ' read methods return this combined text, so re-inserting rows that were read
                    ' back adds a second prefix.
                    Dim sZusatz As String = "[" + oProjLagerbelegBuchung.ID.ToString() + "]"
                    ' A note that is Nothing compares equal to "" in VB, so it is treated like an
                    ' empty note and no "|" is added.
                    If oProjLagerbelegBuchung.BemerkungIntern <> "" Then sZusatz += "|" + oProjLagerbelegBuchung.BemerkungIntern
                    oFilm_Kundendaten("BemerkungIntern") = sZusatz
                    oFilm_Kundendaten("Katalog") = oProjLagerbelegBuchung.Katalog
                    oFilm_Kundendaten("ArtNr") = oProjLagerbelegBuchung.ArtNr
                    oFilm_Kundendaten("Kurztext1") = oProjLagerbelegBuchung.Kurztext1
                    oFilm_Kundendaten("Kurztext2") = oProjLagerbelegBuchung.Kurztext2
                    oFilm_Kundendaten("KoArt") = oProjLagerbelegBuchung.KoArt
                    oFilm_Kundendaten("MengenEinh") = oProjLagerbelegBuchung.MengenEinh
                    oFilm_Kundendaten("Menge") = oProjLagerbelegBuchung.Menge
                    oFilm_Kundendaten("PreisEH") = oProjLagerbelegBuchung.PreisEH
                    oFilm_Kundendaten("NettoMatpEH") = oProjLagerbelegBuchung.NettoMatpEH
                    oFilm_Kundendaten("NettoRohstpEH") = oProjLagerbelegBuchung.NettoRohstpEH
                    oFilm_Kundendaten("NettoMat") = oProjLagerbelegBuchung.NettoMat
                    oFilm_Kundendaten("NettoRohst") = oProjLagerbelegBuchung.NettoRohst
                    oFilm_Kundendaten("NettoPreis") = oProjLagerbelegBuchung.NettoPreis
                    oFilm_Kundendaten("BruttoPrs") = oProjLagerbelegBuchung.BruttoPrs
                    ' Dates are written as they are. An unset Date property is stored as
                    ' Date.MinValue.
                    oFilm_Kundendaten("CheckDate") = oProjLagerbelegBuchung.CheckDate
                    oFilm_Kundendaten("DatumErfasst") = oProjLagerbelegBuchung.DatumErfasst
                    oFilm_Kundendaten("UserErfasst") = oProjLagerbelegBuchung.UserErfasst
                    oFilm_Kundendaten("DatumAenderung") = oProjLagerbelegBuchung.DatumAenderung
                    oFilm_Kundendaten("UserAenderung") = oProjLagerbelegBuchung.UserAenderung
                    oFilm_Kundendaten("LagerNr") = oProjLagerbelegBuchung.LagerNr
                    oFilm_Kundendaten("PosBebuchLagerOrt") = oProjLagerbelegBuchung.PosBebuchLagerOrt
                    oFilm_Kundendaten("FremdbelegBstlg") = oProjLagerbelegBuchung.FremdbelegBstlg
                    oFilm_Kundendaten("Herkunft") = oProjLagerbelegBuchung.Herkunft
                    oFilm_Kundendaten("HerkunftPosKey") = oProjLagerbelegBuchung.HerkunftPosKey
                    oFilm_Kundendaten("SerienNrGUID") = oProjLagerbelegBuchung.SerienNrGUID

                    ' Adding the row marks it as Added, and that state is what makes Update issue
                    ' an INSERT for it.
                    oDS_Kundendaten.Tables(0).Rows.Add(oFilm_Kundendaten)
                Next

                ' All added rows are sent in one Update call without a transaction. If one INSERT
                ' fails, Update stops with an exception, rows already inserted stay in the file,
                ' and the Catch returns False.
                oDA_Kundendaten.Update(oDS_Kundendaten)
            End Using

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, before reporting failure.
            MessageBox.Show(ex.ToString())
            tmpReturn = False
        End Try

        insertProjektBstLagerBelegBuchungen = tmpReturn
    End Function

    ''' <summary>
    ''' Löscht alle Projekt-Baulagerbuchungen
    ''' </summary>
    ''' <remarks>MOB.07 + MOB.08; 30.07.2019</remarks>
    Public Shared Function deleteProjektBstLagerBelegBuchungen(ByVal sProjNr As String) As Boolean
        ' Starts as success and becomes False only if opening the file or running the statement
        ' throws.
        Dim tmpReturn As Boolean = True
        Dim oProjConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" +
                                                                Path2App_Data +
                                                                ReplaceStringFileSafe(sProjNr) + ".mdb")
        Dim myCommand As OleDbCommand
        Dim sSQL As String

        Try
            ' "DELETE *" is the Jet/Access form of DELETE. With no WHERE clause it removes every
            ' row of BstLagerBuchung in this project's file, whatever ProjNr the rows carry.
            sSQL = "DELETE * FROM BstLagerBuchung"

            oProjConnection.Open()
            Using oProjConnection
                myCommand = New OleDbCommand(sSQL, oProjConnection)
                ' The number of deleted rows is not used. An already empty table still counts as
                ' success.
                myCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Shows the full exception text and reports failure through the return value.
            MessageBox.Show(ex.ToString())
            tmpReturn = False
        End Try

        deleteProjektBstLagerBelegBuchungen = tmpReturn
    End Function

#End Region
#End Region
#End Region

#Region "Projekt-Bilder"

    ''' <summary>
    ''' Ruft ein zugeordnetes Projekt-Bild mit Hilfe der Projekt-Nummer ab oder ein Standard-Platzhalter-Bild
    ''' </summary>
    ''' <remarks>MOB.14; 04.12.2019</remarks>
    Public Shared Function getProjektBild(ByVal sProjNr As String) As Bitmap
        ' Starts with the placeholder picture from the resources, which is returned whenever no
        ' picture file exists for the project.
        Dim tmpReturn As Bitmap = My.Resources.nopic

        ' Uses the same base name as the project database, with ".jpeg" instead of ".mdb".
        Dim sBildPath As String = Path2App_Data + ReplaceStringFileSafe(sProjNr) + ".jpeg"
        If System.IO.File.Exists(sBildPath) Then
            ' A Bitmap loaded from a path keeps the file locked while the Bitmap lives. Copying it
            ' into a new Bitmap and disposing the loaded one frees the file, so setProjektBild and
            ' deleteProjektBild can replace or remove it while the returned picture is still
            ' shown.
            Using oImg As New Bitmap(sBildPath)
                ' The copy is independent of the file, and the caller owns it and is responsible
                ' for disposing it.
                tmpReturn = New Bitmap(oImg)
            End Using
        End If

        ' An unreadable picture file makes the Bitmap constructor throw. Because there is no Try
        ' here, that exception reaches the caller.
        getProjektBild = tmpReturn
    End Function
    ''' <summary>
    ''' Setzt ein Projekt-Bild, das per Bildpfad und Projekt-Nummer identifiziert wird, ggf. inkl. überschreiben
    ''' </summary>
    ''' <remarks>MOB.14; 04.12.2019</remarks>
    Public Shared Function setProjektBild(ByVal sProjNr As String, ByVal sDateiPfad As String) As Boolean
        ' Becomes False only when the Catch below runs.
        Dim tmpReturn As Boolean = True

        Try
            ' If the source file does not exist, nothing is copied and the method still returns
            ' True.
            If System.IO.File.Exists(sDateiPfad) Then
                ' The target is the same per-project ".jpeg" path that getProjektBild reads.
                Dim sBildPath As String = Path2App_Data + ReplaceStringFileSafe(sProjNr) + ".jpeg"
                ' The copy overwrites the old picture, so if the copy fails the old picture
                ' stays. If sDateiPfad is the stored picture itself, nothing is copied.
                If Not String.Equals(System.IO.Path.GetFullPath(sDateiPfad), System.IO.Path.GetFullPath(sBildPath), StringComparison.OrdinalIgnoreCase) Then
                    System.IO.File.Copy(sDateiPfad, sBildPath, True)
                End If
            End If
        Catch ex As Exception
            ' Reports failure to the caller and also shows the reason in a message box.
            tmpReturn = False
            System.Windows.Forms.MessageBox.Show("Fehler beim Erstellen des Projekt-Bildes: " & ex.Message)
        End Try

        setProjektBild = tmpReturn
    End Function
    ''' <summary>
    ''' Löscht ein Projekt-Bild, das mit Hilfe der Projekt-Nummer identifiziert wird
    ''' </summary>
    ''' <remarks>MOB.14; 04.12.2019</remarks>
    Public Shared Function deleteProjektBild(ByVal sProjNr As String) As Boolean
        ' Starts as success and becomes False only if deleting throws.
        Dim tmpReturn As Boolean = True
        Try
            ' Builds the same path that getProjektBild and setProjektBild use, so all three act on
            ' one file per project.
            Dim sBildPath As String = Path2App_Data + ReplaceStringFileSafe(sProjNr) + ".jpeg"
            ' File.Delete raises no error for a file that does not exist, so removing the picture
            ' of a project that has none still returns True. A locked file or a missing folder
            ' throws instead.
            System.IO.File.Delete(sBildPath)
        Catch ex As Exception
            ' Reports failure through the return value and shows the exception message in a
            ' dialog.
            tmpReturn = False
            System.Windows.Forms.MessageBox.Show("Fehler beim Löschen des Projekt-Bildes: " & ex.Message)
        End Try

        deleteProjektBild = tmpReturn
    End Function

#End Region

#Region "General"

#End Region

End Class
