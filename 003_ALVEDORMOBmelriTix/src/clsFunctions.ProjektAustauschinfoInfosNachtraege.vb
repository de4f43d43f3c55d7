' Keeps per-project synchronization timestamps in a shared Jet database and builds the separate
' per-project .mdb files that hold a project's header row, info entries and Nachträge. The two set
' functions call getProjektAustauschinfo first, then insert a new exchange row or update the one
' found, so that row's ID decides which path runs. Every per-project file lives under
' Path2App_Data and is named from ReplaceStringFileSafe of the project number plus ".mdb".
' reinitializeProjektMDB creates that file from the template, and the insert functions only open
' it afterwards. Errors are caught and shown in a message box, and callers get False, Nothing or
' an empty list instead of an exception.
Imports System.Data.SqlClient
Imports System.IO

Imports ALVEDOR.MOB.bnMOBFunctionsCollection.VersionsFunctions

Imports C1.Win.C1FlexGrid

Partial Public Class clsFunctions

#Region "Austauschinformationen"

#Region "ProjektAustauschinfo"

    ''' <summary>
    ''' Reads the exchange record for one project; only the first matching row is used. Returns
    ''' Nothing when no row matches. On an access error the message is shown and Nothing is
    ''' returned as well.
    ''' </summary>
    Public Shared Function getProjektAustauschinfo(ByVal sProjNr As String) As cls_ProjektAustauschinfo

        ' Created up front and replaced by Nothing when no row matches or the read fails, so
        ' callers only need to test for Nothing.
        Dim objPausInfo As New cls_ProjektAustauschinfo

        ' The Jet 4.0 OLE DB provider is only available to 32-bit processes, so every connection
        ' in this file needs the host to run as 32-bit.
        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        Dim cmd As New OleDb.OleDbCommand("SELECT ProjektAustauschinfo.* FROM ProjektAustauschinfo WHERE ProjNr = ?", cnMDB)
        ' OLE DB binds "?" placeholders by position and ignores the parameter name. A Nothing
        ' project number is sent as an empty string so AddWithValue always gets a value.
        cmd.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))

        Try
            ' Open sits inside the Try but before Using, so an open failure is handled by the
            ' Catch, and Using then disposes the connection after the read or on an error inside
            ' it.
            cnMDB.Open()

            Using cnMDB
                Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader()

                If rd.HasRows Then
                    ' Only the first row is read, so further rows with the same ProjNr are
                    ' ignored.
                    rd.Read()

                    ' ID has no DBNull check. An empty value would make Integer.Parse throw, which
                    ' ends in the Catch and returns Nothing.
                    objPausInfo.ID = Integer.Parse(rd("ID").ToString)
                    If rd("ProjNr") IsNot DBNull.Value Then objPausInfo.ProjNr = rd("ProjNr")
                    ' Unset date columns leave the property at Date.MinValue, which dbDateValue
                    ' maps back to NULL on write, so NULL survives a read-then-update round trip.
                    ' Parsing uses the current culture.
                    If rd("SyncKopfdaten") IsNot DBNull.Value Then objPausInfo.SyncKopfdaten = Date.Parse(rd("SyncKopfdaten").ToString)
                    If rd("SyncAustauschDB") IsNot DBNull.Value Then objPausInfo.SyncAustauschDB = Date.Parse(rd("SyncAustauschDB").ToString)
                    If rd("SyncArchiv") IsNot DBNull.Value Then objPausInfo.SyncArchiv = Date.Parse(rd("SyncArchiv").ToString)

                Else
                    objPausInfo = Nothing
                End If
            End Using
        Catch e1 As Exception
            Dim sMsg As String
            Dim sTitle As String

            objPausInfo = Nothing
            sMsg = "Fehler beim Zugriff auf die Projekt-Austauschinfos. Systemmeldung: " & e1.Message
            sTitle = "Fehler beim Datenzugriff"
            MessageBox.Show(sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return objPausInfo
    End Function
    ''' <summary>
    ''' Stamps SyncKopfdaten with the current time. With no existing row it inserts one where the
    ''' other two dates stay unset and become NULL. Otherwise only this field changes and the other
    ''' two keep the values just read. A read error also returns Nothing, so that case takes the
    ''' insert path.
    ''' </summary>
    Public Shared Function setProjektAustauschinfoKopfdaten(ByVal sProjNr As String) As Boolean
        Dim bErg As Boolean = True

        Dim objPausinfo As cls_ProjektAustauschinfo = getProjektAustauschinfo(sProjNr)
        If objPausinfo Is Nothing Then
            objPausinfo = New cls_ProjektAustauschinfo

            With objPausinfo
                .ProjNr = sProjNr
                .SyncKopfdaten = Date.Now

                bErg = insertProjektAustauschinfo(objPausinfo)
            End With
        Else
            With objPausinfo
                .SyncKopfdaten = Date.Now

                ' The object comes from getProjektAustauschinfo, so it carries the ID that
                ' updateProjektAustauschinfo uses in its WHERE clause.
                bErg = updateProjektAustauschinfo(objPausinfo)
            End With
        End If

        Return bErg
    End Function
    ''' <summary>
    ''' Same pattern as the Kopfdaten variant but stamps SyncAustauschDB. For example, with no row a
    ''' new one is written with only SyncAustauschDB set, and SyncKopfdaten and SyncArchiv stored as
    ''' NULL.
    ''' </summary>
    Public Shared Function setProjektAustauschinfoDetailDB(ByVal sProjNr As String) As Boolean
        Dim bErg As Boolean = True

        Dim objPausinfo As cls_ProjektAustauschinfo = getProjektAustauschinfo(sProjNr)
        If objPausinfo Is Nothing Then
            objPausinfo = New cls_ProjektAustauschinfo

            With objPausinfo
                .ProjNr = sProjNr
                .SyncAustauschDB = Date.Now

                bErg = insertProjektAustauschinfo(objPausinfo)
            End With
        Else
            With objPausinfo
                .SyncAustauschDB = Date.Now

                bErg = updateProjektAustauschinfo(objPausinfo)
            End With
        End If

        Return bErg
    End Function
    ''' <summary>
    ''' ProjNr and the three dates are bound as parameters; an unset date is stored as NULL.
    ''' </summary>
    Public Shared Function insertProjektAustauschinfo(ByRef objProjektAustauschinfo As cls_ProjektAustauschinfo) As Boolean
        Dim bRet As Boolean = True

        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        Dim sSQL As String = "INSERT INTO ProjektAustauschinfo (ProjNr, SyncKopfdaten, SyncAustauschDB, SyncArchiv) " & _
                             "VALUES (?, ?, ?, ?)"

        Dim cmd As New OleDb.OleDbCommand(sSQL, cnMDB)
        ' The four parameters must be added in the same order as the column list, because the
        ' names play no part in binding.
        cmd.Parameters.AddWithValue("@ProjNr", If(objProjektAustauschinfo.ProjNr, ""))
        cmd.Parameters.AddWithValue("@SyncKopfdaten", dbDateValue(objProjektAustauschinfo.SyncKopfdaten))
        cmd.Parameters.AddWithValue("@SyncAustauschDB", dbDateValue(objProjektAustauschinfo.SyncAustauschDB))
        cmd.Parameters.AddWithValue("@SyncArchiv", dbDateValue(objProjektAustauschinfo.SyncArchiv))

        Try
            cnMDB.Open()

            Using cnMDB
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Exception
            MessageBox.Show("Fehler beim Schreiben der Projektaustausch-Info: " & ex.ToString)
            bRet = False
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Date.MinValue marks an unset date and becomes DBNull. Any other date is passed as text in
    ''' the current culture's format for Jet to convert.
    ''' </summary>
    Private Shared Function dbDateValue(ByVal d As Date) As Object
        If d = Date.MinValue Then Return DBNull.Value
        Return d.ToString
    End Function
    ''' <summary>
    ''' The row is found by ID, not by ProjNr, so the object must come from getProjektAustauschinfo.
    ''' All three sync columns are overwritten with the object's values; an unset date is stored as NULL.
    ''' </summary>
    Public Shared Function updateProjektAustauschinfo(ByRef objProjektAustauschinfo As cls_ProjektAustauschinfo) As Boolean
        Dim bRet As Boolean = True

        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        Dim sSQL As String
        Dim cmd As OleDb.OleDbCommand

        sSQL = "UPDATE ProjektAustauschinfo SET "
        sSQL &= "SyncKopfdaten = ?, SyncAustauschDB = ?, SyncArchiv = ? "
        ' The ID is appended as text while the three dates are bound as parameters in the order of
        ' the SET list.
        sSQL &= "WHERE ID = " & objProjektAustauschinfo.ID.ToString

        cmd = New OleDb.OleDbCommand(sSQL, cnMDB)
        cmd.Parameters.AddWithValue("@SyncKopfdaten", dbDateValue(objProjektAustauschinfo.SyncKopfdaten))
        cmd.Parameters.AddWithValue("@SyncAustauschDB", dbDateValue(objProjektAustauschinfo.SyncAustauschDB))
        cmd.Parameters.AddWithValue("@SyncArchiv", dbDateValue(objProjektAustauschinfo.SyncArchiv))


        Try
            cnMDB.Open()

            Using cnMDB
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Update der Projektaustausch-Info: " & ex.ToString)
            bRet = False
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Removes every exchange row with this ProjNr. It returns True even when no row matched, and
    ''' False only when the open or the delete throws.
    ''' </summary>
    Public Shared Function deleteProjektAustauschinfo(ByVal sProjNr As String) As Boolean
        Dim bRet As Boolean = True

        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)

        Try
            ' "DELETE * FROM" is Access SQL syntax, which the Jet provider accepts.
            Dim sSQL As String = "DELETE * FROM ProjektAustauschinfo WHERE ProjNr = ?"
            Dim cmd As OleDb.OleDbCommand

            cnMDB.Open()

            Using cnMDB
                cmd = New OleDb.OleDbCommand(sSQL, cnMDB)
                cmd.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))
                cmd.ExecuteNonQuery()
            End Using
        Catch e1 As Exception
            MessageBox.Show("Fehler beim Löschen der Projektaustausch-Info: " & e1.ToString)
            bRet = False
        End Try

        Return bRet
    End Function

#End Region

#Region "Projekt-Alt-MDB (reinitialisieren)"

    ''' <summary>
    ''' With the default "*", the project file is rebuilt from the template. Any other string is
    ''' read as a set of part letters tested with a case-sensitive Contains, so "GH" runs both the G
    ''' and H branches. It returns False when the template is missing in a full rebuild, or when the
    ''' project file is missing in a partial run.
    ''' </summary>
    Public Shared Function reinitializeProjektMDB(ByVal sProjnr As String, Optional ByVal sTeileBeiPartiellerAktualisierung As String = "*") As Boolean
        Dim bErg As Boolean = True

        ' Löschen der alten bnMOBProjekt-MDB und neu kopieren vom MustterMDX-File
        Dim sPlainProjnr As String = ReplaceStringFileSafe(sProjnr)
        ' Only the exact string "*" means a full rebuild. A value such as "*G" goes to the partial
        ' branch.
        If sTeileBeiPartiellerAktualisierung = "*" Then
            ' The old file is deleted before the template is checked, so a missing template leaves
            ' the project with no .mdb and the function returns False.
            If File.Exists(Path2App_Data & sPlainProjnr & ".mdb") Then File.Delete(Path2App_Data & sPlainProjnr & ".mdb")
            If File.Exists(Path2App_Data & "PROJEKT_VORLAGE.mdx") Then
                ' The template's .mdx file is copied under the project's .mdb name, with overwrite
                ' enabled.
                File.Copy(Path2App_Data & "PROJEKT_VORLAGE.mdx", Path2App_Data & sPlainProjnr & ".mdb", True)
            Else
                bErg = False
                MessageBox.Show("Vorlage-ProjektMDB-Datei nicht vorhanden !")
            End If
        Else
            ' partielle Aktualisierung der Projektdaten in der Projekt-MDB
            If File.Exists(Path2App_Data & sPlainProjnr & ".mdb") Then
                ' Kopfdaten-Daten
                If sTeileBeiPartiellerAktualisierung.Contains("A") Then
                End If
                ' Positions-Daten
                If sTeileBeiPartiellerAktualisierung.Contains("B") Then
                End If
                ' Texte & ProjektInfos daraus
                If sTeileBeiPartiellerAktualisierung.Contains("C") Then
                End If
                ' Leistungsverzeichnis ... pMat & pMatBst
                If sTeileBeiPartiellerAktualisierung.Contains("D") Then
                End If
                ' Disposition ... ProjektDisp & Infos
                If sTeileBeiPartiellerAktualisierung.Contains("E") Then
                End If
                ' LV-Zusatz & LV-Position
                If sTeileBeiPartiellerAktualisierung.Contains("F") Or sTeileBeiPartiellerAktualisierung.Contains("I") Then
                End If
                ' BestandsLager Belege
                If sTeileBeiPartiellerAktualisierung.Contains("G") Then
                    ' The raw project number is passed here, not the file-safe form used for the
                    ' path.
                    deleteProjektBstLagerBelege(sProjnr)
                End If
                ' BestandsLager BelegBuchungen
                If sTeileBeiPartiellerAktualisierung.Contains("H") Then
                    deleteProjektBstLagerBelegBuchungen(sProjnr)
                End If
            Else
                ' Without an existing project file, no part is touched and the result is False.
                bErg = False
            End If
        End If

        Return bErg
    End Function

    ''' <summary>
    ''' sProjNr only picks the target file, while the stored ProjNr comes from oProjekt. That file
    ''' must already exist, for example from reinitializeProjektMDB. One Projekt row is inserted,
    ''' and the result is False on any open or insert error.
    ''' </summary>
    Public Shared Function insertProjektInAustauschMDB(ByVal sProjNr As String, ByVal oProjekt As cls_Projekt) As Boolean
        Dim bRet As Boolean = True

        ' Öffnen der Projekt_MDB
        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim sSQL As String
        Dim cmd As OleDb.OleDbCommand

        ' The 36 columns are filled by a mix of literal text and 21 "?" placeholders. Counting in
        ' order: ProjNr, then the ten from ProjBezeichnung to Sperrvermerk, then Waehrung,
        ' AuftragsNr, SachBearb, eCheck, and the six from MittelLohn to Auftraggeber.
        sSQL = "INSERT INTO Projekt (ProjNr, ProjAnlage, ProjBezeichnung, ProjAdr, RechAdr, ArchAdr, BauHrAdr, KoArt, RohstPr, LohnVorg, VerarbVoreinst, Sperrvermerk, Beginn, FertigStellung, AuftragStatus, CheckDate, AbtNr, Waehrung, AuftragsNr, SachBearb, CheckOut, eCheck, doPosition, doAufmass, doBstLager, doPosMat, FestPreis, FestPreisMaterial, FestPreisLohn, SubProjekt, MittelLohn, Info1, Info2, Info3, Kategorie, Auftraggeber) "
        sSQL &= "VALUES (?, "
        ' Dates are embedded as quoted text in the current culture's format and left for Jet to
        ' parse.
        sSQL &= "'" & oProjekt.ProjAnlage.ToString & "', "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "'" & oProjekt.Beginn.ToString & "', "
        sSQL &= "'" & oProjekt.FertigStellung.ToString & "', "
        ' Numeric and flag values are written unquoted via ToString, so each must render as a
        ' literal that Jet SQL accepts.
        sSQL &= oProjekt.AuftragStatus.ToString & ", "
        sSQL &= "'" & oProjekt.CheckDate.ToString & "', "
        sSQL &= oProjekt.AbtNr.ToString & ", "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= oProjekt.CheckOut.ToString & ", "
        sSQL &= "?, "
        sSQL &= oProjekt.doPosition.ToString & ", "
        sSQL &= oProjekt.doAufmass.ToString & ", "
        sSQL &= oProjekt.doBstLager.ToString & ", "
        sSQL &= oProjekt.doPosMat.ToString & ", "
        sSQL &= oProjekt.FestPreis.ToString & ", "
        ' The comma becomes a dot so a German-formatted value such as 1234,5 reaches SQL as
        ' 1234.5.
        sSQL &= oProjekt.FestPreisMaterial.ToString.Replace(",", ".") & ", "
        sSQL &= oProjekt.FestPreisLohn.ToString.Replace(",", ".") & ", "
        sSQL &= oProjekt.SubProjekt.ToString & ", "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?, "
        sSQL &= "?)"

        cmd = New OleDb.OleDbCommand(sSQL, cnMDB)
        ' The parameters are added in placeholder order. For example, Waehrung is the twelfth
        ' parameter and fills the first "?" after AbtNr. Any Nothing string is sent as an empty
        ' string.
        cmd.Parameters.AddWithValue("@ProjNr", If(oProjekt.ProjNr, ""))
        cmd.Parameters.AddWithValue("@ProjBezeichnung", If(oProjekt.ProjBezeichnung, ""))
        cmd.Parameters.AddWithValue("@ProjAdr", If(oProjekt.ProjAdr, ""))
        cmd.Parameters.AddWithValue("@RechAdr", If(oProjekt.RechAdr, ""))
        cmd.Parameters.AddWithValue("@ArchAdr", If(oProjekt.ArchAdr, ""))
        cmd.Parameters.AddWithValue("@BauHrAdr", If(oProjekt.BauHrAdr, ""))
        cmd.Parameters.AddWithValue("@KoArt", If(oProjekt.KoArt, ""))
        cmd.Parameters.AddWithValue("@RohstPr", If(oProjekt.RohstPr, ""))
        cmd.Parameters.AddWithValue("@LohnVorg", If(oProjekt.LohnVorg, ""))
        cmd.Parameters.AddWithValue("@VerarbVoreinst", If(oProjekt.VerarbVoreinst, ""))
        cmd.Parameters.AddWithValue("@Sperrvermerk", If(oProjekt.Sperrvermerk, ""))
        cmd.Parameters.AddWithValue("@Waehrung", If(oProjekt.Waehrung, ""))
        cmd.Parameters.AddWithValue("@AuftragsNr", If(oProjekt.AuftragsNr, ""))
        cmd.Parameters.AddWithValue("@SachBearb", If(oProjekt.SachBearb, ""))
        cmd.Parameters.AddWithValue("@eCheck", If(oProjekt.eCheck, ""))
        cmd.Parameters.AddWithValue("@MittelLohn", If(oProjekt.MittelLohn, ""))
        cmd.Parameters.AddWithValue("@Info1", If(oProjekt.Info1, ""))
        cmd.Parameters.AddWithValue("@Info2", If(oProjekt.Info2, ""))
        cmd.Parameters.AddWithValue("@Info3", If(oProjekt.Info3, ""))
        cmd.Parameters.AddWithValue("@Kategorie", If(oProjekt.Kategorie, ""))
        cmd.Parameters.AddWithValue("@Auftraggeber", If(oProjekt.Auftraggeber, ""))

        Try
            cnMDB.Open()

            Using cnMDB
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der Projekt-Daten in Austausch-MDB: " & ex.ToString)
            bRet = False
        End Try

        Return bRet
    End Function

