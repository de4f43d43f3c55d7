Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' Makes the example data (settings file KWPVB001.DAT and the databases it names), shows the
''' splash screen while the components start (C1) and then the example window.
''' </summary>
Module modStart

    ''' <summary>
    ''' Set once from the command line; frmBeispiel reads it in Shown to run every job itself and
    ''' close.
    ''' </summary>
    Friend bAuto As Boolean

    ''' <summary>One record of the settings file, laid out as clsFilePath reads it.</summary>
    Private Structure dbDatenFromFile
        ''' <summary>
        ''' The fixed lengths add up to 150+100+50+1 = 301 characters, which Len(oSatz) passes to
        ''' FileOpen as the record length.
        ''' </summary>
        <VBFixedString(150)> Dim DbPfad As String
        <VBFixedString(100)> Dim dbZugriff As String
        <VBFixedString(50)> Dim Reserve As String
        <VBFixedString(1)> Dim newMK As String
    End Structure

    Sub Main(ByVal args() As String)
        ' Matches only the exact argument "/auto", with case.
        bAuto = args.Contains("/auto")
        ' a German program: dates and numbers in German form (the SQL rewrite reads dates so)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Application.EnableVisualStyles()

        Dim oSplash As New ALVEDOR.Common.bnNETSplash.clsBnNETSplash
        oSplash.ShowSplashScreen("bnNETBeispiel")
        oSplash.SetInfoText("Beispieldaten werden angelegt ...")
        ' Ends with a separator, so file names can be appended straight to it, as in sDaten &
        ' "PERSONAL.MDB".
        Dim sDaten As String = Path.Combine(Application.StartupPath, "Beispieldaten") & Path.DirectorySeparatorChar
        BeispieldatenAnlegen(sDaten)
        Console.WriteLine("C1 Splash: Statustext gesetzt")
        oSplash.SetInfoText("Komponenten werden gestartet ...")
        ' A shorter pause under /auto, so a run without a user does not wait the full 1.5 seconds.
        Threading.Thread.Sleep(If(bAuto, 300, 1500))

        ' the environment every component reads (clsBnNETInit)
        Dim oInit As New ALVEDOR.Common.bnNETBasis.clsBnNETInit(sDaten, "ANR:1001|VORNAME:Max|NACHNAME:Muster|FIRMA:", False, "")
        ' Closed before Application.Run, so the splash does not stay open behind the example
        ' window.
        oSplash.CloseSplashScreen()

        Application.Run(New frmBeispiel(oInit))
    End Sub

    Private Sub BeispieldatenAnlegen(ByVal sDaten As String)
        ' The folder is deleted and made again on each start, so every run begins with the same
        ' sample data.
        If Directory.Exists(sDaten) Then Directory.Delete(sDaten, True)
        Directory.CreateDirectory(sDaten)

        ' Leaving dates are set relative to today: one a year ahead, one a year back, and two with
        ' none.
        DbAnlegen(sDaten & "PERSONAL.MDB", "CREATE TABLE Personal (PersonalNr TEXT, name TEXT, Austritt DATETIME)", _
                  "INSERT INTO Personal (PersonalNr, name, Austritt) VALUES (?, ?, ?)", _
                  {"1001", "Muster, Max", DBNull.Value}, {"1002", "Beispiel, Erika", Today.AddYears(1)}, _
                  {"1003", "Alt, Otto", Today.AddYears(-1)}, {"1004", "Neu, Nina", DBNull.Value})
        ' The last column holds the decimal places per unit; Kilogramm has 3, the value that
        ' ctlEinheit_bnUnitChanged passes to numMenge.
        DbAnlegen(sDaten & "DATACVER.MDB", "CREATE TABLE MengenEh (MengenD5 TEXT, MengenInt TEXT, MengenNk INTEGER)", _
                  "INSERT INTO MengenEh (MengenD5, MengenInt, MengenNk) VALUES (?, ?, ?)", _
                  {"Stück", "Stk; St", 0}, {"Meter", "m; cm; mm", 2}, {"Kilogramm", "kg; g; t", 3}, {"Pauschal", "", 0})
        DbAnlegen(sDaten & "GRUNDDATEN.MDB", "CREATE TABLE GrdFelde (GrdNummer TEXT, GrdInhalt TEXT)", _
                  "INSERT INTO GrdFelde (GrdNummer, GrdInhalt) VALUES (?, ?)", {"PROJSORT1", "15"}, {"REGSORT1", "3"})
        DbAnlegen(sDaten & "PROJEKT.MDB", "CREATE TABLE Projektstatus (ID INTEGER, ProjektstatusID INTEGER, ProjektstatusText TEXT, SortIndex INTEGER)", _
                  "INSERT INTO Projektstatus (ID, ProjektstatusID, ProjektstatusText, SortIndex) VALUES (?, ?, ?, ?)", {9001, 3000, "Auftrag in Prüfung", 20})
        DbAnlegen(sDaten & "REGIE.MDB", "CREATE TABLE Regiestatus (ID INTEGER, RegiestatusID INTEGER, RegiestatusText TEXT, SortIndex INTEGER)", _
                  "INSERT INTO Regiestatus (ID, RegiestatusID, RegiestatusText, SortIndex) VALUES (?, ?, ?, ?)", {9101, 7000, "Regie storniert", 10})

        ' settings file: record 5 Grunddaten, 7 Regie, 9 Projekt, 20 Personal
        Dim oSatz As dbDatenFromFile = Nothing
        Dim nNr As Integer = FreeFile()
        ' A random-access file with 301-character records, one per database kind.
        FileOpen(nNr, sDaten & "KWPVB001.DAT", OpenMode.Random, OpenAccess.Write, OpenShare.Default, Len(oSatz))
        ' Only records 5, 7, 9 and 20 are written; the record numbers between them are left empty.
        For Each oEintrag In {New KeyValuePair(Of Integer, String)(5, "GRUNDDATEN.MDB"), New KeyValuePair(Of Integer, String)(7, "REGIE.MDB"), _
                              New KeyValuePair(Of Integer, String)(9, "PROJEKT.MDB"), New KeyValuePair(Of Integer, String)(20, "PERSONAL.MDB")}
            oSatz.DbPfad = sDaten & oEintrag.Value
            oSatz.dbZugriff = "" : oSatz.Reserve = "" : oSatz.newMK = "N"
            ' Writes the record at the position given by its number, e.g. PERSONAL.MDB at record
            ' 20.
            FilePut(nNr, oSatz, oEintrag.Key)
        Next
        FileClose(nNr)
    End Sub

    ''' <summary>
    ''' Each row's values are bound in order to the "?" placeholders of sInsert, so every row must
    ''' have as many values as the statement has placeholders.
    ''' </summary>
    Private Sub DbAnlegen(ByVal sDatei As String, ByVal sCreate As String, ByVal sInsert As String, ByVal ParamArray aZeilen()() As Object)
        Using oCon As New SqliteConnection("Data Source=" & sDatei & ";Version=3")
            oCon.Open()
            Using oCmd As New SqliteCommand(sCreate, oCon)
                oCmd.ExecuteNonQuery()
            End Using
            For Each aZeile In aZeilen
                ' A new command for each row, so parameters from the row before never pile up on
                ' it.
                Using oCmd As New SqliteCommand(sInsert, oCon)
                    For Each oWert In aZeile
                        oCmd.Parameters.Add(New SqliteParameter With {.Value = oWert})
                    Next
                    oCmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

End Module
