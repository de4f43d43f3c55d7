Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.Klassen_Objekte

Namespace _40_Zeitmeldungen.Erfassungshilfe.Manager
''' <summary>
''' Assigns wage types to work periods using the time windows of the configured splits and the day
''' type: weekday, Saturday or Sunday.
''' </summary>
Public Class LohnartenManager
    Private ReadOnly _settings As clsSettings
    Private _defaultLohnart As Integer

    Private ReadOnly _lohnartensplits As List(Of LohnartenSplit)

    ReadOnly Property DefaultLohnart As Integer
        Get
            ' An Integer compared with Nothing tests for 0, so a default of 0 is fetched again on
            ' every access.
            If _defaultLohnart = Nothing Then
                _defaultLohnart = clsFunctions.getLohnartDefault(_settings, Nothing, False).LohnartID
            End If

            Return _defaultLohnart
        End Get
    End Property

    Public Sub New(settings As clsSettings)
        _settings = settings
        _lohnartensplits = _settings.LohnartensplitSettings.LohnartenSplits
    End Sub


    Function GetLohnart(args As ArbeitszeitenArgs, tag As Date) As Integer
        Dim lohnartenSplit = GetSplitSetting(args)
        Dim dayType = GetDayType(tag)
        Return GetLohnartByLohnartenSplit(dayType, lohnartenSplit)
    End Function

    Private Function GetLohnartByLohnartenSplit(dayType As DayType, splitsetting As LohnartenSplit) As Int32
        Select Case dayType
            Case DayType.Wochentag
                ' Wage types are stored as text, and CInt throws on a non-numeric value.
                Return CInt(splitsetting.WochentagLohnart)
            Case DayType.Samstag
                Return CInt(splitsetting.SamstagLohnart)
            Case DayType.SonnFeiertag
                Return CInt(splitsetting.SonnFeiertagLohnart)
        End Select
    End Function

    Private Shared Function GetDayType(tag As Date) As DayType
        ' Only the weekday decides, so a holiday that falls on a weekday counts as Wochentag.
        If tag.DayOfWeek = DayOfWeek.Sunday Then
            Return DayType.SonnFeiertag
        ElseIf tag.DayOfWeek = DayOfWeek.Saturday Then
            Return DayType.Samstag
        Else
            Return DayType.Wochentag
        End If
    End Function

    Private Function GetSplitSetting(ByVal arbeitszeitenArgs As ArbeitszeitenArgs) As LohnartenSplit
        ' Takes the first split that starts at or after the period start and before its end. If
        ' none matches, every day type gets the default wage type.
        Dim lohnartensplit = _settings.LohnartensplitSettings.LohnartenSplits.FirstOrDefault(
                Function(x)
                    Return x.Von >= arbeitszeitenArgs.ArbeitszeitVon AndAlso x.Von < arbeitszeitenArgs.ArbeitszeitBis
                End Function)
        If IsNothing(lohnartensplit) Then
            'setze auf Default
            Dim lohnartensplitS = New LohnartenSplit() With {
            .WochentagLohnart = CStr(DefaultLohnart),
            .SamstagLohnart = CStr(DefaultLohnart),
            .SonnFeiertagLohnart = CStr(DefaultLohnart)
            }

            lohnartensplit = lohnartensplitS
        End If
        Return lohnartensplit
    End Function

    Public Function GetArbeitszeitenSplittedByLohnart(list As List(Of Arbeitszeit)) As List(Of Arbeitszeit)
        Dim result As New List(Of Arbeitszeit)
        For Each item In list
            ' Breaks keep their wage type and are never split.
            If item.Art = ArbeitszeitArt.Pausenzeit Then
                result.Add(item)
                Continue For
            End If

            ' Only time of day is compared, so the date is ignored. Items that match no split keep
            ' their wage type.
            Dim lohnartSplits = GetLohnartSplitByArbeitszeit(item).ToList()
            ' The day type comes from the start time, so a period crossing midnight keeps the day
            ' it began on.
            Dim daytype = GetDayType(item.Von)
            If lohnartSplits.Count = 1 Then
                ' Startzeit und Endzeit liegen in einem Arbeitszeitsplit
                item.Lohnart = GetLohnartByLohnartenSplit(daytype, lohnartSplits.First())
                result.Add(item)

            ElseIf lohnartSplits.Count = 2 Then
                ' Startzeit und Endzeit liegen in zwei Arbeitszeitsplits
                Dim bis = item.Bis
                ' The period is cut at the end time of the first split on its own day, and the
                ' original end is kept in bis. Each piece gets its own hours.
                item.Bis = item.Von.Date.Add(lohnartSplits.First().Bis.TimeOfDay)
                item.StdBzwAnzahl = CDec(item.Bis.Subtract(item.Von).TotalMinutes / 60)
                item.Lohnart = GetLohnartByLohnartenSplit(daytype, lohnartSplits.First())
                result.Add(item)

                ' The second piece is a new entry, so the first keeps its times and wage type.
                item = New Arbeitszeit With {.Datum = item.Datum, .PersonalNr = item.PersonalNr, .Name = item.Name, .Bemerkung = item.Bemerkung, .Art = item.Art, .Von = item.Bis}
                item.Bis = bis
                item.StdBzwAnzahl = CDec(item.Bis.Subtract(item.Von).TotalMinutes / 60)
                item.Lohnart = GetLohnartByLohnartenSplit(daytype, lohnartSplits.Last())
                result.Add(item)
            Else
                result.Add(item)
            End If
        Next

        If result.Count > 0 Then
            ' Sorting by start time puts the periods back in order after splitting.
            result.Sort(New ArbeitszeitComparer())
            Return result
        Else
            Return result
        End If
    End Function


    Private Function GetLohnartSplitByArbeitszeit(arbeitszeit As Arbeitszeit) As HashSet(Of LohnartenSplit)
        Dim hash As Object = New HashSet(Of LohnartenSplit)
        ' This finds the split holding the start, e.g. split 06:00-18:00 for work from 17:00.
        Dim lohnartensplitVon = _lohnartensplits.FirstOrDefault(Function(l) l.Von.TimeOfDay <= arbeitszeit.Von.TimeOfDay AndAlso l.Bis.TimeOfDay > arbeitszeit.Von.TimeOfDay)
        If Not IsNothing(lohnartensplitVon) Then
            hash.add(lohnartensplitVon)
        End If
        ' This finds the split holding the end, e.g. split 18:00-22:00 for work until 19:00.
        ' If both lookups return the same split, the set holds it once.
        Dim lohnartensplitBis = _lohnartensplits.FirstOrDefault(Function(l) l.Von.TimeOfDay < arbeitszeit.Bis.TimeOfDay AndAlso l.Bis.TimeOfDay >= arbeitszeit.Bis.TimeOfDay)
        If Not IsNothing(lohnartensplitBis) Then
            hash.add(lohnartensplitBis)
        End If

        Return hash
    End Function

End Class

Public Class ArbeitszeitComparer
    Implements IComparer(Of Arbeitszeit)

    Public Function Compare(x As Arbeitszeit, y As Arbeitszeit) As Integer _
   Implements IComparer(Of Arbeitszeit).Compare
        ' Equal start times compare as equal, and List.Sort keeps no fixed order among them.
        Return x.Von.CompareTo(y.Von)
    End Function

End Class
End Namespace
