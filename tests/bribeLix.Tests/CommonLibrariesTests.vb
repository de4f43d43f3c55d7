Imports System.IO
Imports ALVEDOR.Common.bnNETSplash
Imports ALVEDOR.Common.bnNETBasis
Imports ALVEDOR.Common.Controls.bnNETControls
Imports ALVEDOR.Common.Controls.bnNETControls.bnNETVorgangsstatus
Imports ALVEDOR.Common.Controls.bnNETButton
Imports ALVEDOR.Common.Controls.bnNETForm
Imports ALVEDOR.Basics.bnNETDBConnect
Imports ALVEDOR.Basics.bnNETDbConn
Imports ALVEDOR.Artikelauswahl.bnNETBildkatalog
Imports Mono.Data.Sqlite

' C - the common libraries (parts 006, 009-013, 015, 001/016), driven as the example program
' examples/bnNETBeispiel drives them. The components read their environment from the shared
' clsBnNETInit, so all of them stay in this one class and run one after another.
Public Class CommonLibrariesTests

    Private Const LOGIN As String = "ANR:1001|VORNAME:Max|NACHNAME:Muster|FIRMA:"

    ''' <summary>One record of a settings file, laid out as clsFilePath reads it.</summary>
    Private Structure dbDatenFromFile
        <VBFixedString(150)> Public DbPfad As String
        <VBFixedString(100)> Public dbZugriff As String
        <VBFixedString(50)> Public Reserve As String
        <VBFixedString(1)> Public newMK As String
    End Structure

    Private Shared ReadOnly sDaten As String = DatenAnlegen()

    ''' <summary>The environment on the example data, as a host program sets it.</summary>
    Private Shared Function Umgebung(Optional sLogin As String = LOGIN, Optional bEigeneGrundDaten As Boolean = False) As clsBnNETInit
        Return New clsBnNETInit(sDaten, sLogin, bEigeneGrundDaten, "")
    End Function

    ''' <summary>The settings file KWPVB001.DAT (record 5 Grunddaten, 7 Regie, 9 Projekt, 20 Personal) and its databases.</summary>
    Private Shared Function DatenAnlegen() As String
        Dim s As String = Path.Combine(Path.GetTempPath(), "bnNETTest_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(s)
        DbAnlegen(s & "PERSONAL.MDB", "CREATE TABLE Personal (PersonalNr TEXT, name TEXT, Austritt DATETIME)", "INSERT INTO Personal VALUES (?, ?, ?)",
                  {"1001", "Muster, Max", DBNull.Value}, {"1002", "Beispiel, Erika", Today.AddYears(1)},
                  {"1003", "Alt, Otto", Today.AddYears(-1)}, {"1004", "Neu, Nina", DBNull.Value})
        DbAnlegen(s & "DATACVER.MDB", "CREATE TABLE MengenEh (MengenD5 TEXT, MengenInt TEXT, MengenNk INTEGER)", "INSERT INTO MengenEh VALUES (?, ?, ?)",
                  {"Stück", "Stk; St", 0}, {"Meter", "m; cm; mm", 2}, {"Kilogramm", "kg; g; t", 3}, {"Pauschal", "", 0})
        DbAnlegen(s & "GRUNDDATEN.MDB", "CREATE TABLE GrdFelde (GrdNummer TEXT, GrdInhalt TEXT)", "INSERT INTO GrdFelde VALUES (?, ?)", {"PROJSORT1", "15"})
        DbAnlegen(s & "PROJEKT.MDB", "CREATE TABLE Projektstatus (ID INTEGER, ProjektstatusID INTEGER, ProjektstatusText TEXT, SortIndex INTEGER)",
                  "INSERT INTO Projektstatus VALUES (?, ?, ?, ?)", {9001, 3000, "Auftrag in Prüfung", 20})
        DbAnlegen(s & "REGIE.MDB", "CREATE TABLE Regiestatus (ID INTEGER, RegiestatusID INTEGER, RegiestatusText TEXT, SortIndex INTEGER)",
                  "INSERT INTO Regiestatus VALUES (?, ?, ?, ?)", {9101, 7000, "Regie storniert", 10})
        Einstellungen(s & "KWPVB001.DAT", {5, 7, 9, 20}, {s & "GRUNDDATEN.MDB", s & "REGIE.MDB", s & "PROJEKT.MDB", s & "PERSONAL.MDB"})
        Return s
    End Function

    Private Shared Sub Einstellungen(sDatei As String, aSatz() As Integer, aPfad() As String)
        Dim oSatz As dbDatenFromFile = Nothing
        Dim nNr As Integer = FreeFile()
        FileOpen(nNr, sDatei, OpenMode.Random, OpenAccess.Write, OpenShare.Default, Len(oSatz))
        For i As Integer = 0 To aSatz.Length - 1
            oSatz.DbPfad = aPfad(i) : oSatz.dbZugriff = "" : oSatz.Reserve = "" : oSatz.newMK = "N"
            FilePut(nNr, oSatz, aSatz(i))
        Next
        FileClose(nNr)
    End Sub

    Private Shared Sub DbAnlegen(sDatei As String, sCreate As String, sInsert As String, ParamArray aZeilen()() As Object)
        Using oCon As New SqliteConnection("Data Source=" & sDatei & ";Version=3")
            oCon.Open()
            Using oCmd As New SqliteCommand(sCreate, oCon)
                oCmd.ExecuteNonQuery()
            End Using
            For Each aZeile In aZeilen
                Using oCmd As New SqliteCommand(sInsert, oCon)
                    For Each oWert In aZeile
                        oCmd.Parameters.Add(New SqliteParameter With {.Value = oWert})
                    Next
                    oCmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Runs a call that opens a modal window (message box, dialog), hands each new window to
    ''' bearbeiten and closes it; returns how many windows were opened.</summary>
    Private Shared Function MitFenster(aufruf As Action, Optional bearbeiten As Action(Of Form) = Nothing) As Integer
        Dim nFenster As Integer = 0
        Dim aVorher = Application.OpenForms.Cast(Of Form).ToList()
        Using oTimer As New Timer With {.Interval = 200}
            AddHandler oTimer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) Not x.InvokeRequired AndAlso Not aVorher.Contains(x)).ToList()
                                            aVorher.Add(f) : nFenster += 1
                                            If bearbeiten IsNot Nothing Then bearbeiten(f)
                                            f.Close()
                                        Next
                                    End Sub
            oTimer.Start()
            aufruf()
        End Using
        Return nFenster
    End Function

    Private Shared Function Finde(Of T As Control)(oCtrl As Control, sName As String) As T
        Return CType(oCtrl.Controls.Find(sName, True).Single(), T)
    End Function

    ' C1: the splash screen shows the status text that the caller sets.
    <Fact>
    Public Sub Splash_ShowsStatusText()
        Dim oSplash As New clsBnNETSplash()
        oSplash.ShowSplashScreen("Test")
        oSplash.SetInfoText("Datenbank wird geöffnet")
        Dim sText As String = Nothing
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(10)
        While sText <> "Datenbank wird geöffnet" AndAlso DateTime.Now < dtEnde
            Threading.Thread.Sleep(50)
            ' only the splash window: a window of another test's thread would never answer Invoke
            For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "frmSplashScreen").ToList()
                f.Invoke(Sub() sText = f.Controls.Find("lblStatus", True).FirstOrDefault()?.Text)
            Next
        End While
        oSplash.CloseSplashScreen()
        ' the splash thread ends before the next test shows windows (Mono's X11 driver crashes otherwise)
        While Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType().Name = "frmSplashScreen") AndAlso DateTime.Now < dtEnde.AddSeconds(10)
            Threading.Thread.Sleep(50)
        End While
        Threading.Thread.Sleep(500)
        Assert.Equal("Datenbank wird geöffnet", sText)
    End Sub

    ' C2: technicians from the Personal table (those who left are missing), a unit from the unit
    ' list sets the decimals of the numeric input, the status filter gives its SQL fragment, and
    ' the text box's button raises Click.
    <Fact>
    Public Sub C2_Eingabesteuerelemente()
        Dim oInit = Umgebung()
        Using f As New Form, ctlMonteure As New bnNETMonteurAuswahl, ctlEinheit As New bnNETUnitInput, numMenge As New bnNETNumericInput,
              ctlStatus As New ctlVorgangsstatus, txtNotiz As New bnNETTextWithButton
            f.Controls.AddRange(New Control() {ctlMonteure, ctlEinheit, numMenge, ctlStatus, txtNotiz})
            f.Show()
            ctlMonteure.Init(oInit)
            Assert.Equal({"1002", "1001", "1004"}, ctlMonteure.AlleMonteure.Where(Function(m) m.PersNr <> "").Select(Function(m) m.PersNr))
            ctlMonteure.SetMonteure({"1004", "1002"})
            Dim aMonteure() As bnNETMonteurAuswahl.MonteureStruct = Nothing
            ctlMonteure.GetMonteure(aMonteure)
            Assert.Equal({"Beispiel, Erika", "Neu, Nina"}, aMonteure.Select(Function(m) m.Name))
            ' F3 before any search does nothing; a technician picked by double-click stays picked when the list opens again
            Dim Ereignis = Sub(c As Control, sWas As String, e As EventArgs) GetType(Control).GetMethod("On" & sWas, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {e})
            Dim grdPers = Finde(Of C1.Win.C1FlexGrid.C1FlexGrid)(ctlMonteure, "ssGridKombiPers")
            Dim btnListe = Finde(Of Button)(ctlMonteure, "btnbuttonDropDown")
            btnListe.PerformClick()
            Ereignis(grdPers, "KeyDown", New KeyEventArgs(Keys.F3))
            grdPers.Select(2, 1)
            Ereignis(grdPers, "DoubleClick", EventArgs.Empty)
            btnListe.PerformClick()
            btnListe.PerformClick()
            ctlMonteure.GetMonteure(aMonteure)
            Assert.Equal({"Beispiel, Erika", "Muster, Max", "Neu, Nina"}, aMonteure.Select(Function(m) m.Name))

            numMenge.bnDisplayFormat = bnNETNumericInput.enuDisplayFormat.Numeric   ' as the designer sets it on a host form
            AddHandler ctlEinheit.bnUnitChanged, Sub(sEinheit, nNk) numMenge.DecimalPlaces = nNk
            ctlEinheit.Init(oInit)
            ctlEinheit.bnEinheit = "KG"
            numMenge.Value = 1234.5
            Assert.Equal("kg", ctlEinheit.bnEinheit)
            Assert.Equal(1234.5.ToString("#,###,##0.000"), numMenge.Text)

            ctlStatus.Init(oInit)
            ctlStatus.BNSetStatus(New Vorgangsstatus(AnzeigeArt.Projekt) With {.AStatus = New List(Of Integer) From {1}})
            ' a chosen main status brings its sub-statuses (by the sort order of Grunddaten) and the user's own (PROJEKT.MDB)
            Assert.Equal(" AND (AAuftragStatus IN ( 1 , 12, 11)  OR BAuftragStatus IN ( 9001 )) ", ctlStatus.BNGetStatus().SqlCommand)
            ' a sub-status ticked and unticked again is no longer in the filter
            Dim mnuStatus = CType(GetType(ctlVorgangsstatus).GetProperty("menuStatus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(ctlStatus), ContextMenuStrip)
            Dim sEingegangen = ctlStatus.BNGetVorgangsname(AnzeigeArt.Projekt, 12, -1)
            Dim mnuEingegangen = mnuStatus.Items.OfType(Of ToolStripMenuItem).SelectMany(Function(m) m.DropDownItems.OfType(Of ToolStripMenuItem)).Single(Function(m) m.Text = sEingegangen)
            mnuEingegangen.PerformClick()
            mnuEingegangen.PerformClick()
            Assert.DoesNotContain(12, ctlStatus.BNGetStatus().AStatus)

            Dim bKlick As Boolean = False
            AddHandler txtNotiz.Click, Sub() bKlick = True
            Finde(Of Button)(txtNotiz, "btnEdit").PerformClick()
            Assert.True(bKlick)
        End Using
    End Sub

    ' C2 rule: the status filter's SQL fragment for each kind of selection.
    <Fact>
    Public Sub C2_Statusfilter_SqlJeAuswahl()
        Assert.Equal("", New Vorgangsstatus(AnzeigeArt.Projekt).SqlCommand)
        Assert.Equal(" AND (AAuftragStatus IN ( 1 , 3) ) ", New Vorgangsstatus(AnzeigeArt.Regie) With {.AStatus = New List(Of Integer) From {1, 3}}.SqlCommand)
        Assert.Equal(" AND (BAuftragStatus IN ( 9001 )) ", New Vorgangsstatus(AnzeigeArt.Projekt) With {.BStatus = New List(Of Integer) From {9001}}.SqlCommand)
        Assert.Equal(" AND (WartAuftraege.Status IN ( '1' , '4'))", New Vorgangsstatus(AnzeigeArt.Wartung) With {.AStatus = New List(Of Integer) From {1, 4}}.SqlCommand)
    End Sub

    ' C2 unit list: the editor lists every unit, further units typed there reach the database,
    ' and the unit input reloads its list.
    <Fact>
    Public Sub C2_Einheitenliste_BearbeitenUndNeuLaden()
        Dim oInit = Umgebung()
        Using f As New Form, ctlEinheit As New bnNETUnitInput
            f.Controls.Add(ctlEinheit)
            f.Show()
            ctlEinheit.Init(oInit)
            Dim aZeilen As New List(Of String)
            Dim nFenster = MitFenster(Sub() Finde(Of Button)(ctlEinheit, "btnUnitEdit").PerformClick(),
                                      Sub(frm)
                                          Dim grd = Finde(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "C1fgEinheiten")
                                          For r As Integer = 1 To grd.Rows.Count - 1
                                              aZeilen.Add(CStr(grd.GetData(r, "Bezeichnung")))
                                          Next
                                          grd.Row = 2
                                          Dim txt = Finde(Of TextBox)(frm, "txtEinheiten")
                                          txt.Focus()
                                          txt.Text = "m; cm; mm; lfm"
                                          Finde(Of TextBox)(frm, "txtBezeichnung").Focus()
                                      End Sub)
            Assert.Equal(1, nFenster)
            Assert.Equal({"Stück", "Meter", "Kilogramm", "Pauschal"}, aZeilen)
            ' reloaded after the editor: each main unit once, the unit without any stays out
            Assert.Equal({"kg", "m", "Stk"}, Finde(Of ComboBox)(ctlEinheit, "cboEinheit").Items.Cast(Of String))
        End Using
        Using oCon As New SqliteConnection("Data Source=" & sDaten & "DATACVER.MDB;Version=3"), oCmd As New SqliteCommand("SELECT MengenInt FROM MengenEh WHERE MengenD5 = 'Meter'", oCon)
            oCon.Open()
            Assert.Equal("m; cm; mm; lfm", CStr(oCmd.ExecuteScalar()))
        End Using
    End Sub

    ' C3: the base form shows status text and progress; the caption sits left of the bar, and
    ' the spinning progress takes the bar's place.
    <Fact>
    Public Sub C3_Basisform_StatusUndFortschritt()
        Umgebung()
        Using f As New clsBnNETForm
            f.Show()
            f.bnStatusProgress = clsBnNETForm.enuStatusProgress.ProgressBar
            f.bnStatusProgressBarValue = 40
            f.bnProgressStatusText = "Monteure laden"
            f.StatusText = "Bereit"
            Dim oBar = Finde(Of Control)(f, "bnStatusProgressBar")
            Dim lblProgress = Finde(Of Label)(f, "lblProgressStatus")
            Assert.Equal("Bereit", Finde(Of Label)(f, "lblStatus").Text)
            Assert.Equal(40, f.bnStatusProgressBarValue)
            Assert.True(oBar.Visible AndAlso lblProgress.Visible)
            Assert.Equal(oBar.Left - 2, lblProgress.Right)

            f.bnStatusProgress = clsBnNETForm.enuStatusProgress.SpinningProgress
            Assert.False(oBar.Visible)
            Assert.True(f.Controls.Cast(Of Control).Single(Function(c) c.GetType().Name = "bnNETSpinningProgress").Visible)
        End Using
    End Sub

    ' C3 rules: the bar refuses values outside its range and pulls its value down with the
    ' maximum, and fills as far as its value lies in the range; with a company the title carries
    ' it once.
    <Fact>
    Public Sub C3_Basisform_BereichUndFirmaImTitel()
        Umgebung(LOGIN & "A1")
        Try
            Using f As New clsBnNETForm
                f.bnStatusProgressBarValue = 80
                Assert.ThrowsAny(Of Exception)(Sub() f.bnStatusProgressBarValue = 101)
                f.bnStatusProgressBarMax = 50
                Assert.Equal(50, f.bnStatusProgressBarValue)
                ' The bar shows Value itself between Minimum and Maximum, for any step: 20 of
                ' 0-100 (step 10) and 60 of 50-100 (step 0) both fill 22 of its 120 inner pixels.
                f.bnStatusProgressBarMax = 100
                Dim oBar = Finde(Of Control)(f, "bnStatusProgressBar")
                Dim Fuellung = Function() As Integer
                                   Using bmp As New Bitmap(oBar.Width, oBar.Height)
                                       oBar.DrawToBitmap(bmp, New Rectangle(Point.Empty, oBar.Size))
                                       Return Enumerable.Range(1, bmp.Width - 2).Count(Function(x) bmp.GetPixel(x, 1).ToArgb() <> bmp.GetPixel(bmp.Width - 3, 1).ToArgb())
                                   End Using
                               End Function
                f.bnStatusProgressBarValue = 20
                Assert.Equal(22, Fuellung())
                f.bnStatusProgressBarMin = 50
                f.bnStatusProgressBarStep = 0
                f.bnStatusProgressBarValue = 60
                Assert.Equal(22, Fuellung())
                f.Text = "Aufträge"
                f.Text = f.Text
                Assert.Equal("[A1] Aufträge", f.Text)
            End Using
        Finally
            Umgebung()
        End Try
    End Sub

    ' C4: a form's bounds and its grid's column widths, order and visibility are saved to the
    ' registry and restored from it.
    <Fact>
    Public Sub C4_Layout_InRegistrySpeichernUndLaden()
        Dim sKey As String = "bribeLixTest_" & Guid.NewGuid().ToString("N")
        Try
            Using f As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(40, 30, 500, 400)},
                  grd As New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "grdTest"}
                grd.ColumnInfo = "3,0,1,1,0,18,Columns:0{Name:""A"";Width:120;}	1{Name:""B"";Width:120;}	2{Name:""C"";Width:120;}	"
                f.Controls.Add(grd)
                f.Show()
                grd.Cols("B").Width = 111
                grd.Cols("C").Move(0)
                Assert.True(clsBnNETRegistry.FormToRegistry(f, sKey))

                f.Bounds = New Rectangle(0, 0, 300, 200)
                grd.Cols("B").Width = 50
                grd.Cols("A").Move(0)
                Assert.True(clsBnNETRegistry.FormFromRegistry(f, sKey))
                Assert.Equal(New Rectangle(40, 30, 500, 400), f.Bounds)
                Assert.Equal(111, grd.Cols("B").Width)
                Assert.Equal({"C", "A", "B"}, Enumerable.Range(0, 3).Select(Function(i) grd.Cols(i).Name))
            End Using
        Finally
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(clsBnNETRegistry.KEY_IXVILIN & sKey, False)
        End Try
    End Sub

    ' C4 rules: a position saved on a second screen comes back onto the one screen and a negative
    ' one to 0; a grid without rows and a column index past the last one are restored; a single
    ' value comes back as written, a missing one as "".
    <Fact>
    Public Sub C4_Registry_PositionUndEinzelwerte()
        Dim sKey As String = "bribeLixTest_" & Guid.NewGuid().ToString("N")
        Try
            Assert.True(clsBnNETRegistry.ValueToRegistry("-5;" & (Screen.PrimaryScreen.Bounds.Width + 120) & ";400;500", sKey, "frmTest.Size"))
            Using f As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual}
                f.Show()
                Assert.True(clsBnNETRegistry.FormFromRegistry(f, sKey))
                Assert.Equal(New Rectangle(120, 0, 500, 400), f.Bounds)
            End Using
            ' A grid without rows is restored too, and a column saved at an index past the last one
            ' goes to the end (an error box would be closed, so a failure does not hang).
            Assert.True(clsBnNETRegistry.ValueToRegistry("3;80;True", sKey, "grdTest.A"))
            Using f As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual},
                  grd As New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "grdTest"}
                grd.ColumnInfo = "3,0,0,0,0,18,Columns:0{Name:""A"";Width:120;}	1{Name:""B"";Width:120;}	2{Name:""C"";Width:120;}	"
                f.Controls.Add(grd)
                f.Show()
                BeiFenster("MessageBoxForm", Sub(m) m.Close())
                Assert.True(clsBnNETRegistry.FormFromRegistry(f, sKey))
                Assert.Equal(80, grd.Cols("A").Width)
                Assert.Equal({"B", "C", "A"}, Enumerable.Range(0, 3).Select(Function(i) grd.Cols(i).Name))
            End Using
            Dim sWert As String = "alt"
            Assert.True(clsBnNETRegistry.ValueToRegistry("Lager 2", sKey, "Lager"))
            Assert.True(clsBnNETRegistry.ValueFromRegistry(sWert, sKey, "Lager"))
            Assert.Equal("Lager 2", sWert)
            Assert.True(clsBnNETRegistry.ValueFromRegistry(sWert, sKey, "Fehlt"))
            Assert.Equal("", sWert)
        Finally
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(clsBnNETRegistry.KEY_IXVILIN & sKey, False)
        End Try
    End Sub

    ' C5: the database paths come from the settings file, and a query on one walks its rows
    ' (the SQL rewrite: C5_SqlUmschreiben_Regeln).
    <Fact>
    Public Sub C5_Datenbank_PfadUndAbfrage()
        Umgebung()
        Dim oPfade As New DBConnect
        oPfade.Init(clsBnNETInit.AppPath, clsBnNETInit.LoginInfo, clsBnNETInit.EigeneGrundDaten)
        Assert.Equal(sDaten & "PERSONAL.MDB", oPfade.GetDBPfad(DBArten.Personalstamm))
        Assert.Equal(sDaten & "PROJEKT.MDB", oPfade.GetDBPfad(DBArten.DBMain))
        Using oDb As New clsConnDB, oRs As New clsConnRS With {.Database = oDb}
            oDb.OpenDatabase(oPfade.GetDBPfad(DBArten.Personalstamm))
            oRs.SQL("SELECT name FROM Personal ORDER BY PersonalNr", "Personal", 0, enuSqlModes.SNAPSHOT)
            oRs.MoveNext()
            Assert.Equal(4, oRs.RecordCount)   ' counting keeps the current row
            Assert.Equal("Beispiel, Erika", oRs.Field("name"))
            oRs.MoveNext(3)
            Assert.True(oRs.EOF)
        End Using
    End Sub

    ' C5 SQL rewrite for an SQL server, with its rules: Access SQL stays; a #MM/DD/YYYY# date
    ' becomes 'DD.MM.YYYY' with its time; only a * at a quote becomes %, in every LIKE;
    ' DATEVALUE is dropped; DATEPART('yyyy' becomes DatePart(YYYY.
    <Fact>
    Public Sub C5_SqlUmschreiben_Regeln()
        Dim sSql As String = "SELECT * FROM T WHERE d < #01/02/2024 10:30# AND a LIKE '*x' AND b LIKE 'y*z' AND DATEVALUE(e) > 0"
        Assert.Equal(sSql, ALVEDOR.Datenbank.bnNETDbConn.CheckSQL(sSql, clsConnDB.enumOpenType.OpenACCESS))
        Dim oKultur = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("SELECT * FROM T WHERE d < '02.01.2024 10:30' AND a LIKE '%x' AND b LIKE 'y*z' AND (e) > 0",
                         ALVEDOR.Datenbank.bnNETDbConn.CheckSQL(sSql, clsConnDB.enumOpenType.OpenSQL))
            ' DATEPART loses the quotes of its interval while text values keep their case; a
            ' time-only literal stays as it is.
            Assert.Equal("SELECT * FROM T WHERE DatePart(YYYY, d) = 2024 AND n = 'Müller'",
                         ALVEDOR.Datenbank.bnNETDbConn.CheckSQL("SELECT * FROM T WHERE DATEPART('yyyy', d) = 2024 AND n = 'Müller'", clsConnDB.enumOpenType.OpenSQL))
            Assert.Equal("SELECT * FROM T WHERE t = #10:30#",
                         ALVEDOR.Datenbank.bnNETDbConn.CheckSQL("SELECT * FROM T WHERE t = #10:30#", clsConnDB.enumOpenType.OpenSQL))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oKultur
        End Try
    End Sub

    ' C5 rules of the settings file: a company reads its own file, own master data the user's
    ' file, and a company without a file gets "".
    <Fact>
    Public Sub C5_Einstellungsdatei_FirmaBenutzerUndFehlend()
        Einstellungen(sDaten & "~F1~1.DAT", {20}, {"/firma/PERSONAL.MDB"})
        Einstellungen(sDaten & "1001~1.DAT", {20}, {"/benutzer/PERSONAL.MDB"})
        Dim oPfad As New ALVEDOR.Datenbank.bnNETDbConn.clsFilePath
        Try
            Umgebung(LOGIN & "F1")
            Assert.Equal("/firma/PERSONAL.MDB", oPfad.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Personal))
            Umgebung(LOGIN, True)
            Assert.Equal("/benutzer/PERSONAL.MDB", oPfad.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Personal))
            Umgebung(LOGIN & "F2")
            Assert.Equal("", oPfad.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Personal))
        Finally
            Umgebung()
        End Try
    End Sub

    ' C6: the hot spots of a catalogue picture: a click finds the article, or the menu with its
    ' entries; outside every spot nothing.
    <Fact>
    Public Sub C6_Bildkatalog_HotSpots()
        Dim oKatalog As New Katalogsbild
        oKatalog.GeneriereBereiche("01A" & "4711".PadRight(19) & "0400030005000800 Waschtisch 60 cm" & vbLf &
                                   "02M" & "".PadRight(19) & "1600040006000800 Armaturen")
        oKatalog.GeneriereAufrufFelderTabelle("0201" & "Einhebelmischer" & "4712".PadRight(19) & "A " &
                                              "0202" & "Thermostat".PadRight(15) & "4713".PadRight(19) & "R ")
        Dim oArtikel = oKatalog.BestimmeBereich(New Point(30, 30))
        Assert.Equal(Enumerations.AufrufartenBild.Artikel, oArtikel.AufrufArt)
        Assert.Equal("4711", oArtikel.Aufruf)
        Dim oMenue = oKatalog.BestimmeBereich(New Point(50, 130))
        Assert.Equal("Armaturen", oMenue.Beschreibung)
        Assert.Equal({"Einhebelmischer:4712:Artikel", "Thermostat:4713:Referenznummer"},
                     oMenue.TabellenAufrufe.Select(Function(t) t.Bezeichnung & ":" & t.Aufruf & ":" & t.Aufrufart.ToString))
        Assert.Null(oKatalog.BestimmeBereich(New Point(400, 300)))
    End Sub

    ' C6 rules: a spot's rectangle from its twips; a picture target ends at its slash; an unknown
    ' letter is undefiniert; a menu entry goes only to the spot of its number.
    <Fact>
    Public Sub C6_Bildkatalog_Regeln()
        Dim oKatalog As New Katalogsbild
        oKatalog.GeneriereBereiche("05B" & "S12/3".PadRight(19) & "1680156014400720 Bild" & vbLf & "06Z" & "".PadRight(19) & "0240012000000000 ?")
        oKatalog.GeneriereAufrufFelderTabelle("0601" & "Eintrag".PadRight(15) & "1".PadRight(19) & "A ")
        Dim oBild = oKatalog.Bereiche(0)
        Assert.Equal(New Rectangle(116, 116, 67, 125), oBild.Bereich)
        Assert.Equal(Enumerations.AufrufartenBild.Bild, oBild.AufrufArt)
        Assert.Equal("S12", oBild.Aufruf)
        Assert.Empty(oBild.TabellenAufrufe)
        Assert.Equal(Enumerations.AufrufartenBild.undefiniert, oKatalog.Bereiche(1).AufrufArt)
        Assert.Single(oKatalog.Bereiche(1).TabellenAufrufe)
    End Sub

    ' C7: a standard button takes its text, icon and size, and a click on it reaches the host.
    <Fact>
    Public Sub C7_Standardbutton()
        Using f As New Form, btn As New clsBnNETButton
            f.Controls.Add(btn)
            f.Show()
            btn.StandardButton = clsBnNETButton.enuStandardButton.Übernehmen
            Assert.Equal("Übernehmen", btn.Text)
            Assert.Equal(New Size(113, 29), btn.Size)
            Assert.NotNull(btn.Image)
            Dim bKlick As Boolean = False
            AddHandler btn.Click, Sub() bKlick = True
            btn.PerformClick()
            Assert.True(bKlick)
        End Using
    End Sub

    ' C7 rules: navigation buttons are square without text, Heute is narrow without icon, and the
    ' Solteria style is narrower.
    <Fact>
    Public Sub C7_Standardbutton_Groessen()
        Using btnWeiter As New clsBnNETButton With {.StandardButton = clsBnNETButton.enuStandardButton.MoveNext},
              btnHeute As New clsBnNETButton With {.StandardButton = clsBnNETButton.enuStandardButton.Heute},
              btnSolteria As New clsBnNETButton With {.ixviLinStyle = clsBnNETButton.enuIxviLinStyle.Solteria, .StandardButton = clsBnNETButton.enuStandardButton.OK}
            Assert.Equal(New Size(29, 29), btnWeiter.Size)
            Assert.Equal("", btnWeiter.Text)
            Assert.Equal(New Size(58, 29), btnHeute.Size)
            Assert.Null(btnHeute.Image)
            Assert.Equal(New Size(94, 29), btnSolteria.Size)
        End Using
    End Sub

    ' C8: the signature pad wrapper starts a capture (pad settings come back), its events reach
    ' the host, and the signature is saved as a picture.
    <Fact>
    Public Sub C8_Unterschriftenpad()
        Using f As New Form, axPad As New AxSelveVan.AxPriraVoSignatureDevice With {.Size = New Size(340, 80)}
            Dim aEreignisse As New List(Of String)
            AddHandler axPad.OnActivate, Sub() aEreignisse.Add("Activate")
            AddHandler axPad.OnSignFinished, Sub() aEreignisse.Add("SignFinished")
            Dim sEinst As String = ""
            Assert.Throws(Of AxSelveVan.AxHost.InvalidActiveXStateException)(Sub() axPad.startCapture("", True, True, True, True, sEinst))
            f.Controls.Add(axPad)
            f.Show()
            Assert.True(axPad.startCapture("", True, True, True, True, sEinst))
            Assert.NotEqual("", sEinst)
            axPad.stopRead()
            Assert.Equal({"Activate", "SignFinished"}, aEreignisse)
            Dim sDatei As String = sDaten & "Unterschrift.png"
            Assert.True(axPad.savePic(sDatei, "PNG", False))
            Using oBild = Image.FromFile(sDatei)
                Assert.Equal(New Size(340, 80), oBild.Size)
            End Using
        End Using
    End Sub

    ' C1: a close right after the show, before the splash thread has made the window, still closes it
    ' (a race, so tried a few times).
    <Fact>
    Public Sub Splash_SchliesstGleichNachDemZeigen()
        For i As Integer = 1 To 5
            Dim oSplash As New clsBnNETSplash()
            oSplash.ShowSplashScreen("Test")
            oSplash.CloseSplashScreen()
            Threading.Thread.Sleep(1500)
            Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType().Name = "frmSplashScreen"))
        Next
    End Sub

    ' C1: a splash hidden twice comes back where it stood when shown again.
    <Fact>
    Public Sub Splash_ZweimalVerstecktKommtZurueck()
        Dim oSplash As New clsBnNETSplash()
        oSplash.ShowSplashScreen("Test")
        oSplash.SetInfoText("Test")
        Dim Splash = Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "frmSplashScreen")
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(10)
        While Splash() Is Nothing AndAlso DateTime.Now < dtEnde
            Threading.Thread.Sleep(50)
        End While
        Dim f As Form = Splash()
        Dim nLeft As Integer = CInt(f.Invoke(Function() f.Left))
        oSplash.SetVisible(False) : oSplash.SetVisible(False) : oSplash.SetVisible(True)
        Dim nNachher As Integer = CInt(f.Invoke(Function() f.Left))
        oSplash.CloseSplashScreen()
        While Splash() IsNot Nothing AndAlso DateTime.Now < dtEnde.AddSeconds(10)
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal(nLeft, nNachher)
    End Sub

    ' C1: a splash hidden right after the show, before its window exists, hides without an error.
    <Fact>
    Public Sub Splash_GleichNachDemZeigenVersteckt()
        Dim oSplash As New clsBnNETSplash()
        oSplash.ShowSplashScreen("Test")
        oSplash.SetVisible(False)
        oSplash.CloseSplashScreen()
        Threading.Thread.Sleep(1500)
    End Sub

    ' C1 and S1: a splash that the user has clicked closed takes SetVisible from the host without an error
    ' (the common library's splash and the program's).
    <Fact>
    Public Sub Splash_VomBenutzerGeschlossenNimmtSetVisible()
        For Each oSplash As Object In {New clsBnNETSplash(), New ALVEDOR.MOB.bnMOBSplash.clsBnMOBSplash}
            oSplash.ShowSplashScreen("Test")
            oSplash.SetInfoText("Test")
            Dim Splash = Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "frmSplashScreen")
            Dim dtEnde As DateTime = DateTime.Now.AddSeconds(10)
            While Splash() Is Nothing AndAlso DateTime.Now < dtEnde
                Threading.Thread.Sleep(50)
            End While
            Dim f As Form = Splash()
            f.Invoke(Sub() f.Close())
            While Splash() IsNot Nothing AndAlso DateTime.Now < dtEnde.AddSeconds(10)
                Threading.Thread.Sleep(50)
            End While
            Threading.Thread.Sleep(500)
            oSplash.SetVisible(False)
            oSplash.SetVisible(True)
        Next
    End Sub

End Class
