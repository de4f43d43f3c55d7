Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Monatsübersicht der Zeitmeldung (Reiter "Übersicht" in frmZeitmeldung): je Tag des Monats die
''' eigenen Erfassungen, die Zeiten vom Hauptsystem (Zeitcache) und die Auftragszeiten in Stunden,
''' ihre Summe und wann der Tag zuletzt geprüft und versendet wurde (ZeitProtokoll).
''' </summary>
Public Class ctrlZeitmeldungUebersicht
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The grid is read-only and offers no new-row line, so Rows.Count - 1 is always the row just
    ''' added by AktualisiereAnzeige.
    ''' </summary>
    Friend WithEvents Grid_Uebersicht As System.Windows.Forms.DataGridView

    Private _dSumme As Double = 0
    ''' <summary>
    ''' Both fields are reset at the start of each AktualisiereAnzeige and rebuilt while its day
    ''' loop runs, so they describe only the last month loaded.
    ''' </summary>
    Private _dtLetztePruefung As Date = Date.MinValue

    Public Sub New()
        Grid_Uebersicht = New System.Windows.Forms.DataGridView With {
            .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .Name = "Grid_Uebersicht"}
        ' Cells are filled by position in this column order, so inserting a column requires the
        ' same change in the Rows.Add call.
        For Each sSpalte As String In {"Datum", "Tag", "Erfasst", "Hauptsystem", "Aufträge", "Summe", "Geprüft", "Versendet"}
            Grid_Uebersicht.Columns.Add(sSpalte, sSpalte)
        Next
        Me.Controls.Add(Grid_Uebersicht)
    End Sub

    ''' <summary>Summe der Stunden des zuletzt angezeigten Monats.</summary>
    Public ReadOnly Property SummeStunden As Double
        Get
            Return _dSumme
        End Get
    End Property

    ''' <summary>Letzte Prüfung eines Tages im angezeigten Monat (MinValue: keine).</summary>
    Public ReadOnly Property LetztePruefung As Date
        Get
            Return _dtLetztePruefung
        End Get
    End Property

    ''' <summary>
    ''' Auftragszeiten, die schon als Zeitcache vom Hauptsystem zurückkamen, nicht doppelt: je Cachezeile
    ''' fällt eine Auftragszeit desselben Auftrags, Tages und derselben Uhrzeiten (Von/Bis) weg.
    ''' </summary>
    Friend Shared Sub OhneZurueckgekommene(ByVal lAuftr As List(Of cls_Arbeitszeit), ByVal lCache As List(Of cls_ZeitCache))
        ' The cache list is copied, so matched entries are removed only from the copy and the
        ' caller's lCache stays intact while lAuftr is changed in place.
        Dim lOffen As New List(Of cls_ZeitCache)(lCache)
        lAuftr.RemoveAll(Function(a)
                             ' A match needs the same order number, calendar day, and start and
                             ' end time to the minute; seconds are ignored.
                             Dim oZ As cls_ZeitCache = lOffen.FirstOrDefault(Function(z) z.fk_HerkunftBeleg = a.tempMontageauftragsNr AndAlso z.Datum.Date = a.Datum.Date AndAlso
                                                                                  z.ZeitVon.ToString("HH:mm") = a.AutoLogDatumVon.ToString("HH:mm") AndAlso z.ZeitBis.ToString("HH:mm") = a.AutoLogDatumBis.ToString("HH:mm"))
                             ' Removing the match from lOffen lets each cache line cancel at most
                             ' one order time: two identical 08:00-12:00 entries and one cache
                             ' line leave one entry.
                             Return oZ IsNot Nothing AndAlso lOffen.Remove(oZ)
                         End Function)
    End Sub

    ''' <summary>
    ''' Lädt den Monat für eine Person (Personenbezogen) oder einen Vorgang (Vorgangsbezogen) aus der
    ''' lokalen Datenbank.
    ''' </summary>
    Public Sub AktualisiereAnzeige(ByVal Aufruf As eAufrufart, ByVal iPersonalNr As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal iJahr As Integer, ByVal iMonat As Integer)
        Dim dtVon As New Date(iJahr, iMonat, 1)
        ' dtBis is the last day of the month at midnight; the day filters compare dates only, so
        ' the whole last day counts, a leap-year February covers 29 days, and an iMonat outside 1
        ' to 12 makes the Date constructor throw.
        Dim dtBis As Date = dtVon.AddMonths(1).AddDays(-1)

        Dim lErf As List(Of cls_ZeitErfassung)
        Dim lCache As List(Of cls_ZeitCache)
        Dim lAuftr As New List(Of cls_Arbeitszeit)
        If Aufruf = eAufrufart.Personenbezogen Then
            lErf = clsFunctions.getZeitErfassungen(iPersonalNr, dtVon, dtBis)
            lCache = clsFunctions.getZeitCaches(iPersonalNr, dtVon, dtBis)
            ' Per person, the order times of three process types are gathered; per process,
            ' iVorgangsArt serves both as key and as type.
            For Each iArt As Integer In {eVorgangsart.REGIE, eVorgangsart.SONSTIGES, eVorgangsart.ENTWICKLUNG}
                lAuftr.AddRange(clsFunctions.getAuftragAZten(iPersonalNr, dtVon, dtBis, iArt, 0))
            Next
        Else
            lErf = clsFunctions.getZeitErfassungen(iVorgangsArt, sVorgangsNr, dtVon, dtBis)
            lCache = clsFunctions.getZeitCaches(iVorgangsArt, sVorgangsNr, dtVon, dtBis)
            lAuftr.AddRange(clsFunctions.getAuftragAZten(iVorgangsArt, sVorgangsNr, dtVon, dtBis, iVorgangsArt, 0))
        End If
        ' Must run before the daily sums, or hours reported back by the main system would be
        ' counted twice.
        OhneZurueckgekommene(lAuftr, lCache)

        Grid_Uebersicht.Rows.Clear()
        _dSumme = 0
        _dtLetztePruefung = Date.MinValue
        Dim dtTag As Date = dtVon
        While dtTag <= dtBis
            Dim d As Date = dtTag
            ' Each source is filtered by calendar day, so the time of day within a record does not
            ' matter; days without records show 0.00.
            Dim dErf As Double = lErf.Where(Function(z) z.Datum.Date = d).Sum(Function(z) z.StdBzwAnzahl)
            Dim dCache As Double = lCache.Where(Function(z) z.Datum.Date = d).Sum(Function(z) CDbl(z.StdBzwAnzahl))
            Dim dAuftr As Double = lAuftr.Where(Function(z) z.Datum.Date = d).Sum(Function(z) CDbl(z.StdBzwAnzahl))
            Dim oZP As cls_ZeitProtokoll
            If Aufruf = eAufrufart.Personenbezogen Then
                ' One protocol lookup per day, so a month costs up to 31 lookups.
                oZP = clsFunctions.getZeitProtokoll(iPersonalNr, d)
            Else
                oZP = clsFunctions.getZeitProtokoll(iVorgangsArt, sVorgangsNr, d)
            End If
            Dim sGeprueft As String = "", sVersendet As String = ""
            If oZP IsNot Nothing Then
                ' MinValue stands for no check or dispatch and leaves the cell empty.
                If oZP.LetzterCheckAm > Date.MinValue Then sGeprueft = oZP.LetzterCheckAm.ToString("dd.MM.yyyy HH:mm")
                If oZP.VersandAm > Date.MinValue Then sVersendet = oZP.VersandAm.ToString("dd.MM.yyyy HH:mm")
                ' Keeps the latest check in the month; stays MinValue when no day has one.
                If oZP.LetzterCheckAm > _dtLetztePruefung Then _dtLetztePruefung = oZP.LetzterCheckAm
            End If
            Dim dTag As Double = dErf + dCache + dAuftr
            _dSumme += dTag
            Grid_Uebersicht.Rows.Add(d.ToString("dd.MM.yyyy"), d.ToString("ddd"), dErf.ToString("0.00"), dCache.ToString("0.00"),
                                     dAuftr.ToString("0.00"), dTag.ToString("0.00"), sGeprueft, sVersendet)
            ' Saturdays and Sundays get a grey row background; their hours still count toward the
            ' sum.
            If d.DayOfWeek = DayOfWeek.Saturday Or d.DayOfWeek = DayOfWeek.Sunday Then
                Grid_Uebersicht.Rows(Grid_Uebersicht.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
            End If
            dtTag = dtTag.AddDays(1)
        End While
    End Sub

End Class
