Imports ALVEDOR.Common.bnNETBasis
Imports ALVEDOR.Common.Controls.bnNETControls
Imports ALVEDOR.Common.Controls.bnNETControls.bnNETVorgangsstatus
Imports ALVEDOR.Common.Controls.bnNETButton

''' <summary>
''' The example window: a base form (C3) with the input controls (C2), a grid whose layout goes to
''' the registry (C4), the database paths and SQL rewrite (C5), a catalogue picture with hot spots
''' (C6), the standard buttons (C7) and the signature pad (C8). With /auto every job is run once,
''' its result written to the console, and the window closes.
''' </summary>
Public Class frmBeispiel
    Inherits ALVEDOR.Common.Controls.bnNETForm.clsBnNETForm

    ''' <summary>
    ''' Registry key under which the window's layout is saved on close and read back on load.
    ''' </summary>
    Private Const APP_KEY As String = "bnNETBeispiel"

    ''' <summary>
    ''' Controls are created and placed here in client coordinates; the constructor adds them to the
    ''' form.
    ''' </summary>
    Private WithEvents ctlMonteure As New bnNETMonteurAuswahl With {.Location = New Point(110, 10), .Width = 336}
    Private WithEvents numMenge As New bnNETNumericInput With {.Location = New Point(110, 50), .bnDisplayFormat = bnNETNumericInput.enuDisplayFormat.Numeric}
    ''' <summary>
    ''' Sits right of numMenge on the same row, so amount and unit read as one input.
    ''' </summary>
    Private WithEvents ctlEinheit As New bnNETUnitInput With {.Location = New Point(225, 48)}
    Private WithEvents txtNotiz As New bnNETTextWithButton With {.Location = New Point(110, 85), .Width = 336}
    Private WithEvents ctlStatus As New ctlVorgangsstatus With {.Location = New Point(110, 120)}
    Private WithEvents grdLayout As New C1.Win.C1FlexGrid.C1FlexGrid With {.Location = New Point(10, 160), .Size = New Size(436, 110)}
    Private lblInfo As New Label With {.Location = New Point(10, 280), .Size = New Size(436, 150)}
    ''' <summary>
    ''' The catalogue picture is shown in this box; clicks on it are looked up as hot spots by
    ''' KatalogKlick.
    ''' </summary>
    Private WithEvents picKatalog As New PictureBox With {.Location = New Point(460, 10), .Size = New Size(458, 329), .BorderStyle = BorderStyle.FixedSingle}
    Private WithEvents axPad As New AxSelveVan.AxPriraVoSignatureDevice With {.Location = New Point(460, 350), .Size = New Size(340, 80)}
    Private WithEvents btnUnterschrift As New clsBnNETButton With {.Location = New Point(805, 350)}
    Private WithEvents btnUebernehmen As New clsBnNETButton With {.Location = New Point(690, 440)}
    Private WithEvents btnSchliessen As New clsBnNETButton With {.Location = New Point(805, 440)}
    Private oKatalog As New ALVEDOR.Artikelauswahl.bnNETBildkatalog.Katalogsbild

    Public Sub New(ByVal oInit As clsBnNETInit)
        MyBase.New()
        Me.Text = "bnNET-Beispiel"
        Me.ClientSize = New Size(930, 500)
        ' each label beside its control (the base form brings labels of its own)
        Dim aTexte() As String = {"Monteure:", "Menge/Einheit:", "Notiz:", "Status:"}
        ' Paired with aTexte by index. Each label is placed 4 pixels below the top of its control
        ' so the texts line up.
        Dim aBeschriftet() As Control = {ctlMonteure, numMenge, txtNotiz, ctlStatus}
        For i As Integer = 0 To aTexte.Length - 1
            Me.Controls.Add(New Label With {.Text = aTexte(i), .Location = New Point(10, aBeschriftet(i).Top + 4), .AutoSize = True})
        Next
        ' Gives the grid three named columns, each 120 wide. AlleJobs changes the width of column
        ' 1 to test the registry round trip.
        grdLayout.ColumnInfo = "3,0,1,1,0,18,Columns:0{Name:""Spalte1"";Caption:""Spalte 1"";Width:120;}	1{Name:""Spalte2"";Caption:""Spalte 2"";Width:120;}	2{Name:""Spalte3"";Caption:""Spalte 3"";Width:120;}	"
        btnUnterschrift.StandardButton = clsBnNETButton.enuStandardButton.Speichern
        btnUebernehmen.StandardButton = clsBnNETButton.enuStandardButton.Übernehmen
        btnSchliessen.StandardButton = clsBnNETButton.enuStandardButton.Schließen
        ' The controls are only created in the field initialisers; they appear once added here.
        Me.Controls.AddRange(New Control() {ctlMonteure, numMenge, ctlEinheit, txtNotiz, ctlStatus, grdLayout, lblInfo, picKatalog, axPad, btnUnterschrift, btnUebernehmen, btnSchliessen})
        ' Keeps the fitter selection drawn above any control it overlaps.
        ctlMonteure.BringToFront()

        ' C3: the base form's progress while the components start
        Me.bnStatusProgress = enuStatusProgress.ProgressBar
        ' Each Init below may take a while; the step before it sets the progress bar and status
        ' text, so the user sees which component is loading.
        Schritt(10, "Monteure laden")
        ctlMonteure.Init(oInit)
        Schritt(40, "Einheiten laden")
        ctlEinheit.Init(oInit)
        Schritt(70, "Status laden")
        ctlStatus.Init(oInit)
        Schritt(90, "Bildkatalog")
        KatalogAufbauen()
        Schritt(100, "fertig")
        Me.StatusText = "Bereit"
        Console.WriteLine("C3 Basisform: Status '" & Me.StatusText & "', Fortschritt " & Me.bnStatusProgressBarValue & " %")
    End Sub

    ''' <summary>
    ''' Sets the progress value, the progress text and the status line in one call, so all three
    ''' always show the same step.
    ''' </summary>
    Private Sub Schritt(ByVal nWert As Integer, ByVal sText As String)
        Me.bnStatusProgressBarValue = nWert
        Me.bnProgressStatusText = sText
        Me.StatusText = sText & " ..."
    End Sub

    ''' <summary>C6: two hot spots, an article and a menu with two entries, drawn onto the picture.</summary>
    Private Sub KatalogAufbauen()
        ' KatalogAufbauen fills oKatalog from two fixed-width text blocks: GeneriereBereiche
        ' builds the hot spots, and GeneriereAufrufFelderTabelle builds the menu entries of hot
        ' spot 02.
        oKatalog.Name = "Beispielseite"
        ' fixed-width lines: number, type letter, target (19), y, x, height, width (twips), description
        oKatalog.GeneriereBereiche("01A" & "4711".PadRight(19) & "0400030005000800 Waschtisch 60 cm" & vbLf & _
                                   "02M" & "".PadRight(19) & "1600040006000800 Armaturen")
        ' menu table of hot spot 02: number, entry, label (15), target (19), type letter
        oKatalog.GeneriereAufrufFelderTabelle("0201" & "Einhebelmischer" & "4712".PadRight(19) & "A " & _
                                              "0202" & "Thermostat".PadRight(15) & "4713".PadRight(19) & "A ")
        ' Draws straight into the catalogue's own bitmap: a white background, then a rectangle and
        ' a description for each hot spot, so the drawn areas are the ones BestimmeBereich tests.
        Using g As Graphics = Graphics.FromImage(oKatalog.Bild)
            g.Clear(Color.White)
            For Each oBereich In oKatalog.Bereiche
                g.DrawRectangle(Pens.SteelBlue, oBereich.Bereich)
                g.DrawString(oBereich.Beschreibung, Me.Font, Brushes.Black, oBereich.Bereich.Location)
            Next
        End Using
        ' The box shows the bitmap just drawn on.
        picKatalog.Image = oKatalog.Bild
    End Sub

    ''' <summary>
    ''' Gives the hot spot's description, call type and target, then a " | label -&gt; target" part
    ''' for each of its menu entries, or "kein Bereich" where no hot spot lies under the point.
    ''' </summary>
    Private Function KatalogKlick(ByVal p As Point) As String
        Dim oBereich = oKatalog.BestimmeBereich(p)
        If oBereich Is Nothing Then Return "kein Bereich"
        Return oBereich.Beschreibung & ": " & oBereich.AufrufArt.ToString & " " & oBereich.Aufruf & _
               String.Concat(oBereich.TabellenAufrufe.Select(Function(t) " | " & t.Bezeichnung & " -> " & t.Aufruf))
    End Function

    Private Sub picKatalog_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picKatalog.MouseClick
        Me.StatusText = KatalogKlick(e.Location)
    End Sub

    Private Sub ctlEinheit_bnUnitChanged(ByVal sEinheit As String, ByVal nNachkommaStellen As Integer) Handles ctlEinheit.bnUnitChanged
        ' Takes the unit's decimal places but never more than 4; e.g. a unit with 3 gives 3
        ' places, one with 6 gives 4.
        numMenge.DecimalPlaces = Math.Min(nNachkommaStellen, 4)
    End Sub

    Private Sub txtNotiz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtNotiz.Click
        ' Opens a prompt filled with the current note.
        txtNotiz.Text = InputBox("Notiz", "bnNET-Beispiel", txtNotiz.Text)
    End Sub

    ''' <summary>
    ''' GetMonteure fills the array passed by reference; when it stays Nothing, "-" is shown.
    ''' </summary>
    Private Function Auswahl() As String
        Dim aMonteure() As bnNETMonteurAuswahl.MonteureStruct = Nothing
        ctlMonteure.GetMonteure(aMonteure)
        Return "Monteure: " & If(aMonteure Is Nothing, "-", String.Join(", ", aMonteure.Select(Function(m) m.PersNr & " " & m.Name))) & vbNewLine & _
               "Menge: " & numMenge.Value & " " & ctlEinheit.bnEinheit & " (" & ctlEinheit.bnNachkommastellen & " Nachkommastellen)" & vbNewLine & _
               "Status: " & ctlStatus.ToString & vbNewLine & "Filter:" & ctlStatus.BNGetStatus().SqlCommand
    End Function

    Private Sub btnUebernehmen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUebernehmen.Click
        lblInfo.Text = Auswahl()
    End Sub

    ''' <summary>
    ''' Saves the pad's picture as a bitmap in the temp folder, then stops reading. The result gives
    ''' the path and the file size in bytes.
    ''' </summary>
    Private Function UnterschriftSpeichern() As String
        Dim sDatei As String = IO.Path.Combine(IO.Path.GetTempPath, "bnNETBeispiel_Unterschrift.bmp")
        axPad.savePic(sDatei, "BMP", False)
        axPad.stopRead()
        Return sDatei & " (" & New IO.FileInfo(sDatei).Length & " Bytes)"
    End Function

    Private Sub btnUnterschrift_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnterschrift.Click
        ' UnterschriftSpeichern stops the pad, so reading starts again here to allow the next
        ' signature.
        Me.StatusText = "Unterschrift gespeichert: " & UnterschriftSpeichern()
        axPad.startRead()
    End Sub

    Private Sub btnSchliessen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSchliessen.Click
        Me.Close()
    End Sub

    Private Sub frmBeispiel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Restores the layout saved on the last close under APP_KEY.
        clsBnNETRegistry.FormFromRegistry(Me, APP_KEY)   ' C4
        ' C5: where the databases are, and the SQL rewrite for an SQL server connection
        Dim oPfade As New ALVEDOR.Basics.bnNETDBConnect.DBConnect
        oPfade.Init(clsBnNETInit.AppPath, clsBnNETInit.LoginInfo, clsBnNETInit.EigeneGrundDaten)
        ' Access-style SQL with #-dates and a * wildcard, given to CheckSQL to show how it
        ' rewrites them for an SQL server connection.
        Dim sSql As String = "SELECT * FROM Personal WHERE Austritt >= #12/31/2024# AND name LIKE 'M*'"
        lblInfo.Text = "Personal: " & oPfade.GetDBPfad(ALVEDOR.Basics.bnNETDBConnect.DBArten.Personalstamm) & vbNewLine & _
                       "Grunddaten: " & oPfade.GetDBPfad(ALVEDOR.Basics.bnNETDBConnect.DBArten.DBGrund) & vbNewLine & _
                       "SQL-Server: " & ALVEDOR.Datenbank.bnNETDbConn.CheckSQL(sSql, ALVEDOR.Basics.bnNETDbConn.clsConnDB.enumOpenType.OpenSQL)
        Console.WriteLine("C5 " & lblInfo.Text.Replace(vbNewLine, " | "))
    End Sub

    Private Sub frmBeispiel_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Dim sPadEinst As String = ""
        ' Capture starts only once the window is shown. In /auto mode the jobs run right after it,
        ' so the pad is already reading when the signature is saved.
        axPad.startCapture("", True, True, True, True, sPadEinst)   ' C8
        If bAuto Then AlleJobs()
    End Sub

    Private Sub frmBeispiel_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        clsBnNETRegistry.FormToRegistry(Me, APP_KEY)   ' C4
    End Sub

    ''' <summary>/auto: runs each job once and writes what it gave.</summary>
    Private Sub AlleJobs()
        ' Entries with an empty PersNr are left out of the list.
        Console.WriteLine("C2 Monteure geladen: " & String.Join(", ", ctlMonteure.AlleMonteure.Where(Function(m) m.PersNr <> "").Select(Function(m) m.PersNr & " " & m.Name)))
        ' Both numbers belong to the sample staff that modStart writes to PERSONAL.MDB.
        ctlMonteure.SetMonteure(New String() {"1002", "1004"})
        ctlEinheit.bnEinheit = "kg"
        numMenge.Value = 12.5
        ' 9001 is the ID of the one project status row that modStart writes to PROJEKT.MDB.
        ctlStatus.BNSetStatus(New Vorgangsstatus(AnzeigeArt.Projekt) With {.AStatus = New List(Of Integer) From {1, 3}, .BStatus = New List(Of Integer) From {9001}})
        Console.WriteLine("C2 " & Auswahl().Replace(vbNewLine, " | "))

        ' Saves width 111, then sets 50 and loads again. The printed width shows whether the saved
        ' value came back.
        grdLayout.Cols(1).Width = 111
        clsBnNETRegistry.FormToRegistry(Me, APP_KEY)
        grdLayout.Cols(1).Width = 50
        clsBnNETRegistry.FormFromRegistry(Me, APP_KEY)
        Console.WriteLine("C4 Registry: Spaltenbreite gespeichert 111, zurückgesetzt 50, wiederhergestellt " & grdLayout.Cols(1).Width)

        Console.WriteLine("C6 Klick (30,30): " & KatalogKlick(New Point(30, 30)) & " || Klick (50,130): " & KatalogKlick(New Point(50, 130)))
        Console.WriteLine("C7 Buttons: '" & btnUebernehmen.Text & "' " & btnUebernehmen.Size.ToString & ", '" & btnSchliessen.Text & "' " & btnSchliessen.Size.ToString)
        Console.WriteLine("C8 Unterschrift: " & UnterschriftSpeichern())
        ' Goes through the normal close path, so FormClosing saves the layout once more.
        btnSchliessen.PerformClick()
    End Sub

End Class
