' Builds and extends the working-time grid of the time-report form for the day picked in
' dt_ErfassungTag. When the grid adds a row, the after-add handler takes a start time from the
' previous entry's Bis, or 07:00 on that day. It then stores a new zero-length time entry, reads
' it back to get its ID and writes it into the row. Three FillRow overloads map time entries,
' cached times and order working times onto the same columns and tag each row's Herkunft with "0",
' "1" or "2". New rows are handled only once GridComplete is true.
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Janus.Windows.UI.StatusBar

Partial Public Class frmZeitmeldung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm


    ''' <summary>
    ''' For a person-based call, loads for the selected day the person's time entries, cached times
    ''' and order working times of the kinds REGIE, SONSTIGES and ENTWICKLUNG.
    ''' </summary>
    Private Sub aktGrid_SonstigesDetails(ByVal iZeit As Integer, Optional ByVal bSuppressSorting As Boolean = False)
        'Daten_Grid_SonstigesDetails laden
        Dim alstZEsp As List(Of cls_ZeitErfassung) = Nothing
        Dim alstZCa As List(Of cls_ZeitCache) = Nothing
        Dim alstArbZt As List(Of cls_Arbeitszeit) = Nothing

        If _Aufruf = eAufrufart.Personenbezogen Then
            ' Passing the same date as start and end limits each query to the one day shown in
            ' dt_ErfassungTag.
            alstZEsp = clsFunctions.getZeitErfassungen(_iPersonalNr, dt_ErfassungTag.Value, dt_ErfassungTag.Value)

            alstZCa = clsFunctions.getZeitCaches(_iPersonalNr, dt_ErfassungTag.Value, dt_ErfassungTag.Value)

            alstArbZt = clsFunctions.getAuftragAZten(_iPersonalNr, dt_ErfassungTag.Value, dt_ErfassungTag.Value, eVorgangsart.REGIE, 0)
            ' AddRange appends to the list from the first call, so alstArbZt ends up holding
            ' REGIE, then SONSTIGES, then ENTWICKLUNG entries.
            alstArbZt.AddRange(clsFunctions.getAuftragAZten(_iPersonalNr, dt_ErfassungTag.Value, dt_ErfassungTag.Value, eVorgangsart.SONSTIGES, 0))
            alstArbZt.AddRange(clsFunctions.getAuftragAZten(_iPersonalNr, dt_ErfassungTag.Value, dt_ErfassungTag.Value, eVorgangsart.ENTWICKLUNG, 0))
        End If

    End Sub

    ''' <summary>
    ''' Does nothing until GridComplete is true. Otherwise it fills the new row e.Row via
    ''' Grid_Arbeitszeit_Verarbeitung_NewRow, using a start time that continues from the entry above
    ''' it.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_AfterAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Arbeitszeit.AfterAddRow
        If GridComplete = True Then
            Dim d As Date
            ' Default start is 07:00 on the entry day, kept when no earlier row gives a usable Bis
            ' time.
            d = dt_ErfassungTag.Value.AddHours(7)

            ' The previous entry is read at Rows.Count minus iSummeRows, and AllowAddNew leaves
            ' one more row at the bottom. For example, 10 rows gives row 7 with AllowAddNew and
            ' row 8 without.
            Dim iSummeRows As Integer = 3
            If Grid_Arbeitszeit.AllowAddNew = False Then
                iSummeRows = 2
            End If

            ' Requiring more rows than the offset keeps the index at 1 or higher, so row 0 is
            ' never read as a previous entry.
            If Grid_Arbeitszeit.Rows.Count > iSummeRows Then
                If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.Rows.Count - iSummeRows, "Bis") IsNot Nothing Then
                    Dim d2 As Date
                    If DateTime.TryParse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.Rows.Count - iSummeRows, "Bis").ToString, d2) = True Then
                        ' Only the hour and minute of the previous Bis are used, with seconds set
                        ' to 0 on the entry day. A Bis of 12:30 gives a new Von of 12:30, while an
                        ' unparsable value keeps 07:00.
                        d = New Date(d.Year, d.Month, d.Day, d2.Hour, d2.Minute, 0)
                    End If
                End If
            End If

            Grid_Arbeitszeit_Verarbeitung_NewRow(e.Row, d)

            Try
                ' Scrolls the last row into view. An exception here is swallowed, so a failed
                ' scroll does not undo the row setup done above.
                Grid_Arbeitszeit.ShowCell(Grid_Arbeitszeit.Rows.Count - 1, 0)

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a row without an ID, so a row that already holds a record is left unchanged. An
    ''' iPersNr of -1 selects the fitter number and name from objSettings; any other value is looked
    ''' up with getMonteur.
    ''' </summary>
    Private Function Grid_Arbeitszeit_Verarbeitung_NewRow(NewRowIndex As Integer, ByVal dtOverrideVon As Date, Optional ByVal iPersNr As Integer = -1) As Boolean

        If Grid_Arbeitszeit.GetData(NewRowIndex, "ID") Is Nothing Then
            Grid_Arbeitszeit.Rows(NewRowIndex).Height = CInt(1.3 * Grid_Arbeitszeit.Rows.DefaultSize)

            'Noch keine ID vorhanden
            Dim cls1 As New cls_ZeitErfassung

            cls1.Datum = dt_ErfassungTag.Value
            If iPersNr = -1 Then
                cls1.PersonalNr = objSettings.ALVEDORMonteurPersonalNr
                cls1.Name = objSettings.ALVEDORMonteurName
            Else
                cls1.PersonalNr = iPersNr
                cls1.Name = clsFunctions.getMonteur(iPersNr).Name
            End If

            cls1.Von = dtOverrideVon
            ' Von and Bis both equal the start time and StdBzwAnzahl is 0, so the new entry begins
            ' with zero duration.
            cls1.Bis = dtOverrideVon
            cls1.StdBzwAnzahl = 0
            cls1.ErmBetrag = 0
            cls1.Lohnart = clsFunctions.getLohnartDefault(objSettings, objSettings.ZMLAInAuswahl, False).LohnartID
            cls1.KoArt = objSettings.ArbZtKoArtDefault
            cls1.Bemerkung = ""
            cls1.VorgangsArt = 3
            cls1.VorgangsNr = ""

            cls1.ErfassungArt = eZeitHerkunft.ZEITMELDUNG
            cls1.CreateUser = objSettings.ALVEDORUserID
            cls1.CreateDate = Now

            ' In an order-bound call, the origin, order kind and order number come from the form's
            ' fields and replace the defaults set above.
            If _Aufruf = eAufrufart.Vorgangsbezogen Then
                'Hier packen wir gleich den passenden Vorgang mit
                cls1.ErfassungArt = eZeitHerkunft.ZEITMELDUNG_BAUSTELLE
                cls1.VorgangsArt = _iVorgangsArt
                cls1.VorgangsNr = _sVorgangsNr
            End If

            If clsFunctions.insertZeitErfassung(cls1) = True Then
                Try
                    ' The stored record is read back as the one with the highest ID, so the row
                    ' gets the ID the database assigned. If this read throws, cls1 stays the
                    ' object built above, and the row is filled only if its ID is positive.
                    cls1 = clsFunctions.getZeitErfassungMAXID()
                Catch ex As Exception

                End Try

                If cls1.ID > 0 Then
                    Grid_Arbeitszeit_FillRow(NewRowIndex, cls1)
                End If
            End If
        End If

        ' The form is marked dirty on every call, whether or not a record was inserted.
        IsDirty = True
    End Function

    ''' <summary>
    ''' Writes a time entry into the row with Herkunft "0". Only the Lohnart, VorgangsArt,
    ''' VorgangsNr and WAnlagenNr cells pass True for coercion to the column's data type.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRow(RowIndex As Integer, myAZt As cls_ZeitErfassung)
        Grid_Arbeitszeit.SetData(RowIndex, "ID", myAZt.ID, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Herkunft", "0")

        Grid_Arbeitszeit.SetData(RowIndex, "Datum", myAZt.Datum, False)
        Grid_Arbeitszeit.SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Name", myAZt.Name, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Von", myAZt.Von, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bis", myAZt.Bis, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Arbeitszeit", myAZt.StdBzwAnzahl, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Pause", getAZtPauseFromAZt(myAZt), False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Lohnart", myAZt.Lohnart.ToString, True)
        Grid_Arbeitszeit.SetData(RowIndex, "LohnartBez", getLohnartBezeichnung(myAZt.Lohnart.ToString), False)
        Grid_Arbeitszeit.SetData(RowIndex, "KA", myAZt.KoArt, False)

        ' Any kind not tested below, for example ENTWICKLUNG, keeps the "Sonstiges" label.
        Dim sVorgangsArt As String = "Sonstiges"
        If myAZt.VorgangsArt = eVorgangsart.REGIE Then
            sVorgangsArt = "Regie"
        ElseIf myAZt.VorgangsArt = eVorgangsart.PROJEKT Then
            sVorgangsArt = "Projekt"
        ElseIf myAZt.VorgangsArt = eVorgangsart.WARTUNG Then
            sVorgangsArt = "Wartung"
        ElseIf myAZt.VorgangsArt = eVorgangsart.SONSTIGES Then
            sVorgangsArt = "Sonstiges"
        End If
        Grid_Arbeitszeit.SetData(RowIndex, "VorgangsArt", sVorgangsArt, True)

        Grid_Arbeitszeit.SetData(RowIndex, "VorgangsNr", myAZt.VorgangsNr, True)
        Grid_Arbeitszeit.SetData(RowIndex, "WAnlagenNr", myAZt.WAnlagenNr, True)
    End Sub

    ''' <summary>
    ''' Writes a cached time into the row with Herkunft "1". Von and Bis come from ZeitVon and
    ''' ZeitBis.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRow(RowIndex As Integer, myAZt As cls_ZeitCache)
        Grid_Arbeitszeit.SetData(RowIndex, "ID", myAZt.ID, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Herkunft", "1")

        Grid_Arbeitszeit.SetData(RowIndex, "Datum", myAZt.Datum, False)
        Grid_Arbeitszeit.SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Name", myAZt.Name, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Von", myAZt.ZeitVon, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bis", myAZt.ZeitBis, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Arbeitszeit", myAZt.StdBzwAnzahl, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Pause", getAZtPauseFromAZt(myAZt), False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Lohnart", myAZt.LohnArt.ToString, True)
        Grid_Arbeitszeit.SetData(RowIndex, "LohnartBez", getLohnartBezeichnung(myAZt.LohnArt.ToString), False)
        Grid_Arbeitszeit.SetData(RowIndex, "KA", myAZt.KoArt, False)

        Dim sVorgangsArt As String = "Sonstiges"
        If myAZt.VorgangsArt = eVorgangsart.REGIE Then
            sVorgangsArt = "Regie"
        ElseIf myAZt.VorgangsArt = eVorgangsart.PROJEKT Then
            sVorgangsArt = "Projekt"
        ElseIf myAZt.VorgangsArt = eVorgangsart.WARTUNG Then
            sVorgangsArt = "Wartung"
        ElseIf myAZt.VorgangsArt = eVorgangsart.SONSTIGES Then
            sVorgangsArt = "Sonstiges"
        ElseIf myAZt.VorgangsArt = eVorgangsart.FREMDAUFTRAG Then
            sVorgangsArt = "Sonstiges"
        End If
        Grid_Arbeitszeit.SetData(RowIndex, "VorgangsArt", sVorgangsArt, True)

        Grid_Arbeitszeit.SetData(RowIndex, "VorgangsNr", myAZt.VorgangsNr, True)
        Grid_Arbeitszeit.SetData(RowIndex, "WAnlagenNr", myAZt.WAnlagenNr, True)
    End Sub

    ''' <summary>
    ''' Writes an order working time into the row with Herkunft "2". The times come from the AutoLog
    ''' date fields and the order data from the temp fields.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRow(RowIndex As Integer, myAZt As cls_Arbeitszeit)
        Grid_Arbeitszeit.SetData(RowIndex, "ID", myAZt.ID, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Herkunft", "2")

        Grid_Arbeitszeit.SetData(RowIndex, "Datum", myAZt.Datum, False)
        Grid_Arbeitszeit.SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Name", myAZt.Name, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Von", myAZt.AutoLogDatumVon, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bis", myAZt.AutoLogDatumBis, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Arbeitszeit", myAZt.StdBzwAnzahl, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Pause", getAZtPauseFromAZt(myAZt), False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Lohnart", myAZt.Lohnart.ToString, True)
        Grid_Arbeitszeit.SetData(RowIndex, "LohnartBez", getLohnartBezeichnung(myAZt.Lohnart.ToString), False)
        ' A KoArt of -1 counts as unset, and KoArtX is shown instead when it is not negative.
        ' KoArt -1 with KoArtX 4 shows 4; if both are -1, -1 is shown.
        If myAZt.KoArt = -1 And myAZt.KoArtX > -1 Then
            Grid_Arbeitszeit.SetData(RowIndex, "KA", myAZt.KoArtX, False)
        Else
            Grid_Arbeitszeit.SetData(RowIndex, "KA", myAZt.KoArt, False)
        End If


        Dim sVorgangsArt As String = "Sonstiges"
        If myAZt.tempVorgangsArt = eVorgangsart.REGIE Then
            sVorgangsArt = "Regie"
        ElseIf myAZt.tempVorgangsArt = eVorgangsart.PROJEKT Then
            sVorgangsArt = "Projekt"
        ElseIf myAZt.tempVorgangsArt = eVorgangsart.WARTUNG Then
            sVorgangsArt = "Wartung"
        ElseIf myAZt.tempVorgangsArt = eVorgangsart.SONSTIGES Then
            sVorgangsArt = "Sonstiges"
        End If
        Grid_Arbeitszeit.SetData(RowIndex, "VorgangsArt", sVorgangsArt, True)

        Grid_Arbeitszeit.SetData(RowIndex, "VorgangsNr", myAZt.tempVorgangsNr, True)
        Grid_Arbeitszeit.SetData(RowIndex, "WAnlagenNr", myAZt.tempWAnlagenNr, True)

        ' The AutoLog cell is set only for a positive AutoLogIDVon and is otherwise left
        ' untouched.
        If myAZt.AutoLogIDVon > 0 Then  'uninitialisierte werden als 0 geholt
            Grid_Arbeitszeit.SetData(RowIndex, "AutoLog", True, False)
        End If

    End Sub
End Class
