Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web.Script.Serialization
Imports System.Web.UI.WebControls
Imports C1.Win.C1FlexGrid
Imports System.Web

Partial Public Class clsFunctions

#Region "WartungsAuftraege"

#Region "WartungsAufträge holen"
    ''' <summary>
    ''' Reads and writes the maintenance orders, grid masks and devices that belong to one facility,
    ''' all in a single Jet database, and each method opens its own OleDbConnection and disposes it
    ''' through Using. The two readers filter by one positional parameter and copy every non-null
    ''' column onto a cls_WartungAuftrag; a date, integer or Boolean that fails to parse falls back
    ''' to the type's default. The writers take either a cls_Wartungsanlage with its item containers
    ''' or a single order, and they build each INSERT as literal text. Running a delete-by-AnlagenNr
    ''' before the matching insert replaces a facility's rows, while an insert on its own only
    ''' appends. The writers report failures in a MessageBox and return False, while the readers let
    ''' exceptions reach the caller.
    ''' </summary>
    Public Shared Function getWartAufträge(ByVal sAnlagenNr As String) As System.Collections.Generic.List(Of cls_WartungAuftrag)
        Dim ret As New List(Of cls_WartungAuftrag)
        Dim oMyConnection As OleDbConnection
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim sSql As String
        ' Every method builds this connection string from the shared Path2App_Data and
        ' FileNamebnMOBWartung values, so both must be set before the first database call.
        oMyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)

        ' Rows whose AngelegtMK is 999 or more are left out, and the newest AnlageDatum comes
        ' first, so index 0 of the result is the most recently dated order.
        sSql = "SELECT WartAuftraege.* FROM WartAuftraege WHERE WartAuftraege.AnlagenNr = ? AND WartAuftraege.AngelegtMK < 999 ORDER BY WartAuftraege.AnlageDatum DESC"
        cmd = New OleDbCommand(sSql, oMyConnection)
        ' OleDb binds ? placeholders by position, so the name is only a label. A Nothing facility
        ' number is sent as an empty string and then matches only rows whose AnlagenNr is empty.
        cmd.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        ' Open comes before the Using block and there is no Try, so a missing or locked database
        ' file raises an exception straight to the caller.
        oMyConnection.Open()

        Using oMyConnection

            dr = cmd.ExecuteReader()
            ' When no row matches, the method returns an empty list, never Nothing.
            If dr.HasRows Then

                While dr.Read
                    Dim oWartAuftrag As New cls_WartungAuftrag

                    ' A column is copied only when it is not DBNull, so a null column leaves the
                    ' field at whatever value cls_WartungAuftrag gives it on construction.
                    If dr("AuftragsNr") Is DBNull.Value = False Then oWartAuftrag.AuftragsNr = dr("AuftragsNr").ToString()
                    If dr("AnlagenNr") Is DBNull.Value = False Then oWartAuftrag.AnlagenNr = dr("AnlagenNr").ToString()
                    ' TryParse works on the text form of the stored value. On failure it writes
                    ' the type default back into the property, which for a date is 01.01.0001
                    ' 00:00:00, and the insert methods later write that value as NULL.
                    If dr("AnlageDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("AnlageDatum").ToString(), oWartAuftrag.AnlageDatum)
                    If dr("Status") Is DBNull.Value = False Then oWartAuftrag.Status = dr("Status").ToString()
                    If dr("Betreff") Is DBNull.Value = False Then oWartAuftrag.Betreff = dr("Betreff").ToString()
                    If dr("TerminDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("TerminDatum").ToString(), oWartAuftrag.TerminDatum)
                    If dr("TerminUhrZeit") Is DBNull.Value = False Then DateTime.TryParse(dr("TerminUhrZeit").ToString(), oWartAuftrag.TerminUhrZeit)
                    If dr("Monteur") Is DBNull.Value = False Then oWartAuftrag.Monteur = dr("Monteur").ToString()
                    If dr("VerarbVoreinst") Is DBNull.Value = False Then oWartAuftrag.VerarbVoreinst = dr("VerarbVoreinst").ToString()
                    If dr("AngelegtMK") Is DBNull.Value = False Then Integer.TryParse(dr("AngelegtMK").ToString(), oWartAuftrag.AngelegtMK)
                    If dr("Auftraggeber") Is DBNull.Value = False Then oWartAuftrag.Auftraggeber = dr("Auftraggeber").ToString()
                    If dr("AbtNr") Is DBNull.Value = False Then Integer.TryParse(dr("AbtNr").ToString(), oWartAuftrag.AbtNr)
                    If dr("CheckDate") Is DBNull.Value = False Then DateTime.TryParse(dr("CheckDate").ToString(), oWartAuftrag.CheckDate)
                    If dr("KoArt") Is DBNull.Value = False Then oWartAuftrag.KoArt = dr("KoArt").ToString()
                    If dr("RohstPr") Is DBNull.Value = False Then oWartAuftrag.RohstPr = dr("RohstPr").ToString()
                    If dr("LohnVorg") Is DBNull.Value = False Then oWartAuftrag.LohnVorg = dr("LohnVorg").ToString()
                    If dr("ProjAdr") Is DBNull.Value = False Then oWartAuftrag.ProjAdr = dr("ProjAdr").ToString()
                    If dr("SachBearb") Is DBNull.Value = False Then oWartAuftrag.SachBearb = dr("SachBearb").ToString()
                    If dr("extAuftragsNr") Is DBNull.Value = False Then oWartAuftrag.extAuftragsNr = dr("extAuftragsNr").ToString()
                    If dr("TerminText") Is DBNull.Value = False Then oWartAuftrag.TerminText = dr("TerminText").ToString()
                    ' A Yes/No column turns into the text True or False and parses back. Text such
                    ' as 1 fails to parse, and the field becomes False.
                    If dr("DruckeVertrPausch") Is DBNull.Value = False Then Boolean.TryParse(dr("DruckeVertrPausch").ToString(), oWartAuftrag.DruckeVertrPausch)
                    If dr("Ebene") Is DBNull.Value = False Then Integer.TryParse(dr("Ebene").ToString(), oWartAuftrag.Ebene)
                    If dr("MittelLohn") Is DBNull.Value = False Then oWartAuftrag.MittelLohn = dr("MittelLohn").ToString()
                    If dr("Info1") Is DBNull.Value = False Then oWartAuftrag.Info1 = dr("Info1").ToString()
                    If dr("Info2") Is DBNull.Value = False Then oWartAuftrag.Info2 = dr("Info2").ToString()
                    If dr("Info3") Is DBNull.Value = False Then oWartAuftrag.Info3 = dr("Info3").ToString()
                    If dr("ErfasstUser") Is DBNull.Value = False Then oWartAuftrag.ErfasstUser = dr("ErfasstUser").ToString()
                    If dr("ErfasstDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("ErfasstDatum").ToString(), oWartAuftrag.ErfasstDatum)
                    If dr("GeaendertUser") Is DBNull.Value = False Then oWartAuftrag.GeaendertUser = dr("GeaendertUser").ToString()
                    If dr("GeaendertDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("GeaendertDatum").ToString(), oWartAuftrag.GeaendertDatum)
                    If dr("Kategorie") Is DBNull.Value = False Then oWartAuftrag.Kategorie = dr("Kategorie").ToString()
                    ' CStr gives the same text as ToString for a non-null value. Non-numeric or
                    ' out-of-range content leaves the field at 0.
                    If dr("fkMontStrgTermine") Is DBNull.Value = False Then Integer.TryParse(CStr(dr("fkMontStrgTermine")), oWartAuftrag.fkMontStrgTermine)
                    If dr("HauptMonteur") Is DBNull.Value = False Then oWartAuftrag.HauptMonteur = dr("HauptMonteur").ToString()
                    If dr("Kondition") Is DBNull.Value = False Then oWartAuftrag.Kondition = dr("Kondition").ToString()

                    ' Each row gets its own object, so the entries in the list share no state.
                    ret.Add(oWartAuftrag)
                End While
            End If
        End Using

        Return ret

    End Function

    ''' <summary>
    ''' Loads one order by AuftragsNr, using the same column mapping as getWartAufträge. When no row
    ''' qualifies, including an order whose AngelegtMK is 999 or more, it still returns the freshly
    ''' constructed object rather than Nothing.
    ''' </summary>
    Public Shared Function getWartAuftrag(ByVal sWAuftragNr As String) As cls_WartungAuftrag
        Dim oWartAuftrag As New cls_WartungAuftrag
        Dim oMyConnection As OleDbConnection
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim sSql As String
        oMyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)

        ' TOP 1 without ORDER BY returns one of the matches with no defined order if the same
        ' AuftragsNr occurs more than once.
        sSql = "SELECT TOP 1 WartAuftraege.* FROM WartAuftraege WHERE WartAuftraege.AuftragsNr = ? AND WartAuftraege.AngelegtMK < 999 "
        cmd = New OleDbCommand(sSql, oMyConnection)
        cmd.Parameters.AddWithValue("@AuftragsNr", If(sWAuftragNr, ""))
        oMyConnection.Open()

        Using oMyConnection

            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                If dr.Read Then
                    ' This mapping mirrors the list reader field for field. A column added here
                    ' belongs in the list reader and in both INSERT statements as well.
                    If dr("AuftragsNr") Is DBNull.Value = False Then oWartAuftrag.AuftragsNr = dr("AuftragsNr").ToString()
                    If dr("AnlagenNr") Is DBNull.Value = False Then oWartAuftrag.AnlagenNr = dr("AnlagenNr").ToString()
                    If dr("AnlageDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("AnlageDatum").ToString(), oWartAuftrag.AnlageDatum)
                    If dr("Status") Is DBNull.Value = False Then oWartAuftrag.Status = dr("Status").ToString()
                    If dr("Betreff") Is DBNull.Value = False Then oWartAuftrag.Betreff = dr("Betreff").ToString()
                    If dr("TerminDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("TerminDatum").ToString(), oWartAuftrag.TerminDatum)
                    If dr("TerminUhrZeit") Is DBNull.Value = False Then DateTime.TryParse(dr("TerminUhrZeit").ToString(), oWartAuftrag.TerminUhrZeit)
                    If dr("Monteur") Is DBNull.Value = False Then oWartAuftrag.Monteur = dr("Monteur").ToString()
                    If dr("VerarbVoreinst") Is DBNull.Value = False Then oWartAuftrag.VerarbVoreinst = dr("VerarbVoreinst").ToString()
                    If dr("AngelegtMK") Is DBNull.Value = False Then Integer.TryParse(dr("AngelegtMK").ToString(), oWartAuftrag.AngelegtMK)
                    If dr("Auftraggeber") Is DBNull.Value = False Then oWartAuftrag.Auftraggeber = dr("Auftraggeber").ToString()
                    If dr("AbtNr") Is DBNull.Value = False Then Integer.TryParse(dr("AbtNr").ToString(), oWartAuftrag.AbtNr)
                    If dr("CheckDate") Is DBNull.Value = False Then DateTime.TryParse(dr("CheckDate").ToString(), oWartAuftrag.CheckDate)
                    If dr("KoArt") Is DBNull.Value = False Then oWartAuftrag.KoArt = dr("KoArt").ToString()
                    If dr("RohstPr") Is DBNull.Value = False Then oWartAuftrag.RohstPr = dr("RohstPr").ToString()
                    If dr("LohnVorg") Is DBNull.Value = False Then oWartAuftrag.LohnVorg = dr("LohnVorg").ToString()
                    If dr("ProjAdr") Is DBNull.Value = False Then oWartAuftrag.ProjAdr = dr("ProjAdr").ToString()
                    If dr("SachBearb") Is DBNull.Value = False Then oWartAuftrag.SachBearb = dr("SachBearb").ToString()
                    If dr("extAuftragsNr") Is DBNull.Value = False Then oWartAuftrag.extAuftragsNr = dr("extAuftragsNr").ToString()
                    If dr("TerminText") Is DBNull.Value = False Then oWartAuftrag.TerminText = dr("TerminText").ToString()
                    If dr("DruckeVertrPausch") Is DBNull.Value = False Then Boolean.TryParse(dr("DruckeVertrPausch").ToString(), oWartAuftrag.DruckeVertrPausch)
                    If dr("Ebene") Is DBNull.Value = False Then Integer.TryParse(dr("Ebene").ToString(), oWartAuftrag.Ebene)
                    If dr("MittelLohn") Is DBNull.Value = False Then oWartAuftrag.MittelLohn = dr("MittelLohn").ToString()
                    If dr("Info1") Is DBNull.Value = False Then oWartAuftrag.Info1 = dr("Info1").ToString()
                    If dr("Info2") Is DBNull.Value = False Then oWartAuftrag.Info2 = dr("Info2").ToString()
                    If dr("Info3") Is DBNull.Value = False Then oWartAuftrag.Info3 = dr("Info3").ToString()
                    If dr("ErfasstUser") Is DBNull.Value = False Then oWartAuftrag.ErfasstUser = dr("ErfasstUser").ToString()
                    If dr("ErfasstDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("ErfasstDatum").ToString(), oWartAuftrag.ErfasstDatum)
                    If dr("GeaendertUser") Is DBNull.Value = False Then oWartAuftrag.GeaendertUser = dr("GeaendertUser").ToString()
                    If dr("GeaendertDatum") Is DBNull.Value = False Then DateTime.TryParse(dr("GeaendertDatum").ToString(), oWartAuftrag.GeaendertDatum)
                    If dr("Kategorie") Is DBNull.Value = False Then oWartAuftrag.Kategorie = dr("Kategorie").ToString()
                    If dr("fkMontStrgTermine") Is DBNull.Value = False Then Integer.TryParse(CStr(dr("fkMontStrgTermine")), oWartAuftrag.fkMontStrgTermine)
                    If dr("HauptMonteur") Is DBNull.Value = False Then oWartAuftrag.HauptMonteur = dr("HauptMonteur").ToString()
                    If dr("Kondition") Is DBNull.Value = False Then oWartAuftrag.Kondition = dr("Kondition").ToString()
                End If
            End If
        End Using

        ' The same object comes back whether or not a row was read, so callers must inspect its
        ' fields to detect absence.
        Return oWartAuftrag

    End Function
#End Region

#Region "Wartungsaufträge Input"
    ''' <summary>
    ''' Removes every order row with the facility's AnlagenNr, with no AngelegtMK filter, so rows
    ''' the readers hide are deleted too. It returns True even when nothing matched.
    ''' </summary>
    Public Shared Function deleteWartAufträge(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        ' (die alten Datensätze dieser Wartungsanlage wegschmeißen)
        Dim ret As Boolean = True

        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)
        Try
            oMyConnection.Open()
            Using oMyConnection
                Dim sSql As String
                Dim cmd As OleDbCommand

                sSql = "DELETE FROM WartAuftraege WHERE AnlagenNr = ?"
                cmd = New OleDbCommand(sSql, oMyConnection)
                ' A Nothing AnlagenNr is sent as an empty string and deletes only rows whose
                ' AnlagenNr is empty.
                cmd.Parameters.AddWithValue("@AnlagenNr", If(oWartungsanlage.AnlagenNr, ""))
                cmd.ExecuteNonQuery()

            End Using
        Catch ex As Exception
            ' The error is shown to the user and swallowed, so callers learn of the failure only
            ' through the returned False.
            MessageBox.Show("Fehler beim Vorlöschen der WartungsAufträge: " + ex.ToString())
            ret = False
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Appends one row per order in WartAuftragItemsContainer, each as its own statement with no
    ''' transaction. If the third order fails, the first two stay written and the method returns
    ''' False. A Nothing container counts as success and does not touch the database.
    ''' </summary>
    Public Shared Function insertWartAufträge(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim ret As Boolean = True
        If (oWartungsanlage.WartAuftragItemsContainer Is Nothing) Then
            Return ret
        End If
        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)
        Try
            oMyConnection.Open()
            Using oMyConnection
                Dim sSql As String
                Dim cmd As OleDbCommand

                For Each oWartAuftrag In oWartungsanlage.WartAuftragItemsContainer
                    ' Values are inlined in the same order as this 34-name column list. Every
                    ' later concatenation must add exactly one value plus its comma so that names
                    ' and values stay aligned.
                    sSql = "INSERT INTO WartAuftraege " + _
                    "(AuftragsNr, AnlagenNr, AnlageDatum, Status, Betreff, TerminDatum, TerminUhrZeit, Monteur, VerarbVoreinst, AngelegtMK, " + _
                    "Auftraggeber, AbtNr, CheckDate, KoArt, RohstPr, LohnVorg, ProjAdr, SachBearb, extAuftragsNr, TerminText, DruckeVertrPausch, Ebene, " + _
                    "MittelLohn, Info1, Info2, Info3, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum, Kategorie, fkMontStrgTermine, HauptMonteur, Kondition) " + _
                        "VALUES ('" + sqlTxt(oWartAuftrag.AuftragsNr) + "', '" + sqlTxt(oWartAuftrag.AnlagenNr) + "', "
                    ' For a DateTime, = Nothing compares with the default 01.01.0001 00:00:00, so
                    ' an unset date is written as NULL. Any other date is quoted in the current
                    ' culture's default ToString format, which Jet has to read back as a date.
                    If oWartAuftrag.AnlageDatum = Nothing Then
                        sSql = sSql + "NULL, "
                    Else
                        sSql = sSql + "'" + oWartAuftrag.AnlageDatum.ToString() + "', "
                    End If
                    ' Status goes through sqlTxt, which doubles its quotes, while Betreff has its
                    ' quotes removed, so it's is stored as its. Betreff, Auftraggeber,
                    ' extAuftragsNr, TerminText and Info1 to Info3 are used directly, so each must
                    ' not be Nothing, or the statement fails into the Catch.
                    sSql = sSql + "'" + sqlTxt(oWartAuftrag.Status) + "', '" + oWartAuftrag.Betreff.Replace("'", "") + "', "
                    If oWartAuftrag.TerminDatum = Nothing Then
                        sSql = sSql + "NULL, "
                    Else
                        sSql = sSql + "'" + oWartAuftrag.TerminDatum.ToString() + "', "
                    End If
                    If oWartAuftrag.TerminUhrZeit = Nothing Then
                        sSql = sSql + "NULL, "
                    Else
                        sSql = sSql + "'" + oWartAuftrag.TerminUhrZeit.ToString() + "', "
                    End If
                    ' AngelegtMK and AbtNr are integers and are written unquoted, so their plain
                    ' ToString digits form the SQL number.
                    sSql = sSql + "'" + sqlTxt(oWartAuftrag.Monteur) + "', '" + sqlTxt(oWartAuftrag.VerarbVoreinst) + "', " + oWartAuftrag.AngelegtMK.ToString() + ", '" + oWartAuftrag.Auftraggeber.Replace("'", "") + "', " + oWartAuftrag.AbtNr.ToString() + ", "
                    If oWartAuftrag.CheckDate = Nothing Then
                        sSql = sSql + "NULL, "
                    Else
                        sSql = sSql + "'" + oWartAuftrag.CheckDate.ToString() + "', "
                    End If
                    sSql = sSql + "'" + sqlTxt(oWartAuftrag.KoArt) + "', '" + sqlTxt(oWartAuftrag.RohstPr) + "', '" + sqlTxt(oWartAuftrag.LohnVorg) + "', '" + sqlTxt(oWartAuftrag.ProjAdr) + "', '" + sqlTxt(oWartAuftrag.SachBearb) + "', '" + oWartAuftrag.extAuftragsNr.Replace("'", "") + "', '" + oWartAuftrag.TerminText.Replace("'", "") + "', "
                    ' Jet accepts the bare words True and False as values for a Yes/No column.
                    If oWartAuftrag.DruckeVertrPausch = True Then
                        sSql = sSql + "True, "
                    Else
                        sSql = sSql + "False, "
                    End If
                    sSql = sSql + oWartAuftrag.Ebene.ToString() + ", '" + sqlTxt(oWartAuftrag.MittelLohn) + "', '" + oWartAuftrag.Info1.Replace("'", "") + "', '" + oWartAuftrag.Info2.Replace("'", "") + "', '" + oWartAuftrag.Info3.Replace("'", "") + "', '" + sqlTxt(oWartAuftrag.ErfasstUser) + "', "
                    If oWartAuftrag.ErfasstDatum = Nothing Then
                        sSql = sSql + "NULL, "
                    Else
                        sSql = sSql + "'" + oWartAuftrag.ErfasstDatum.ToString() + "', "
                    End If
                    sSql = sSql + "'" + sqlTxt(oWartAuftrag.GeaendertUser) + "', "
                    If oWartAuftrag.GeaendertDatum = Nothing Then
                        sSql = sSql + "NULL, "
                    Else
                        sSql = sSql + "'" + oWartAuftrag.GeaendertDatum.ToString() + "', "
                    End If
                    ' Kondition is the 34th value, and the closing parenthesis here ends the
                    ' VALUES list.
                    sSql = sSql + "'" + sqlTxt(oWartAuftrag.Kategorie) + "', " + oWartAuftrag.fkMontStrgTermine.ToString() + ", '" + sqlTxt(oWartAuftrag.HauptMonteur) + "', '" + sqlTxt(oWartAuftrag.Kondition) + "')"
                    cmd = New OleDbCommand(sSql, oMyConnection)
                    cmd.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der Wartungsauftrags-Daten: " + ex.ToString())
            ret = False
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Replaces a single order by deleting any row with the same AuftragsNr and then inserting
    ''' myWA, both inside one transaction. The literal-building rules match insertWartAufträge, and
    ''' myWA must not be Nothing.
    ''' </summary>
    Public Shared Function insertWartAuftrag(myWA As cls_WartungAuftrag) As Boolean
        Dim ret As Boolean = True

        ' Insert
        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)
        Try
            oMyConnection.Open()
            Using oMyConnection
                Dim sSql As String
                Dim cmd As OleDbCommand

                ' Löschen
                Dim tx = oMyConnection.BeginTransaction()
                ' Once an OleDb transaction is open on the connection, every command run on it
                ' must have Transaction set or ExecuteNonQuery throws, which is why both commands
                ' get tx.
                cmd = New OleDbCommand("DELETE * FROM WartAuftraege WHERE AuftragsNr=?", oMyConnection)
                cmd.Transaction = tx
                cmd.Parameters.AddWithValue("@AuftragsNr", If(myWA.AuftragsNr, ""))
                cmd.ExecuteNonQuery()

                ' Insert 
                sSql = "INSERT INTO WartAuftraege " + _
                        "(AuftragsNr, AnlagenNr, AnlageDatum, Status, Betreff, TerminDatum, TerminUhrZeit, Monteur, VerarbVoreinst, AngelegtMK, " + _
                        "Auftraggeber, AbtNr, CheckDate, KoArt, RohstPr, LohnVorg, ProjAdr, SachBearb, extAuftragsNr, TerminText, DruckeVertrPausch, Ebene, " + _
                        "MittelLohn, Info1, Info2, Info3, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum, Kategorie, fkMontStrgTermine, HauptMonteur, Kondition) " + _
                            "VALUES ('" + sqlTxt(myWA.AuftragsNr) + "', '" + sqlTxt(myWA.AnlagenNr) + "', "

                ' Unset dates are written as NULL here, exactly as in the bulk insert, so a date
                ' left at its default never reaches the table as a real date.
                If myWA.AnlageDatum = Nothing Then
                    sSql = sSql + "NULL, "
                Else
                    sSql = sSql + "'" + myWA.AnlageDatum.ToString() + "', "
                End If
                sSql = sSql + "'" + sqlTxt(myWA.Status) + "', '" + myWA.Betreff.Replace("'", "") + "', "
                If myWA.TerminDatum = Nothing Then
                    sSql = sSql + "NULL, "
                Else
                    sSql = sSql + "'" + myWA.TerminDatum.ToString() + "', "
                End If
                If myWA.TerminUhrZeit = Nothing Then
                    sSql = sSql + "NULL, "
                Else
                    sSql = sSql + "'" + myWA.TerminUhrZeit.ToString() + "', "
                End If
                sSql = sSql + "'" + sqlTxt(myWA.Monteur) + "', '" + sqlTxt(myWA.VerarbVoreinst) + "', " + myWA.AngelegtMK.ToString() + ", '" + myWA.Auftraggeber.Replace("'", "") + "', " + myWA.AbtNr.ToString() + ", "
                If myWA.CheckDate = Nothing Then
                    sSql = sSql + "NULL, "
                Else
                    sSql = sSql + "'" + myWA.CheckDate.ToString() + "', "
                End If
                sSql = sSql + "'" + sqlTxt(myWA.KoArt) + "', '" + sqlTxt(myWA.RohstPr) + "', '" + sqlTxt(myWA.LohnVorg) + "', '" + sqlTxt(myWA.ProjAdr) + "', '" + sqlTxt(myWA.SachBearb) + "', '" + myWA.extAuftragsNr.Replace("'", "") + "', '" + myWA.TerminText.Replace("'", "") + "', "
                If myWA.DruckeVertrPausch = True Then
                    sSql = sSql + "True, "
                Else
                    sSql = sSql + "False, "
                End If
                sSql = sSql + myWA.Ebene.ToString() + ", '" + sqlTxt(myWA.MittelLohn) + "', '" + myWA.Info1.Replace("'", "") + "', '" + myWA.Info2.Replace("'", "") + "', '" + myWA.Info3.Replace("'", "") + "', '" + sqlTxt(myWA.ErfasstUser) + "', "
                If myWA.ErfasstDatum = Nothing Then
                    sSql = sSql + "NULL, "
                Else
                    sSql = sSql + "'" + myWA.ErfasstDatum.ToString() + "', "
                End If
                sSql = sSql + "'" + sqlTxt(myWA.GeaendertUser) + "', "
                If myWA.GeaendertDatum = Nothing Then
                    sSql = sSql + "NULL, "
                Else
                    sSql = sSql + "'" + myWA.GeaendertDatum.ToString() + "', "
                End If
                sSql = sSql + "'" + sqlTxt(myWA.Kategorie) + "', " + myWA.fkMontStrgTermine.ToString() + ", '" + sqlTxt(myWA.HauptMonteur) + "', '" + sqlTxt(myWA.Kondition) + "')"
                cmd = New OleDbCommand(sSql, oMyConnection)
                cmd.Transaction = tx
                cmd.ExecuteNonQuery()
                ' Commit is reached only after both statements succeed. On an exception, End Using
                ' closes the connection with the transaction still pending, and closing an OleDb
                ' connection rolls back pending work, so the deleted row is restored.
                tx.Commit()

            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der Wartungsauftrags-Daten: " + ex.ToString())
            ret = False
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Deletes every row with the given AuftragsNr, whatever its AngelegtMK, and a Nothing number
    ''' matches rows whose AuftragsNr is empty. Here Open sits inside the Try, so a database that
    ''' cannot be opened also ends in the message and a False result.
    ''' </summary>
    Public Shared Function deleteWartAuftrag(ByVal sWAuftragNr As String) As Boolean
        ' (den alten Datensatz dieses Wartungsauftrags wegschmeißen)
        Dim ret As Boolean = True
        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)

        Try
            Dim cmd As OleDbCommand
            Dim sSql As String

            sSql = "DELETE * FROM WartAuftraege WHERE AuftragsNr=?"
            oMyConnection.Open()
            Using oMyConnection
                cmd = New OleDbCommand(sSql, oMyConnection)
                cmd.Parameters.AddWithValue("@AuftragsNr", If(sWAuftragNr, ""))
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            ret = False
        End Try
        Return ret
    End Function
#End Region

#End Region


#Region "WartungsGeraeteEbenen"
    ''' <summary>
    ''' Writes the facility's device-level masks and then its measurement-data-level masks into the
    ''' one WartGridMasken table, with identical column mapping and no transaction. Either list may
    ''' be Nothing and is then skipped; with both Nothing the connection is still opened and True is
    ''' returned.
    ''' </summary>
    Public Shared Function insertWartEbenen(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim ret As Boolean = True

        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)
        Try
            oMyConnection.Open()

            Using oMyConnection
                Dim sSql As String
                Dim cmd As OleDbCommand

                'WartGeraeterEbene new
                If (oWartungsanlage.WartGeräteEbeneItemsContainer Is Nothing = False) Then
                    For Each oWartGeraeteEbenen In oWartungsanlage.WartGeräteEbeneItemsContainer
                        ' idWartGridMasken is written from the object, not assigned by the
                        ' database. ZeilenHoehe is formatted with the current culture and any
                        ' comma is swapped for a point, so 12,5 under a German culture becomes the
                        ' SQL number 12.5. Beschreibung, SpaltenDef and EbeneBeschr lose their
                        ' quotes and must not be Nothing.
                        sSql = "INSERT INTO WartGridMasken " + _
                        "(Name, Kennung, Beschreibung, SpaltenDef, ZeilenHoehe, idWartGridMasken, " + _
                        "Ebene, EbeneBeschr, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum) " + _
                            "VALUES ('" + sqlTxt(oWartGeraeteEbenen.Name) + "', '" + sqlTxt(oWartGeraeteEbenen.Kennung) + "', '" + oWartGeraeteEbenen.Beschreibung.Replace("'", "") + "', '" + oWartGeraeteEbenen.SpaltenDef.Replace("'", "") + "', " + oWartGeraeteEbenen.ZeilenHoehe.ToString().Replace(",", ".") + ", " + oWartGeraeteEbenen.idWartGridMasken.ToString() + ", " + oWartGeraeteEbenen.Ebene.ToString() + ", '" + oWartGeraeteEbenen.EbeneBeschr.Replace("'", "") + "', '" + sqlTxt(oWartGeraeteEbenen.ErfasstUser) + "', "

                        If oWartGeraeteEbenen.ErfasstDatum = Nothing Then
                            sSql = sSql + "NULL, "
                        Else
                            sSql = sSql + "'" + oWartGeraeteEbenen.ErfasstDatum.ToString() + "', "
                        End If
                        sSql = sSql + "'" + sqlTxt(oWartGeraeteEbenen.GeaendertUser) + "', "
                        If oWartGeraeteEbenen.GeaendertDatum = Nothing Then
                            ' GeaendertDatum is the last column, so each branch closes the VALUES
                            ' list itself.
                            sSql = sSql + "NULL)"
                        Else
                            sSql = sSql + "'" + oWartGeraeteEbenen.GeaendertDatum.ToString() + "')"
                        End If
                        cmd = New OleDbCommand(sSql, oMyConnection)
                        cmd.ExecuteNonQuery()
                    Next
                End If

                'WartMessdatenEbene new
                If (oWartungsanlage.WartMessdatenEbeneItemsContainer Is Nothing = False) Then
                    ' Measurement-data masks use the same table and layout, and nothing in the
                    ' statement marks which of the two lists a row came from.
                    For Each oWartMessdatenEbene In oWartungsanlage.WartMessdatenEbeneItemsContainer
                        sSql = "INSERT INTO WartGridMasken " + _
                        "(Name, Kennung, Beschreibung, SpaltenDef, ZeilenHoehe, idWartGridMasken, " + _
                        "Ebene, EbeneBeschr, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum) " + _
                            "VALUES ('" + sqlTxt(oWartMessdatenEbene.Name) + "', '" + sqlTxt(oWartMessdatenEbene.Kennung) + "', '" + oWartMessdatenEbene.Beschreibung.Replace("'", "") + "', '" + oWartMessdatenEbene.SpaltenDef.Replace("'", "") + "', " + oWartMessdatenEbene.ZeilenHoehe.ToString().Replace(",", ".") + ", " + oWartMessdatenEbene.idWartGridMasken.ToString() + ", " + oWartMessdatenEbene.Ebene.ToString() + ", '" + oWartMessdatenEbene.EbeneBeschr.Replace("'", "") + "', '" + sqlTxt(oWartMessdatenEbene.ErfasstUser) + "', "
                        If oWartMessdatenEbene.ErfasstDatum = Nothing Then
                            sSql = sSql + "NULL, "
                        Else
                            sSql = sSql + "'" + oWartMessdatenEbene.ErfasstDatum.ToString() + "', "
                        End If
                        sSql = sSql + "'" + sqlTxt(oWartMessdatenEbene.GeaendertUser) + "', "
                        If oWartMessdatenEbene.GeaendertDatum = Nothing Then
                            sSql = sSql + "NULL)"
                        Else
                            sSql = sSql + "'" + oWartMessdatenEbene.GeaendertDatum.ToString() + "')"
                        End If
                        cmd = New OleDbCommand(sSql, oMyConnection)
                        cmd.ExecuteNonQuery()
                    Next
                End If

            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der WartungsGridMasken: " + ex.ToString())
            ret = False
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Deletes the WartGridMasken rows whose Name equals the facility's AnlagenNr, so a mask is
    ''' removed only if its Name holds that number. A Nothing AnlagenNr is sent as an empty string.
    ''' </summary>
    Public Shared Function deleteWartEbenen(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        ' (die alten Datensätze dieser Wartungsanlage wegschmeißen)
        Dim ret As Boolean = True

        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)
        Try
            oMyConnection.Open()
            Using oMyConnection
                Dim sSql As String
                Dim cmd As OleDbCommand

                sSql = "DELETE FROM WartGridMasken WHERE Name = ?"
                cmd = New OleDbCommand(sSql, oMyConnection)
                cmd.Parameters.AddWithValue("@Name", If(oWartungsanlage.AnlagenNr, ""))
                cmd.ExecuteNonQuery()

            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Vorlöschen der WartungsGridMasken: " + ex.ToString())
            ret = False
        End Try

        Return ret
    End Function
#End Region


#Region "WartungsGeraete"
    ''' <summary>
    ''' Appends one WartGeraete row per device in WartGerätItemsContainer, one statement each with
    ''' no transaction, and a Nothing container returns True without opening the database. Only
    ''' AnlagenNr goes through sqlTxt; every other text field has its quotes removed and must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function insertWartGeräte(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim ret As Boolean = True
        If (oWartungsanlage.WartGerätItemsContainer Is Nothing) Then
            Return ret
        End If
        Dim oMyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + FileNamebnMOBWartung)
        Try
            oMyConnection.Open()
            Using oMyConnection
                Dim sSql As String
                Dim cmd As OleDbCommand

                For Each oWartGeraet In oWartungsanlage.WartGerätItemsContainer
                    ' Baujahr is a string and is written quoted, while idWartGeraete, Ebene and
                    ' SortIndex are written unquoted from their ToString text.
                    sSql = "INSERT INTO WartGeraete " + _
                    "(AnlagenNr, Geraetedaten, Bauteil, Hersteller, Type, SerienNr, Baujahr, TextNr, ArtikelNummer, InfoText, GeraetDrucken, idWartGeraete, Ebene, SortIndex) " + _
                        "VALUES ('" + sqlTxt(oWartGeraet.AnlagenNr) + "', '" + oWartGeraet.Geraetedaten.Replace("'", "") + "', '" + oWartGeraet.Bauteil.Replace("'", "") + "', '" + oWartGeraet.Hersteller.Replace("'", "") + "', '" + oWartGeraet.Type.Replace("'", "") + "', '" + oWartGeraet.SerienNr.Replace("'", "") + "', '" + oWartGeraet.Baujahr.Replace("'", "") + "', '" + oWartGeraet.TextNr.Replace("'", "") + "', '" + oWartGeraet.ArtikelNummer.Replace("'", "") + "', '" + oWartGeraet.InfoText.Replace("'", "") + "', "
                    ' GeraetDrucken becomes a bare True or False literal, just as
                    ' DruckeVertrPausch does for orders.
                    If oWartGeraet.GeraetDrucken = True Then
                        sSql = sSql + "True, "
                    Else
                        sSql = sSql + "False, "
                    End If
                    ' SortIndex is the 14th value, matching the 14 listed columns, and it closes
                    ' the statement.
                    sSql = sSql + oWartGeraet.idWartGeraete.ToString() + ", " + oWartGeraet.Ebene.ToString() + ", " + oWartGeraet.SortIndex.ToString() + ")"
                    cmd = New OleDbCommand(sSql, oMyConnection)
                    cmd.ExecuteNonQuery()
                Next

            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der Wartungsgeräte-Daten: " + ex.ToString())
            ret = False
        End Try
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' Turns a value into the body of a single-quoted SQL literal: Nothing becomes an empty string
    ''' and each quote is doubled, so it's becomes it''s, which Jet stores as it's. Callers add the
    ''' surrounding quotes themselves.
    ''' </summary>
    Private Shared Function sqlTxt(ByVal s As String) As String
        Return If(s, "").Replace("'", "''")
    End Function


End Class
