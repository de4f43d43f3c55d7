' Keeps the order-history schema and the catalogue list in the bribeLix Access database up to
' date, and fills the per-catalogue article databases. One routine sends a fixed series of schema
' statements through AlterTable to a given database file. The catalogue routines read, add and
' remove rows of the Kataloge table in the file at Path2App_Data & FileNamebribeLix. insertKatalog
' and deleteKatalog can also create or remove the per-catalogue files named in PfadA to PfadP. The
' article routines open the file at a catalogue's PfadA and count or bulk-insert rows, so PfadA
' must already be set, for example by insertKatalog.
Imports System.Data.SqlClient
Imports System.Web
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Web.Script.Serialization

Partial Public Class clsFunctions

#Region "bnBasis Class on bribeLix.mdb"

    ''' <summary>
    ''' Runs each schema statement against sDBFilePathAndName in turn, always with
    ''' bnMOBDatenbank.bribeLix as the database kind. The calls are independent of one another:
    ''' nothing here checks what AlterTable reports. A statement for a column or table that already
    ''' exists therefore does not stop the rest of the sequence, as far as this method is concerned.
    ''' </summary>
    Public Shared Function doDatenbankenEinrichtenTestenAuftragsHistoryDb(sDBFilePathAndName As String) As Boolean

        ' The result stays False only if an exception escapes one of the AlterTable calls before
        ' the last line is reached.
        doDatenbankenEinrichtenTestenAuftragsHistoryDb = False

        Dim myAltAzt As String = "ALTER Table MontAuftragAzt add StdUebergeben double"
        AlterTable(myAltAzt, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        ' Changes the type of an existing column rather than adding one, so it relies on
        ' MontAuftrag and AuftrAusgefArb already being present in the file.
        Dim sAlterTable6 As String = "ALTER Table MontAuftrag ALTER COLUMN AuftrAusgefArb memo"
        AlterTable(sAlterTable6, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        ' Creates a new table with an AUTOINCREMENT primary key; the MontAuftragAufmass statement
        ' further down uses the same constraint name.
        Dim sAlterTable7u As String = "CREATE Table MontAuftragPosLager (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, fk_PosKey text(100), PosProj text(60), BuchungsArt INTEGER, BuchungsMenge DOUBLE, BstLagerProjektBeleg text(35), BstLagerBuchungID INTEGER, BstLagerBuchungUebertragen INTEGER, Bemerkung text(255))"
        AlterTable(sAlterTable7u, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTableCt7 As String = "ALTER Table MontAuftragAzt add KoArtX integer"
        AlterTable(sAlterTableCt7, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable7e As String = "ALTER Table MontAuftragAzt add LohnMerker text(1)"
        AlterTable(sAlterTable7e, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable7d As String = "ALTER Table MontAuftragAzt add KM double"
        AlterTable(sAlterTable7d, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable7c As String = "ALTER Table MontAuftragAzt add EntfWO double"
        AlterTable(sAlterTable7c, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable7 As String = "ALTER Table MontAuftragAzt add AbwWO integer"
        AlterTable(sAlterTable7, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable2 As String = "ALTER Table MontAuftragAzt add FixBetrag double"
        AlterTable(sAlterTable2, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable3 As String = "ALTER Table MontAuftragAzt add Lohn double"
        AlterTable(sAlterTable3, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable4 As String = "ALTER Table MontAuftragAzt add BewertLohn double"
        AlterTable(sAlterTable4, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable5 As String = "ALTER Table MontAuftragAzt add ErmBetrag double"
        AlterTable(sAlterTable5, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable8 As String = "ALTER Table MontAuftragAzt add PosKey text(150)"
        AlterTable(sAlterTable8, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable20 As String = "ALTER Table MontAuftrag add PlanStunden double"
        AlterTable(sAlterTable20, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable21 As String = "ALTER Table MontAuftrag add RechAdrNrGes text(50)"
        AlterTable(sAlterTable21, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable22 As String = "ALTER Table MontAuftrag add RechName text(150)"
        AlterTable(sAlterTable22, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable23 As String = "ALTER Table MontAuftrag add RechVorname text(150)"
        AlterTable(sAlterTable23, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable24 As String = "ALTER Table MontAuftrag add RechZusatz text(150)"
        AlterTable(sAlterTable24, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable25 As String = "ALTER Table MontAuftrag add RechStrasse text(100)"
        AlterTable(sAlterTable25, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable26 As String = "ALTER Table MontAuftrag add RechPLZ text(10)"
        AlterTable(sAlterTable26, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable27 As String = "ALTER Table MontAuftrag add RechOrt text(100)"
        AlterTable(sAlterTable27, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable28 As String = "ALTER Table MontAuftrag add ExtAuftragsNummer text(255)"
        AlterTable(sAlterTable28, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable29 As String = "ALTER Table MontAuftrag add Unterzeichner text(255)"
        AlterTable(sAlterTable29, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable30 As String = "ALTER Table MontAuftrag add Zustellungsart integer"
        AlterTable(sAlterTable30, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        ' Creates the measurement table, linked to an order through fk_MontAuftragID. Its memo
        ' columns (RechenAnsatz, LText, Grunddaten) hold text longer than the 255-character limit
        ' of Jet text columns.
        Dim sAlterTable31 As String = "CREATE Table MontAuftragAufmass (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, fk_MontAuftragID integer, AufmassKey text(60), ProjektNr text(15), Nummer integer, Blatt integer, ZwBlatt integer, Menge double, Ergebnis double, ErstDatum datetime, AendDatum datetime, Summe double, PosKey text(65), Zeile text(10), HeaderMK text(1), PosAnzeige text(46), Titel text(20), Pos text(20), UPosition text(6), Erlaeuterung text(50), RechenAnsatz memo, Formel text(5), TextNrKey text(50), TextNr text(10), LText memo, Kennung text(2), BearbeiterErst text(10), BearbeiterAend text(10), Grunddaten memo, ZeileInt integer)"
        AlterTable(sAlterTable31, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable32 As String = "ALTER Table MontAuftragBase64Items add UebertragungsArt integer"
        AlterTable(sAlterTable32, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable33 As String = "ALTER Table MontAuftrag add Hauptmonteur long integer"
        AlterTable(sAlterTable33, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable34 As String = "ALTER Table MontAuftrag add Qualifikation text(255)"
        AlterTable(sAlterTable34, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable35 As String = "ALTER Table MontAuftrag add mobBedarfsmeldung integer"
        AlterTable(sAlterTable35, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable36 As String = "ALTER Table MontAuftrag add FolgeauftragPlanstunden double"
        AlterTable(sAlterTable36, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable37 As String = "ALTER Table MontAuftrag add FolgeauftragBeschreibung text(255)"
        AlterTable(sAlterTable37, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable38 As String = "ALTER Table MontAuftrag add Folgeauftrag integer"
        AlterTable(sAlterTable38, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable39 As String = "ALTER Table MontAuftrag add TerminISTVon datetime"
        AlterTable(sAlterTable39, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable40 As String = "ALTER Table MontAuftrag add TerminISTBis datetime"
        AlterTable(sAlterTable40, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable41 As String = "ALTER Table MontAuftrag add fkAnsprechpartnerIDRechAdr integer"
        AlterTable(sAlterTable41, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable42 As String = "ALTER Table MontAuftrag add fkAnsprechpartnerIDLieferAdr integer"
        AlterTable(sAlterTable42, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable43 As String = "ALTER Table MontAuftrag add NachunternehmerAdrKuerzel text(24)"
        AlterTable(sAlterTable43, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable44 As String = "ALTER Table MontAuftrag add NachUnternehmerLeistungstext text(255)"
        AlterTable(sAlterTable44, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable45 As String = "ALTER Table MontAuftrag add NachUnternehmerKonditionstext text(255)"
        AlterTable(sAlterTable45, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable46 As String = "ALTER Table MontAuftrag add AmpelKennzeichenMobMonteur YESNO"
        AlterTable(sAlterTable46, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable47 As String = "ALTER Table MontAuftrag add Anlagenart integer"
        AlterTable(sAlterTable47, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        ' Adds a unique index on ID in MontAuftragBase64Items. Rows in that table that share an ID
        ' value would make this statement fail.
        Dim sAlterTable48 As String = "CREATE UNIQUE INDEX ID_index ON MontAuftragBase64Items (ID)"
        AlterTable(sAlterTable48, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable49 As String = "ALTER Table MontAuftragAzt add erfasstTyp integer"
        AlterTable(sAlterTable49, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable50 As String = "ALTER Table MontAuftragAzt add BemerkungIntern text(255)"
        AlterTable(sAlterTable50, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable52 As String = "ALTER Table MontAuftragAzt add fkTaetigkeitenId integer"
        AlterTable(sAlterTable52, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable53 As String = "ALTER Table MontAuftragAzt add AusZeitApp integer"
        AlterTable(sAlterTable53, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable54 As String = "ALTER Table MontAuftragAzt add fkMontJournStdVeredlungId integer"
        AlterTable(sAlterTable54, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable55 As String = "ALTER Table MontAuftrag add UnterstatusId integer"
        AlterTable(sAlterTable55, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        Dim sAlterTable56 As String = "ALTER Table MontAuftrag add InfoFuerMonteur memo"
        AlterTable(sAlterTable56, bnMOBDatenbank.bribeLix, sDBFilePathAndName)

        ' Reached after every statement has been passed to AlterTable, whatever each of them did
        ' to the file.
        doDatenbankenEinrichtenTestenAuftragsHistoryDb = True

    End Function
    ''' <summary>
    ''' Returns every row of Kataloge, sorted by KatZ, as cls_Katalog objects. On any error a
    ''' message box is shown and the list is returned with only the entries read before the failure.
    ''' If Open itself fails, that list is empty.
    ''' </summary>
    Public Shared Function getKataloge() As List(Of cls_Katalog)

        ' The result list is created first, so callers never receive Nothing, even when the query
        ' fails.
        getKataloge = New List(Of cls_Katalog)

        Dim connBribeLix As OleDbConnection = _
            New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Dim cmdGetKataloge As System.Data.OleDb.OleDbCommand

        ' Uses SELECT Kataloge.*, so every column read by name below must exist in the table. A
        ' missing column raises an exception inside the loop, which the Catch below handles.
        cmdGetKataloge = New OleDbCommand("SELECT Kataloge.* FROM Kataloge " & _
                                          "ORDER BY KatZ ASC", connBribeLix)
        Try
            connBribeLix.Open()
            ' The Using block disposes the connection when the loop ends, and that also ends the
            ' open reader. Open is called before the block, inside the Try, so an Open failure
            ' never reaches Using.
            Using connBribeLix
                Dim myReader As OleDbDataReader = cmdGetKataloge.ExecuteReader
                If myReader.HasRows Then
                    Do While myReader.Read
                        Dim myKatalog As New cls_Katalog
                        ' Each column is copied only when it is not DBNull. A NULL column
                        ' therefore leaves the default value that cls_Katalog gives that property.
                        If Not myReader.Item("KatZ") Is DBNull.Value Then myKatalog.KatZ = myReader.Item("KatZ").ToString
                        If Not myReader.Item("KatB") Is DBNull.Value Then myKatalog.KatB = myReader.Item("KatB").ToString
                        If Not myReader.Item("PfadA") Is DBNull.Value Then myKatalog.PfadA = myReader.Item("PfadA").ToString
                        If Not myReader.Item("PfadB") Is DBNull.Value Then myKatalog.PfadB = myReader.Item("PfadB").ToString
                        If Not myReader.Item("PfadC") Is DBNull.Value Then myKatalog.PfadC = myReader.Item("PfadC").ToString
                        If Not myReader.Item("PfadP") Is DBNull.Value Then myKatalog.PfadP = myReader.Item("PfadP").ToString
                        ' The date is converted to text and parsed back using the current culture.
                        ' If the text cannot be parsed, a FormatException ends the loop, and the
                        ' list keeps only the catalogues read before this row.
                        If Not myReader.Item("AktualisierungDatum") Is DBNull.Value Then myKatalog.AktualisierungDatum = Date.Parse(myReader.Item("AktualisierungDatum").ToString)
                        If Not myReader.Item("AktualisierungUser") Is DBNull.Value Then myKatalog.AktualisierungUser = myReader.Item("AktualisierungUser").ToString
                        If Not myReader.Item("Adresse") Is DBNull.Value Then myKatalog.Adresse = myReader.Item("Adresse").ToString
                        ' Boolean.Parse accepts only the text "True" or "False", ignoring case and
                        ' surrounding spaces; any other text throws and ends the loop in the same
                        ' way.
                        If Not myReader.Item("OCI") Is DBNull.Value Then myKatalog.OCI = Boolean.Parse(myReader.Item("OCI").ToString)
                        If Not myReader.Item("OCIKennung") Is DBNull.Value Then myKatalog.OCIKennung = myReader.Item("OCIKennung").ToString
                        If Not myReader.Item("OCIBenutzer") Is DBNull.Value Then myKatalog.OCIBenutzer = myReader.Item("OCIBenutzer").ToString
                        If Not myReader.Item("OCIPasswort") Is DBNull.Value Then myKatalog.OCIPasswort = myReader.Item("OCIPasswort").ToString
                        If Not myReader.Item("OCIKdNr") Is DBNull.Value Then myKatalog.OCIKdNr = myReader.Item("OCIKdNr").ToString
                        If Not myReader.Item("OCIParameter") Is DBNull.Value Then myKatalog.OCIParameter = myReader.Item("OCIParameter").ToString
                        If Not myReader.Item("Kataloggruppe") Is DBNull.Value Then myKatalog.Kataloggruppe = myReader.Item("Kataloggruppe").ToString
                        getKataloge.Add(myKatalog)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Auslesen der Kataloge. Systemmeldung: " & ex.Message, _
                            "Datenzugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Looks up one catalogue by KatZ. If there is no match, it returns a new, empty cls_Katalog
    ''' rather than Nothing. There is no Try here, so open, query and parse errors go back to the
    ''' caller.
    ''' </summary>
    Public Shared Function getKatalog(KatZ As String) As cls_Katalog

        getKatalog = New cls_Katalog

        Dim connBribeLix As OleDbConnection = _
            New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Dim cmdGetKataloge As System.Data.OleDb.OleDbCommand

        cmdGetKataloge = New OleDbCommand("SELECT Kataloge.* FROM Kataloge " & _
                                          "WHERE Kataloge.KatZ = ?", connBribeLix)
        ' OleDb binds "?" placeholders by position, not by name. A Nothing KatZ is sent as "",
        ' which matches only a row whose KatZ is an empty string.
        cmdGetKataloge.Parameters.AddWithValue("?", If(KatZ, ""))
        connBribeLix.Open()
        Using connBribeLix
            Dim myReader As OleDbDataReader = cmdGetKataloge.ExecuteReader
            If myReader.HasRows Then
                ' Only the first matching row is read. Any further rows with the same KatZ are
                ' ignored.
                myReader.Read()
                If Not myReader.Item("KatZ") Is DBNull.Value Then getKatalog.KatZ = myReader.Item("KatZ").ToString
                If Not myReader.Item("KatB") Is DBNull.Value Then getKatalog.KatB = myReader.Item("KatB").ToString
                If Not myReader.Item("PfadA") Is DBNull.Value Then getKatalog.PfadA = myReader.Item("PfadA").ToString
                If Not myReader.Item("PfadB") Is DBNull.Value Then getKatalog.PfadB = myReader.Item("PfadB").ToString
                If Not myReader.Item("PfadC") Is DBNull.Value Then getKatalog.PfadC = myReader.Item("PfadC").ToString
                If Not myReader.Item("PfadP") Is DBNull.Value Then getKatalog.PfadP = myReader.Item("PfadP").ToString
                ' Same culture-dependent text round trip as in getKataloge. Here a parse failure
                ' propagates to the caller, because this method has no Catch.
                If Not myReader.Item("AktualisierungDatum") Is DBNull.Value Then getKatalog.AktualisierungDatum = Date.Parse(myReader.Item("AktualisierungDatum").ToString)
                If Not myReader.Item("AktualisierungUser") Is DBNull.Value Then getKatalog.AktualisierungUser = myReader.Item("AktualisierungUser").ToString
                If Not myReader.Item("Adresse") Is DBNull.Value Then getKatalog.Adresse = myReader.Item("Adresse").ToString
                If Not myReader.Item("OCI") Is DBNull.Value Then getKatalog.OCI = Boolean.Parse(myReader.Item("OCI").ToString)
                If Not myReader.Item("OCIKennung") Is DBNull.Value Then getKatalog.OCIKennung = myReader.Item("OCIKennung").ToString
                If Not myReader.Item("OCIBenutzer") Is DBNull.Value Then getKatalog.OCIBenutzer = myReader.Item("OCIBenutzer").ToString
                If Not myReader.Item("OCIPasswort") Is DBNull.Value Then getKatalog.OCIPasswort = myReader.Item("OCIPasswort").ToString
                If Not myReader.Item("OCIKdNr") Is DBNull.Value Then getKatalog.OCIKdNr = myReader.Item("OCIKdNr").ToString
                If Not myReader.Item("OCIParameter") Is DBNull.Value Then getKatalog.OCIParameter = myReader.Item("OCIParameter").ToString
                If Not myReader.Item("Kataloggruppe") Is DBNull.Value Then getKatalog.Kataloggruppe = myReader.Item("Kataloggruppe").ToString
            End If
        End Using

    End Function

    ''' <summary>
    ''' Adds a catalogue row and can first create its four article databases by copying the empty
    ''' template files. myKatalog is ByRef so that the caller sees the PfadA to PfadP values set
    ''' here. The method returns False on an empty KatZ, on a copy error, or on an insert error.
    ''' </summary>
    Public Shared Function insertKatalog(ByRef myKatalog As cls_Katalog, createDBFiles As Boolean) As Boolean

        insertKatalog = True
        ' In VB string comparison, Nothing equals "", so a KatZ that is Nothing is also rejected
        ' here before any file is touched.
        If myKatalog.KatZ = "" Then
            insertKatalog = False
            'Die Funktion wird hier bereits zuvor abgebrochen, da 
            'die verwendete KatgalogZeinfügebefehl fehlerhaft wäre 
            'oder die KatZ, aussortiert werden soll
            Exit Function
        End If
        ' Each of the four templates is handled separately. A template that does not exist is
        ' skipped, and the matching Pfad property keeps whatever value the caller passed in.
        If createDBFiles Then
            Try
                If System.IO.File.Exists(Path2App_Data & FileNameKatalogDBLeerA) Then
                    ' Asterisks in KatZ become spaces before the file name is built. For example,
                    ' KatZ "AB*1" gives the file "ARTMOBAB 1A.mdb" under Path2App_Data.
                    Dim myKatZ As String = myKatalog.KatZ.Replace("*", " ")
                    Dim myNewDBFile = Path2App_Data & "ARTMOB" & myKatZ & "A.mdb"
                    ' The overwrite flag is True, so an existing file with the same name is
                    ' replaced by the empty template.
                    System.IO.File.Copy(Path2App_Data & FileNameKatalogDBLeerA, myNewDBFile, True)
                    ' Only the file name is stored, not the full path. Other routines rebuild the
                    ' full path by putting Path2App_Data in front of it.
                    myKatalog.PfadA = "ARTMOB" & myKatZ & "A.mdb"
                End If
                If System.IO.File.Exists(Path2App_Data & FileNameKatalogDBLeerB) Then
                    Dim myKatZ As String = myKatalog.KatZ.Replace("*", " ")
                    Dim myNewDBFile = Path2App_Data & "ARTMOB" & myKatZ & "B.mdb"
                    System.IO.File.Copy(Path2App_Data & FileNameKatalogDBLeerB, myNewDBFile, True)
                    myKatalog.PfadB = "ARTMOB" & myKatZ & "B.mdb"
                End If
                If System.IO.File.Exists(Path2App_Data & FileNameKatalogDBLeerC) Then
                    Dim myKatZ As String = myKatalog.KatZ.Replace("*", " ")
                    Dim myNewDBFile = Path2App_Data & "ARTMOB" & myKatZ & "C.mdb"
                    System.IO.File.Copy(Path2App_Data & FileNameKatalogDBLeerC, myNewDBFile, True)
                    myKatalog.PfadC = "ARTMOB" & myKatZ & "C.mdb"
                End If
                If System.IO.File.Exists(Path2App_Data & FileNameKatalogDBLeerP) Then
                    Dim myKatZ As String = myKatalog.KatZ.Replace("*", " ")
                    Dim myNewDBFile = Path2App_Data & "ARTMOB" & myKatZ & "P.mdb"
                    System.IO.File.Copy(Path2App_Data & FileNameKatalogDBLeerP, myNewDBFile, True)
                    myKatalog.PfadP = "ARTMOB" & myKatZ & "P.mdb"
                End If
            Catch ex As Exception
                ' A copy error stops the method before the database insert. The Pfad properties
                ' set before the failing copy keep their new values in the caller's object.
                insertKatalog = False
                MessageBox.Show("Fehler beim kopieren und erzeugen der Leer-Datenbanken: " & ex.Message, "Datenzugriffsproblem", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End Try
        End If
        Dim connBribeLix As OleDbConnection = _
            New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim mySql As String
        ' The sixteen placeholders are filled by position, so the AddWithValue calls below must
        ' stay in the same order as this column list.
        mySql = "INSERT INTO Kataloge (KatZ, KatB, PfadA, PfadB, PfadC, PfadP, AktualisierungDatum, AktualisierungUser, Adresse, OCI, " _
                 & "OCIKennung, OCIBenutzer, OCIPasswort, OCIKdNr, OCIParameter, Kataloggruppe) VALUES (" _
                 & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Dim cmdInsertKatalog As System.Data.OleDb.OleDbCommand = New OleDbCommand(mySql, connBribeLix)
        With cmdInsertKatalog.Parameters
            .AddWithValue("?", myKatalog.KatZ)
            ' Apostrophes, percent signs and asterisks are removed from the description before it
            ' is stored. Because Replace is called on KatB directly, KatB must not be Nothing at
            ' this point.
            .AddWithValue("?", myKatalog.KatB.Replace("'", "").Replace("%", "").Replace("*", ""))
            ' The If(x, "") form stores an empty string instead of a Null when the property is
            ' Nothing.
            .AddWithValue("?", If(myKatalog.PfadA, ""))
            .AddWithValue("?", If(myKatalog.PfadB, ""))
            .AddWithValue("?", If(myKatalog.PfadC, ""))
            .AddWithValue("?", If(myKatalog.PfadP, ""))
            ' The date is passed as text in the current culture's format, not as a date value, and
            ' the database converts it when it stores the value.
            .AddWithValue("?", myKatalog.AktualisierungDatum.ToString())
            .AddWithValue("?", If(myKatalog.AktualisierungUser, ""))
            .AddWithValue("?", If(myKatalog.Adresse, ""))
            ' OCI is passed as a Boolean value, matching the Boolean.Parse used when the catalogue
            ' is read back.
            .AddWithValue("?", myKatalog.OCI)
            .AddWithValue("?", If(myKatalog.OCIKennung, ""))
            .AddWithValue("?", If(myKatalog.OCIBenutzer, ""))
            .AddWithValue("?", If(myKatalog.OCIPasswort, ""))
            .AddWithValue("?", If(myKatalog.OCIKdNr, ""))
            .AddWithValue("?", If(myKatalog.OCIParameter, ""))
            .AddWithValue("?", If(myKatalog.Kataloggruppe, ""))
        End With
        Try
            connBribeLix.Open()
            Using connBribeLix
                '************ Nun den conmand asusführen 
                cmdInsertKatalog.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, instead of the short
            ' message that the other handlers show.
            MessageBox.Show(ex.ToString)
            insertKatalog = False
        End Try
    End Function
    ''' <summary>
    ''' Removes a catalogue row and can first delete its four article databases. Files are deleted
    ''' before the row is removed, so if a file delete throws, the method returns False and the
    ''' Kataloge row stays in place.
    ''' </summary>
    Public Shared Function deleteKatalog(myKatalog As cls_Katalog, deleteDBFiles As Boolean) As Boolean

        deleteKatalog = True
        ' As in insertKatalog, a KatZ that is Nothing also compares equal to "" and is rejected.
        If myKatalog.KatZ = "" Then
            deleteKatalog = False
            'Die Funktion wird hier bereits zuvor abgebrochen, da 
            'die verwendete Katalogzeinfügebefehl fehlerhaft wäre 
            'oder die KatZ, aussortiert werden soll
            Exit Function
        End If
        ' A missing file only shows a message and does not stop the method, so the other files and
        ' the database row are still removed.
        If deleteDBFiles Then
            Try
                ' When a Pfad property is empty, the path is just Path2App_Data, a folder.
                ' File.Exists returns False for a folder, so the "does not exist" message appears
                ' instead of a delete.
                If System.IO.File.Exists(Path2App_Data & myKatalog.PfadA) Then
                    System.IO.File.Delete(Path2App_Data & myKatalog.PfadA)
                Else
                    MessageBox.Show("Die zu löschende Datei '" & Path2App_Data & myKatalog.PfadA & "' existiert nicht.")
                End If
                If System.IO.File.Exists(Path2App_Data & myKatalog.PfadB) Then
                    System.IO.File.Delete(Path2App_Data & myKatalog.PfadB)
                Else
                    MessageBox.Show("Die zu löschende Datei '" & Path2App_Data & myKatalog.PfadB & "' existiert nicht.")
                End If
                If System.IO.File.Exists(Path2App_Data & myKatalog.PfadC) Then
                    System.IO.File.Delete(Path2App_Data & myKatalog.PfadC)
                Else
                    MessageBox.Show("Die zu löschende Datei '" & Path2App_Data & myKatalog.PfadC & "' existiert nicht.")
                End If
                If System.IO.File.Exists(Path2App_Data & myKatalog.PfadP) Then
                    System.IO.File.Delete(Path2App_Data & myKatalog.PfadP)
                Else
                    MessageBox.Show("Die zu löschende Datei '" & Path2App_Data & myKatalog.PfadP & "' existiert nicht.")
                End If
            Catch ex As Exception
                deleteKatalog = False
                MessageBox.Show("Fehler beim löschen der Artikel-Datenbankdateien: " & ex.Message, "Datenzugriffsproblem", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End Try
        End If
        Dim connBribeLix As OleDbConnection = _
            New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim mySql As String
        mySql = "DELETE FROM Kataloge WHERE KatZ = ?"
        Dim cmdDeleteKatalog As System.Data.OleDb.OleDbCommand = New OleDbCommand(mySql, connBribeLix)
        ' The row is matched on KatZ alone, so every row with that KatZ is deleted.
        cmdDeleteKatalog.Parameters.AddWithValue("?", myKatalog.KatZ)
        Try
            connBribeLix.Open()
            Using connBribeLix
                '************ Nun den conmand asusführen 
                cmdDeleteKatalog.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteKatalog = False
        End Try

    End Function
    ''' <summary>
    ''' Counts the rows in ARTSATZA, in the catalogue's PfadA database, whose Bereich equals the
    ''' catalogue's KatZ. It returns -1 when no row comes back or the count is DBNull. Open and
    ''' query errors are not caught, so they reach the caller.
    ''' </summary>
    Public Shared Function getAnzahlArtikel(myKat As cls_Katalog) As Integer

        getAnzahlArtikel = -1

        Dim connKat As OleDbConnection = _
            New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & myKat.PfadA)

        Dim cmdGetArtikels As System.Data.OleDb.OleDbCommand

        cmdGetArtikels = New OleDbCommand("SELECT COUNT(Schluessel) AS Anzahl FROM ARTSATZA " & _
                                          "WHERE ARTSATZA.Bereich = ?", connKat)
        cmdGetArtikels.Parameters.AddWithValue("?", If(myKat.KatZ, ""))
        connKat.Open()
        Using connKat
            Dim myReader As OleDbDataReader = cmdGetArtikels.ExecuteReader
            If myReader.HasRows Then
                myReader.Read()
                ' The count is read as text and parsed back into an Integer. For example, 1234
                ' matching articles give "1234", which becomes 1234.
                If Not myReader.Item("Anzahl") Is DBNull.Value Then getAnzahlArtikel = Integer.Parse(myReader.Item("Anzahl").ToString)
            End If
        End Using
    End Function
    ''' <summary>
    ''' Bulk-inserts the given rows into ARTSATZB in the database named by the catalogue's PfadA. A
    ''' Nothing collection does nothing. Any error is logged and then raised again to the caller.
    ''' </summary>
    Public Shared Sub insertArtikelARTSATZB(ByRef myRows As DataRowCollection, ByRef myKat As cls_Katalog)

        Dim ok As Boolean = True
        Dim logStr = "" 'logStr kann zur Hilfestellung gesetzt werden, um letztes logbares Kommando im Fehlerfall zu haben.

        ' Both ByRef parameters are only read here, but the rows themselves are changed: SetAdded
        ' below alters the RowState of the caller's rows.
        If Not myRows Is Nothing Then
            Dim connKat As OleDbConnection = _
                New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & myKat.PfadA)
            Try
                connKat.Open()
                Using connKat
                    'Veranlassen, dass der DbAdapter den Insert vornimmt
                    Dim selectCommand As String = _
                    "SELECT TOP 1 ARTSATZB.* FROM ARTSATZB"
                    ' Loading at most one existing row gives the adapter the table's column
                    ' layout. OleDbCommandBuilder needs that layout to build its INSERT command.
                    Dim dt As New DataSet
                    Dim selCmd As New OleDbCommand(selectCommand, connKat)
                    Dim da As New OleDbDataAdapter(selCmd)
                    da.Fill(dt)
                    Dim cb As New OleDbCommandBuilder(da)
                    ' Only the INSERT command is built. Update will therefore fail if any row in
                    ' the table has a state other than Added or Unchanged.
                    da.InsertCommand = cb.GetInsertCommand

                    For Each rw As DataRow In myRows
                        ' SetAdded works only on a row whose RowState is Unchanged, and throws for
                        ' any other state. ImportRow then copies the row with its Added state, so
                        ' Update inserts it.
                        rw.SetAdded()
                        ' ImportRow copies values by column name. Columns of the source row that
                        ' ARTSATZB does not have are dropped, and ARTSATZB columns missing from
                        ' the source row are left empty.
                        dt.Tables(0).ImportRow(rw)
                    Next
                    ' One Update call inserts all imported rows. The single existing row loaded by
                    ' Fill is still Unchanged, so it is not written again.
                    da.Update(dt.Tables(0))
                End Using
            Catch ex As Exception
                ' The error is written to "Katalogsübertragung.log" and then passed on,
                ' so the caller can tell that the batch failed.
                logFileAppendLine("Katalogsübertragung.log", "Fehler beim Einfügen des Artikel-Datensatzes in ARTSATZB, bei folgender Anweisung: " & vbCrLf & logStr _
                                  & vbCrLf & "Systemmeldung: " & vbCrLf & ex.ToString)
                ok = False
                Throw
            End Try

        End If


    End Sub
    ''' <summary>
    ''' Same bulk-insert approach as insertArtikelARTSATZB, but into ARTSATZA of the PfadA database.
    ''' Here errors are shown in a message box and not raised again, so the caller cannot tell
    ''' whether the insert worked.
    ''' </summary>
    Public Shared Sub insertArtikelARTSATZA(ByRef myRows As DataRowCollection, ByRef myKat As cls_Katalog)

        Dim ok As Boolean = True
        Dim logStr = "" 'logStr kann zur Hilfestellung gesetzt werden, um letztes logbares Kommando im Fehlerfall zu haben.

        If Not myRows Is Nothing Then

            Dim connKat As OleDbConnection = _
                New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & myKat.PfadA)
            Try
                connKat.Open()
                Using connKat
                    'Veranlassen, dass der DbAdapter den Insert vornimmt
                    Dim selectCommand As String = "SELECT TOP 1 Schluessel, Bereich, Artikelnummer, Kurztext1, Kurztext2, " & _
                        "Mengeneinheit, Hauptwarengruppe, Warengruppe, Matchcode, AltNrKurzel, AlternativNr, EANNr, " & _
                        "Katalogseite, HerstKurzel, HerstNummer, HerstType, VerpMenge, RevKurzel, RevNummer, AnbindNr, " & _
                        "LangtextNr, TextKz, KalkUmrFakt, KalkEinheit FROM ARTSATZA"
                    Dim dt As New DataSet
                    Dim selCmd As New OleDbCommand(selectCommand, connKat)
                    Dim da As New OleDbDataAdapter(selCmd)
                    da.Fill(dt)
                    Dim cb As New OleDbCommandBuilder(da)
                    da.InsertCommand = cb.GetInsertCommand

                    For Each rw As DataRow In myRows
                        ' As in the ARTSATZB routine, each incoming row must be Unchanged when
                        ' this runs, or SetAdded throws and the Catch below handles the error.
                        rw.SetAdded()
                        dt.Tables(0).ImportRow(rw)
                    Next
                    ' All rows are sent in one Update call. If one row fails, the rows already
                    ' sent by the adapter before it may already be in the table.
                    da.Update(dt.Tables(0))
                End Using
            Catch ex As Exception
                ' The logStr placeholder in this message only holds text if something assigns it,
                ' which does not happen anywhere in this method.
                MessageBox.Show("Fehler beim Einfügen des Artikel-Datensatzes in ARTSATZA, bei folgender Anweisung: " & vbCrLf & vbCrLf & logStr _
                                  & vbCrLf & vbCrLf & "Systemmeldung: " & vbCrLf & ex.ToString, "Fehler bei Abfrage", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ok = False
            End Try

        End If
    End Sub

#End Region


End Class