#Region "ProjektInfos"

    ''' <summary>
    ''' Reads from the per-project file and returns the first row matching both ProjNr and InfoType.
    ''' It returns Nothing when there is no match or on any error, which is also shown to the user.
    ''' </summary>
    Public Shared Function getProjektInfo(ByVal sProjNr As String, ByVal sInfoType As String) As cls_ProjektInfo

        Dim objProjektInfo As New cls_ProjektInfo

        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim cmd As New OleDb.OleDbCommand("SELECT ProjektInfo.* FROM ProjektInfo WHERE ProjNr = ? AND InfoType = ?", cnMDB)
        cmd.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))
        cmd.Parameters.AddWithValue("@InfoType", If(sInfoType, ""))

        Try
            cnMDB.Open()

            Using cnMDB
                Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader()

                If rd.HasRows Then
                    rd.Read()

                    ' ProjInfoID is assigned without a DBNull check and relies on implicit
                    ' conversion from the reader's Object.
                    objProjektInfo.ProjInfoID = rd("ProjInfoID")
                    If rd("ProjNr") IsNot DBNull.Value Then objProjektInfo.ProjNr = rd("ProjNr")
                    If rd("InfoType") IsNot DBNull.Value Then objProjektInfo.InfoType = rd("InfoType")
                    If rd("Info") IsNot DBNull.Value Then objProjektInfo.Info = rd("Info")

                Else
                    objProjektInfo = Nothing
                End If
            End Using
        Catch e1 As Exception
            Dim sMsg As String
            Dim sTitle As String

            objProjektInfo = Nothing
            sMsg = "Fehler beim Zugriff auf die Projekt-Infos. Systemmeldung: " & e1.Message
            sTitle = "Fehler beim Datenzugriff"
            MessageBox.Show(sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return objProjektInfo
    End Function

    ''' <summary>
    ''' The TOP 1 select only loads the table schema into the DataSet. The command builder derives
    ''' an INSERT from it, and Update writes just the rows added here, since the fetched row stays
    ''' unchanged. An empty list writes nothing and returns True.
    ''' </summary>
    Public Shared Function insertProjektInfos(ByVal sProjNr As String, ByVal lInfos As List(Of cls_ProjektInfo)) As Boolean
        Dim bRet As Boolean = True
        Dim cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim ds = New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sSql As String = "SELECT TOP 1 ProjektInfo.* FROM ProjektInfo"

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sSql, cn)
                da.Fill(ds)

                ' The builder attaches itself to the adapter, so creating it before Update is what
                ' supplies the INSERT command.
                Dim builder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)

                '' Hier die Daten aus der Office-MDB einlesen und in die Projekt-MDB eintragen
                For Each oProjPosTypes As cls_ProjektInfo In lInfos
                    Dim newProjektInfo As DataRow = ds.Tables(0).NewRow()

                    ' The IDs from the source objects are kept instead of new ones being
                    ' generated.
                    newProjektInfo("ProjInfoID") = oProjPosTypes.ProjInfoID
                    newProjektInfo("ProjNr") = oProjPosTypes.ProjNr
                    newProjektInfo("InfoType") = oProjPosTypes.InfoType
                    newProjektInfo("Info") = oProjPosTypes.Info

                    ds.Tables(0).Rows.Add(newProjektInfo)
                Next

                ' Rows are sent one at a time without a transaction. The first failing row stops
                ' the update, and rows before it stay written.
                da.Update(ds)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRet = False
        End Try

        Return bRet
    End Function

#End Region

#Region "ProjektNachträge"

    ''' <summary>
    ''' Returns all Nachträge of the project ordered by Nachtrag number. It gives an empty list both
    ''' when none exist and when the read fails.
    ''' </summary>
    Public Shared Function getProjektNachträge(ByVal sProjNr As String) As List(Of cls_ProjektNachtrag)

        ' Nachträge kommen i.d.R. aus der Office-MDB; nur, wenn Arbeiten in KD-Server-DB 
        ' vorgenommen werden, werden hier zusätzliche Nachträge angelegt und upgedatet
        Dim lProjNachtrag As New List(Of cls_ProjektNachtrag)

        Dim cnMDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim cmd As New OleDb.OleDbCommand("SELECT ProjektNachtrag.* FROM ProjektNachtrag WHERE ProjNr = ? ORDER BY Nachtrag ASC", cnMDB)
        cmd.Parameters.AddWithValue("@ProjNr", If(sProjNr, ""))

        Try
            cnMDB.Open()

            Using cnMDB
                Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader()

                If rd.HasRows Then
                    While rd.Read()
                        Dim objProjektNachtrag As New cls_ProjektNachtrag

                        objProjektNachtrag.ProjNachtragID = rd("ProjNachtragID")
                        If rd("ProjNr") IsNot DBNull.Value Then objProjektNachtrag.ProjNr = rd("ProjNr")
                        ' If a parse fails partway, the Catch returns the entries read so far, so
                        ' a failure can yield a partial list.
                        If rd("Nachtrag") IsNot DBNull.Value Then objProjektNachtrag.Nachtrag = Integer.Parse(rd("Nachtrag"))
                        If rd("Status") IsNot DBNull.Value Then objProjektNachtrag.Status = Integer.Parse(rd("Status"))
                        If rd("Bemerkung") IsNot DBNull.Value Then objProjektNachtrag.Bemerkung = rd("Bemerkung")
                        If rd("Beauftragt") IsNot DBNull.Value Then objProjektNachtrag.Beauftragt = rd("Beauftragt")
                        If rd("UserErfasst") IsNot DBNull.Value Then objProjektNachtrag.UserErfasst = rd("UserErfasst")
                        ' Dates are parsed with the current culture, and unset columns leave the
                        ' property at its default.
                        If rd("DatumErfasst") IsNot DBNull.Value Then objProjektNachtrag.DatumErfasst = Date.Parse(rd("DatumErfasst").ToString)
                        If rd("Hinweis") IsNot DBNull.Value Then objProjektNachtrag.Hinweis = rd("Hinweis")
                        If rd("Datumbeauftragt") IsNot DBNull.Value Then objProjektNachtrag.Datumbeauftragt = Date.Parse(rd("Datumbeauftragt").ToString)

                        lProjNachtrag.Add(objProjektNachtrag)
                    End While

                End If
            End Using
        Catch e1 As Exception
            Dim sMsg As String
            Dim sTitle As String

            sMsg = "Fehler beim Zugriff auf die Projekt-Nachträge. Systemmeldung: " & e1.Message
            sTitle = "Fehler beim Datenzugriff"
            MessageBox.Show(sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lProjNachtrag
    End Function

    ''' <summary>
    ''' Uses the same schema-only TOP 1 fill and command-builder insert as insertProjektInfos, and
    ''' keeps the source ProjNachtragID values.
    ''' </summary>
    Public Shared Function insertProjektNachträge(ByVal sProjNr As String, ByVal lNachträge As List(Of cls_ProjektNachtrag)) As Boolean
        Dim bRet As Boolean = True
        Dim cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim ds = New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sSql As String = "SELECT TOP 1 ProjektNachtrag.* FROM ProjektNachtrag"

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sSql, cn)
                da.Fill(ds)

                Dim builder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)

                '' Hier die Daten aus der Office-MDB einlesen und in die Projekt-MDB eintragen
                For Each oProjNachtrag As cls_ProjektNachtrag In lNachträge
                    Dim newNachtrag As DataRow = ds.Tables(0).NewRow()

                    newNachtrag("ProjNachtragID") = oProjNachtrag.ProjNachtragID
                    newNachtrag("ProjNr") = oProjNachtrag.ProjNr
                    newNachtrag("Nachtrag") = oProjNachtrag.Nachtrag
                    newNachtrag("Status") = oProjNachtrag.Status
                    newNachtrag("Bemerkung") = oProjNachtrag.Bemerkung
                    ' DataRow column lookup by name is case-insensitive when there is no exact
                    ' match, so "beauftragt" resolves to the Beauftragt column.
                    newNachtrag("beauftragt") = oProjNachtrag.Beauftragt
                    newNachtrag("UserErfasst") = oProjNachtrag.UserErfasst
                    ' Dates are stored as the objects hold them. Unlike dbDateValue, no
                    ' Date.MinValue-to-NULL mapping happens here.
                    newNachtrag("DatumErfasst") = oProjNachtrag.DatumErfasst
                    newNachtrag("Hinweis") = oProjNachtrag.Hinweis
                    newNachtrag("Datumbeauftragt") = oProjNachtrag.Datumbeauftragt

                    ds.Tables(0).Rows.Add(newNachtrag)
                Next

                ' Only the rows added in the loop are inserted. A failure shows the full exception
                ' text and returns False, and rows already written are kept.
                da.Update(ds)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bRet = False
        End Try

        Return bRet
    End Function

#End Region

#End Region

#End Region

End Class
