' Builds work and break entries for each listed fitter on each day of a date range, sorts them by
' start time, optionally splits them by wage type, and maps them into order-bound work time
' records. GetArbeitszeiten loops over fitters, then over days; for each day the break list is
' moved onto that date and sorted, and work segments are cut around the breaks. Wage types come
' from a LohnartenManager built from the settings passed to the constructor. The Set/Get pairs
' only store a start and end, apart from entry generation, and a helper gives total time minus
' summed break durations.
Imports System.ComponentModel
Imports ALVEDOR.MOB.melriTix.Klassen_Objekte

Namespace _40_Zeitmeldungen.Erfassungshilfe.Manager
Public Class ArbeitszeitManager

    Private ReadOnly _auftrag As ALVEDOR.MOB.melriTix.cls_Auftrag
    Private ReadOnly _settings As ALVEDOR.MOB.melriTix.clsSettings

    Private _arbeitszeitVon As Date
    Private _arbeitszeitBis As Date

    Private ReadOnly _lohnartenManager As LohnartenManager

    Sub New(auftrag As ALVEDOR.MOB.melriTix.cls_Auftrag, settings As ALVEDOR.MOB.melriTix.clsSettings)
        _auftrag = auftrag
        _settings = settings
        _lohnartenManager = New LohnartenManager(_settings)
    End Sub

    Public Function GetArbeitszeiten(args As ArbeitszeitenArgs) As BindingList(Of Arbeitszeit)

        ' With no fitters the result is empty and the wage type split is not run.
        If args.Monteure.Count = 0 Then
            Return New BindingList(Of Arbeitszeit)
        End If

        Dim list As New List(Of Arbeitszeit)

        For Each monteur As ALVEDOR.MOB.melriTix.cls_Monteur In args.Monteure
            list.AddRange(GetArbeitszeitenByMonteur(monteur, args))
        Next

        ' The sort interleaves entries of all fitters by start; OrderBy is stable, so equal starts
        ' keep fitter order.
        Dim orderedList = list.OrderBy(Function(x) x.Von).ToList

        ' Splitting runs on the whole sorted list, after entries of all fitters are merged.
        If args.LohnartenSplitFirmeneinstellungAktiv Then
            orderedList = _lohnartenManager.GetArbeitszeitenSplittedByLohnart(orderedList)
        End If

        Return New BindingList(Of Arbeitszeit)(orderedList)

    End Function

    Private Function GetArbeitszeitenByMonteur(monteur As ALVEDOR.MOB.melriTix.cls_Monteur, args As ArbeitszeitenArgs) As IEnumerable(Of Arbeitszeit)

        Dim returnlist As New List(Of Arbeitszeit)

        ' The counter keeps the time of ArbeitszeitVon and is compared by date only, so Von Monday
        ' 07:00 and Bis Wednesday 16:00 gives three days, each starting at 07:00.
        Dim i As Date = args.ArbeitszeitVon

        While i.Date <= args.ArbeitszeitBis.Date
            returnlist.AddRange(GetArbeitszeitenByMontuerAndDate(monteur, i, args))
            i = i.AddDays(1)
        End While
        Return returnlist
    End Function

    Private Function GetArbeitszeitenByMontuerAndDate(monteur As ALVEDOR.MOB.melriTix.cls_Monteur, arbeitstag As Date, args As ArbeitszeitenArgs) As IEnumerable(Of Arbeitszeit)

        ' The cast holds because UpdatePausen builds a List.
        Dim updatedPausen As List(Of Pause) = CType(UpdatePausen(args.Pausen, arbeitstag), List(Of Pause))

        Dim alist As New List(Of Arbeitszeit)
        ' Each day ends at the time of day of ArbeitszeitBis, whatever day Bis falls on.
        Dim tagesende As Date = arbeitstag.Date.Add(args.ArbeitszeitBis.TimeOfDay)

        If updatedPausen.Count = 0 Then
            ' nur eine Arbeitszeit
            Dim ae As Arbeitszeit = GetDefaultArbeitszeit(args, monteur, arbeitstag)
            ' Without breaks the day is one segment from the start time to tagesende, e.g. 07:00
            ' to 16:00 gives 9 hours.
            ae.Datum = arbeitstag.Date
            ae.Von = arbeitstag
            ae.Bis = tagesende
            ae.StdBzwAnzahl = CDec(ae.Bis.Subtract(ae.Von).TotalMinutes / 60)
            Return {ae}
        End If

        'Arbeitstag - Pause - Pause - Arbeitstag
        Dim vn As Date = arbeitstag

        For Each pause As Pause In updatedPausen

            ' Only a break that starts after the cursor yields a work segment and its break entry;
            ' a break starting at or before the cursor adds nothing and leaves the cursor. Start
            ' 07:00, breaks 09:00–09:15 and 12:00–12:30, end 16:00 give 07:00–09:00 (2), break,
            ' 09:15–12:00 (2.75), break, then 12:30–16:00 (3.5).
            If vn < pause.Von Then
                Dim ae As Arbeitszeit = GetDefaultArbeitszeit(args, monteur, arbeitstag)

                ae.Datum = arbeitstag.Date
                ae.Von = vn
                ae.Bis = pause.Von
                ae.StdBzwAnzahl = CDec(ae.Bis.Subtract(ae.Von).TotalMinutes / 60)

                alist.Add(ae)
                alist.Add(MapPauseToArbeitszeit(arbeitstag, pause, monteur, args))
                vn = pause.Bis
            End If

        Next

        ' The last segment ends at the end time of ArbeitszeitBis on this day.
        If vn < tagesende Then
            Dim ae As Arbeitszeit = GetDefaultArbeitszeit(args, monteur, arbeitstag)

            ae.Datum = arbeitstag.Date
            ae.Von = vn
            ae.Bis = tagesende
            ae.StdBzwAnzahl = CDec(ae.Bis.Subtract(ae.Von).TotalMinutes / 60)

            alist.Add(ae)
        End If

        Return alist

    End Function

    ''' <summary>
    ''' Copies each break onto startDate using only its hour and minute, so seconds are dropped;
    ''' Dauer is copied, not recomputed from the new times.
    ''' </summary>
    Private Function UpdatePausen(bindingList As BindingList(Of Pause), startDate As Date) As IList(Of Pause)
        Dim list As New List(Of Pause)

        For Each pause As Pause In bindingList

            Dim x As New Pause
            x.Von = New Date(startDate.Year, startDate.Month, startDate.Day).AddHours(pause.Von.Hour).AddMinutes(pause.Von.Minute)
            x.Bis = New Date(startDate.Year, startDate.Month, startDate.Day).AddHours(pause.Bis.Hour).AddMinutes(pause.Bis.Minute)
            x.Bezeichnung = pause.Bezeichnung
            x.Dauer = pause.Dauer
            list.Add(x)

        Next

        ' The sort by start is needed because the cutting loop walks breaks in order with one
        ' cursor.
        list.Sort(New PausenComparer)

        Return list
    End Function

    ''' <summary>
    ''' Datum, Von, Bis and hours are filled from the whole range and are overwritten by the
    ''' callers; only the wage type uses the given day.
    ''' </summary>
    Private Function GetDefaultArbeitszeit(args As ArbeitszeitenArgs, monteur As ALVEDOR.MOB.melriTix.cls_Monteur, arbeitstag As Date) As Arbeitszeit
        Return New Arbeitszeit With {
            .Von = args.ArbeitszeitVon,
            .Bis = args.ArbeitszeitBis,
            .StdBzwAnzahl = CDec(args.ArbeitszeitBis.Subtract(args.ArbeitszeitVon).TotalMinutes / 60),
            .PersonalNr = monteur.PersonalNr,
            .Name = monteur.Name,
            .Datum = args.ArbeitszeitVon.Date,
            .Lohnart = _lohnartenManager.GetLohnart(args, arbeitstag),
            .Art = ArbeitszeitArt.Arbeitszeit
        }
    End Function

    ''' <summary>
    ''' Break entries take their wage type from the personal setting when it is active, or else from
    ''' the break automation settings; in either branch -1 or missing settings fall back to the
    ''' manager's default wage type.
    ''' </summary>
    Private Function MapPauseToArbeitszeit(datum As Date, pause As Pause, monteur As ALVEDOR.MOB.melriTix.cls_Monteur, arbeitszeitenArgs As ArbeitszeitenArgs) As Arbeitszeit

        Dim x As New Arbeitszeit

        x.Datum = datum.Date
        x.Von = datum.Date.AddHours(pause.Von.Hour).AddMinutes(pause.Von.Minute)
        x.Bis = datum.Date.AddHours(pause.Bis.Hour).AddMinutes(pause.Bis.Minute)
        x.StdBzwAnzahl = CDec(x.Bis.Subtract(x.Von).TotalMinutes / 60)
        x.Bemerkung = pause.Bezeichnung
        x.Name = monteur.Name
        x.PersonalNr = monteur.PersonalNr
        x.Art = ArbeitszeitArt.Pausenzeit

        If arbeitszeitenArgs.PausenabzugPersoenlicheEinstAktiv Then
            If arbeitszeitenArgs.PausenabzugPersoenlicheEinstellung.PausenLohnartId <> -1 Then
                x.Lohnart = arbeitszeitenArgs.PausenabzugPersoenlicheEinstellung.PausenLohnartId
            Else
                x.Lohnart = _lohnartenManager.DefaultLohnart
            End If
        Else
            If IsNothing(_settings.PausenautomatikSettings) OrElse
           _settings.PausenautomatikSettings.PausenDatensatzLohnart = -1 Then
                x.Lohnart = _lohnartenManager.DefaultLohnart
            Else
                x.Lohnart = _settings.PausenautomatikSettings.PausenDatensatzLohnart
            End If
        End If

        Return x

    End Function

    ''' <summary>
    ''' Subtracts the summed Dauer of the breaks, not their Von–Bis spans: 07:00–16:00 with breaks
    ''' of 15 and 30 minutes gives 8 h 15 min.
    ''' </summary>
    Public Function GetGesamtzeitOhnePauseInMinuten(von As Date, bis As Date, pausenZeiten As BindingList(Of Pause)) As TimeSpan

        Dim gesamtzeit As TimeSpan = GetGesamtzeit(von, bis)
        Dim timeSpan = GetPausenzeitInMinuten(pausenZeiten)

        Return gesamtzeit.Subtract(timeSpan)

    End Function

    Private Function GetPausenzeitInMinuten(pausenZeiten As BindingList(Of Pause)) As TimeSpan
        Dim dauer As Integer = 0

        For Each pause As Pause In pausenZeiten

            ' CInt rounds the running total at each step, so fractional minutes are rounded per
            ' break.
            dauer = CInt(dauer + pause.Dauer.TotalMinutes)

        Next

        Return TimeSpan.FromMinutes(CDbl(dauer))
    End Function

    Private Function GetGesamtzeit(timeVon As Date, timeBis As Date) As TimeSpan

        Dim gesamtZeit As TimeSpan = timeBis - timeVon
        Return gesamtZeit

    End Function

    ''' <summary>
    ''' Keeps the date part of selectedDate and adds the hours and minutes of the Time value; any
    ''' time on selectedDate is dropped.
    ''' </summary>
    Public Sub SetArbeitszeitVon(selectedDate As Date, selectedTime As Time)

        _arbeitszeitVon = selectedDate.Date
        _arbeitszeitVon = _arbeitszeitVon.AddHours(selectedTime.Stunden)
        _arbeitszeitVon = _arbeitszeitVon.AddMinutes(selectedTime.Minuten)

    End Sub

    Public Sub SetArbeitszeitBis(selectedDate As Date, selectedTime As Time)

        _arbeitszeitBis = selectedDate.Date
        _arbeitszeitBis = _arbeitszeitBis.AddHours(selectedTime.Stunden)
        _arbeitszeitBis = _arbeitszeitBis.AddMinutes(selectedTime.Minuten)

    End Sub

    Public Function GetArbeitszeitVon() As Date
        Return _arbeitszeitVon
    End Function

    Public Function GetArbeitszeitBis() As Date
        Return _arbeitszeitBis
    End Function

    ''' <summary>
    ''' Von and Bis become AutoLogDatumVon and AutoLogDatumBis, each record is tied to the order's
    ''' ID, and Art is not carried over.
    ''' </summary>
    Public Function Map2Arbeitszeit(bindingList As BindingList(Of Arbeitszeit)) As List(Of ALVEDOR.MOB.melriTix.cls_Arbeitszeit)

        Dim mobList As New List(Of ALVEDOR.MOB.melriTix.cls_Arbeitszeit)

        For Each ae As Arbeitszeit In bindingList
            Dim az As New ALVEDOR.MOB.melriTix.cls_Arbeitszeit With {
                .Datum = ae.Datum,
                .Name = ae.Name,
                .PersonalNr = ae.PersonalNr,
                .AutoLogDatumVon = ae.Von,
                .AutoLogDatumBis = ae.Bis,
                .StdBzwAnzahl = ae.StdBzwAnzahl,
                .Lohnart = ae.Lohnart,
                .Bemerkung = ae.Bemerkung,
                .fk_MontAuftragID = _auftrag.ID
            }
            mobList.Add(az)
        Next

        Return mobList

    End Function

End Class

''' <summary>
''' Orders breaks by start time only; breaks with equal starts compare as equal.
''' </summary>
Class PausenComparer
    Implements IComparer(Of Pause)
    Public Function Compare(x As Pause, y As Pause) As Integer Implements IComparer(Of Pause).Compare
        Return x.Von.CompareTo(y.Von)
    End Function
End Class
End Namespace
