' Drives the working-time (AZt) actions of an order form and formats maintenance measurement data
' as printable text. Start, pause and stop write an order log entry for the current myAuftrag.
' Each then reads back the newest log entry to create or update the automatic time record tied to
' it. Finally, depending on the AllgTerminDurchAZtAktionAnpassen setting (ask, yes, no), it moves
' or restamps the linked appointment or the order's own appointment times. A capture-help panel
' hands back lists of working times that replace or extend the order's times, and
' MessdatenDruckVariablenErstellen turns measurement records into a column-aligned or
' pipe-separated text block appended to a caller-supplied string.
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Capture-help panel; while it is visible its height is taken from Grid_Arbeitszeit, so panel
    ''' and grid share one fixed vertical space.
    ''' </summary>
    Friend WithEvents gb_ArbeitszeitErfassungshilfe As System.Windows.Forms.GroupBox

    '*******************************************************************************************************
    'Fkt.:          AZT - Umgang mit der Arbeitszeit
    '-------------------------------------------------------------------------------------------------------
    'Parameter:		---
    '
    'Rückgabewerte:	---
    '
    'Änderungen:	14.08.2018: Start evtl. nötig !
    '*******************************************************************************************************

    Private Sub AZt_Beginnen()
        ' Starts or restarts working time for myAuftrag. In exclusive mode it first refuses to
        ' start while another order holds time, showing a message and leaving all data untouched.
        ' After that, the current MOBStatus picks the log type, and only some statuses allow the
        ' appointment adjustment at the end.
        Dim bOK As Boolean = True
        Dim bTerminAnpassen As Boolean
        Dim myAuftraege As List(Of bnMOBBasis.cls_Auftrag)
        Dim myTagesberichte As List(Of bnMOBBasis.cls_Auftrag)

        ' Exclusive mode: the checks below run only when the setting equals exactly 1; any other
        ' value allows times on several orders in parallel.
        If objSettings.ArbZtNurEineLaufend = 1 Then
            myAuftraege = New List(Of bnMOBBasis.cls_Auftrag)
            myAuftraege = getAuftraege(0, 0, -1, Nothing, 0)
            For Each myTmpAuftrag In myAuftraege
                ' The current order is skipped by ID, so its own status never blocks its own
                ' start.
                If Not myTmpAuftrag.ID = myAuftrag.ID Then
                    ' Paused and set-up states count as occupied too, so a merely paused other
                    ' order still blocks this start.
                    If myTmpAuftrag.MOBStatus = MontAuftragMOBStatus.azt_lauft Or
                        myTmpAuftrag.MOBStatus = MontAuftragMOBStatus.azt_pause Or
                        myTmpAuftrag.MOBStatus = MontAuftragMOBStatus.azt_aufgebaut Then
                        MessageBox.Show("Sie können die Zeit bei diesem Auftrag aktuell nicht starten, da noch ein anderer Auftrag mit laufender Zeit existiert (" & myTmpAuftrag.Montageauftragsnummer & ")" & vbCrLf &
                                        "Es wurde via Einstellung im Hauptsystem untersagt, das die Zeit bei 2 Aufträgen parallel läuft.",
                                        "Zeit eines anderen Auftrages läuft noch",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Next

            ' Second query with filter 3 and status azt_lauft; any hit blocks the start, and the
            ' hits are reported to the user as running Tagesberichte.
            myTagesberichte = getAuftraege(3, MontAuftragMOBStatus.azt_lauft, -1, "", 0)
            If myTagesberichte.Count > 0 Then
                Dim sTmp As String = ""
                For Each myTmpAuftrag In myTagesberichte
                    If Not myTmpAuftrag.ID = myAuftrag.ID Then
                        ' Collects order number and process number of each hit other than the
                        ' current order, e.g. "4711 / 12 " per entry, for the message text.
                        sTmp = sTmp & myTmpAuftrag.Montageauftragsnummer & " / " & myTmpAuftrag.VorgangsNr & " "
                    End If
                Next

                MessageBox.Show("Sie können die Zeit bei diesem Auftrag aktuell nicht starten, da noch ein anderer Auftrag (Tagesbericht) mit laufender Zeit existiert (" & sTmp & ")" & vbCrLf &
                                "Es wurde via Einstellung im Hauptsystem untersagt, das die Zeit bei 2 Aufträgen parallel läuft.",
                                "Zeit eines anderen Auftrages läuft noch",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Returns before any log is written, so a blocked start changes nothing.
                Exit Sub
            End If
        End If

        ' Only the montage_geoeffnet case and the azt2 cases whose setting is immer set this flag;
        ' every other path leaves the appointment unchanged.
        bTerminAnpassen = False
        Select Case myAuftrag.MOBStatus
            Case bnMOBBasis.clsFunctions.MontAuftragMOBStatus.montage_geoeffnet
                ' First start from an opened order logs azt_start; only if that insert succeeds is
                ' the automatic time record created and the appointment adjustment allowed.
                If bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_start, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "") Then
                    ' Read right after the insert so the newest log entry is the one just written;
                    ' the automatic time record is bound to it, so no other log may be written in
                    ' between.
                    Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                    ' Creates the automatic time record with the monteur's personnel number and
                    ' name, the default Lohnart ID and the default KoArt taken from the settings.
                    bnMOBBasis.clsFunctions.insertAuftragAZtAutoLog(tmpAuftragLog, objSettings.ALVEDORMonteurPersonalNr, objSettings.ALVEDORMonteurName,
                                                                    bnMOBBasis.clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID, objSettings.ALVEDORUserID, objSettings, 1, "(AZt.) ", 0, 0, objSettings.ArbZtKoArtDefault, myAuftrag.MontageauftragsART, iHistoryDaten)

                    bTerminAnpassen = True
                End If
            Case bnMOBBasis.clsFunctions.MontAuftragMOBStatus.azt_weitermachen
                ' Restart from azt_weitermachen logs azt_restart; its return value is not checked,
                ' so the automatic record is created either way, and no appointment adjustment
                ' follows.
                bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_restart, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                bnMOBBasis.clsFunctions.insertAuftragAZtAutoLog(tmpAuftragLog, objSettings.ALVEDORMonteurPersonalNr, objSettings.ALVEDORMonteurName,
                                                                bnMOBBasis.clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID, objSettings.ALVEDORUserID, objSettings, 1, "(AZt.) ", 0, 0, objSettings.ArbZtKoArtDefault, myAuftrag.MontageauftragsART, iHistoryDaten)
            Case bnMOBBasis.clsFunctions.MontAuftragMOBStatus.montage_aufgebaut
                ' A set-up order gets the same start logging as an opened one, but never an
                ' appointment adjustment.
                If bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_start, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "") Then
                    Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                    bnMOBBasis.clsFunctions.insertAuftragAZtAutoLog(tmpAuftragLog, objSettings.ALVEDORMonteurPersonalNr, objSettings.ALVEDORMonteurName,
                                                                    bnMOBBasis.clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID, objSettings.ALVEDORUserID, objSettings, 1, "(AZt.) ", 0, 0, objSettings.ArbZtKoArtDefault, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            Case bnMOBBasis.clsFunctions.MontAuftragMOBStatus.azt2_aufgebaut
                If bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_start, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "") Then
                    Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                    bnMOBBasis.clsFunctions.insertAuftragAZtAutoLog(tmpAuftragLog, objSettings.ALVEDORMonteurPersonalNr, objSettings.ALVEDORMonteurName,
                                                                    bnMOBBasis.clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID, objSettings.ALVEDORUserID, objSettings, 1, "(AZt.) ", 0, 0, objSettings.ArbZtKoArtDefault, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' For this status the adjustment is governed by Zeit1Terminanpassung; only the
                    ' value immer enables it.
                    If objSettings.Zeit1Terminanpassung = bnMOBBasis.clsSettings.ZeitTerminanpassungsART.immer Then bTerminAnpassen = True
                End If
            Case bnMOBBasis.clsFunctions.MontAuftragMOBStatus.azt2_pause
                If bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_start, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "") Then
                    Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                    bnMOBBasis.clsFunctions.insertAuftragAZtAutoLog(tmpAuftragLog, objSettings.ALVEDORMonteurPersonalNr, objSettings.ALVEDORMonteurName,
                                                                bnMOBBasis.clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID, objSettings.ALVEDORUserID, objSettings, 1, "(AZt.) ", 0, 0, objSettings.ArbZtKoArtDefault, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' The paused second-time status uses Zeit2Terminanpassung instead, again only
                    ' with the value immer.
                    If objSettings.Zeit2Terminanpassung = bnMOBBasis.clsSettings.ZeitTerminanpassungsART.immer Then bTerminAnpassen = True
                End If
            Case Else
                bTerminAnpassen = False   'Zeit läuft nicht oder ist abgeschlossen -> keine Terminanpassung durchführen
        End Select
        If bTerminAnpassen Then

            Dim bTermin_eigen_update As Boolean = False
            ' ask prompts the user, yes updates without asking, no and any other value skip the
            ' update.
            Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
                Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.ask
                    If MessageBox.Show("Der Termin-Anfangszeitpunkt kann nun mit dem Beginn der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?", "Termin anpassen ?",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        bTermin_eigen_update = True
                    End If
                Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.no
                Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.yes
                    bTermin_eigen_update = True
            End Select

            If bTermin_eigen_update Then

                ' TerminId > 0 means a separate appointment record; -1 means the times are stored
                ' on the order itself; 0 or any other value updates nothing.
                If myAuftrag.TerminId > 0 Then
                    Dim myTermin As bnMOBBasis.cls_Termin = bnMOBBasis.clsFunctions.getTermin(myAuftrag.TerminId)
                    If Not myTermin Is Nothing Then
                        ' Keeps the appointment's length and moves it to start now: 08:00–10:00
                        ' started at 09:15 becomes 09:15–11:15.
                        Dim tdiff As TimeSpan = myTermin.TerminBis - myTermin.TerminVon
                        myTermin.TerminVon = DateTime.Now
                        myTermin.TerminBis = myTermin.TerminVon + tdiff
                        ' A negative stored length (Bis before Von) would put the end before the
                        ' new start; the end is then clamped to the start.
                        If myTermin.TerminVon > myTermin.TerminBis Then myTermin.TerminBis = myTermin.TerminVon

                        ' Status, edit time and edit user are all set before the single
                        ' updateTermin call writes the record back.
                        myTermin.Status = "2"
                        myTermin.Editdate = DateTime.Now
                        myTermin.Edituser = objSettings.ALVEDORUserID
                        bnMOBBasis.clsFunctions.updateTermin(myTermin)
                    End If

                ElseIf myAuftrag.TerminId = -1 Then 'Auftrag-Terminuhrzeit updaten
                    ' Same shift for the order's own times: Termin 13:00 to TerminBis 14:30,
                    ' started at 15:10, gives 15:10 to 16:40; a negative length is clamped just
                    ' below.
                    Dim tdiff As TimeSpan = myAuftrag.TerminBis - myAuftrag.Termin
                    Dim uhrzeitVon As DateTime = DateTime.Now
                    Dim uhrzeitBIS As DateTime = uhrzeitVon + tdiff
                    If uhrzeitVon > uhrzeitBIS Then uhrzeitBIS = uhrzeitVon

                    bnMOBBasis.clsFunctions.updateAuftragTermin(myAuftrag.ID, uhrzeitVon, uhrzeitBIS, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Pauses running time. Only an order in azt_lauft is affected; every other status returns at
    ''' once, without the appointment prompt. A pause log is written, then the automatic record
    ''' bound to the newest log entry is updated.
    ''' </summary>
    Private Sub AZt_Pausieren()
        Dim bOK As Boolean = True
        Dim bTerminAnpassen As Boolean

        'AZt-Status updaten:
        Select Case myAuftrag.MOBStatus
            Case bnMOBBasis.clsFunctions.MontAuftragMOBStatus.azt_lauft
                bOK = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_pause,
                                     myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                If bOK Then
                    Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' Updates the automatic record tied to the just-written pause log; this runs
                    ' only if the log insert reported success.
                    bOK = bnMOBBasis.clsFunctions.updateAuftragAZtAutoLog(tmpAuftragLog, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If

            Case Else
                Exit Sub   'Zeit läuft nicht -> keine Aktion notwendig
        End Select

        ' From here on only the appointment's status is changed; its start and end times stay as
        ' they are.
        bTerminAnpassen = False

        Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
            Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.ask
                If MessageBox.Show("Der Termin-Status kann ebenfalls auf 'unterbrochen' gesetzt werden. Wollen Sie dies nun dürchführen ?", "Termin anpassen ?",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    bTerminAnpassen = True
                End If
            Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.no
            Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.yes
                bTerminAnpassen = True
        End Select

        If bTerminAnpassen Then

            ' Only a separate appointment record (TerminId > 0) receives the new status; orders
            ' carrying their own times are left unchanged.
            If myAuftrag.TerminId > 0 Then
                Dim myTermin As bnMOBBasis.cls_Termin = bnMOBBasis.clsFunctions.getTermin(myAuftrag.TerminId)
                If Not myTermin Is Nothing Then
                    myTermin.Status = "3"
                    myTermin.Editdate = DateTime.Now
                    myTermin.Edituser = objSettings.ALVEDORUserID
                    bnMOBBasis.clsFunctions.updateTermin(myTermin)
                End If

            ElseIf myAuftrag.TerminId = -1 Then 'Terminstatus kann nicht geupdated werden ...
            End If

        End If

    End Sub

    ''' <summary>
    ''' Stops working time. From azt_lauft it writes a stop log and updates the bound automatic
    ''' record; from azt_weitermachen it writes only the stop log; in any other status no log is
    ''' written. The appointment prompt follows in all cases, and the header display is refreshed
    ''' only when an adjustment is chosen.
    ''' </summary>
    Private Sub AZt_Beenden()
        Dim bOK As Boolean = True
        Dim bTerminAnpassen As Boolean

        'Log-and-Felder schreiben:
        If myAuftrag.MOBStatus = MontAuftragMOBStatus.azt_lauft Then
            bOK = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_stop,
                                                           myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
            If bOK Then
                Dim tmpAuftragLog As bnMOBBasis.cls_AuftragLog = bnMOBBasis.clsFunctions.getAuftragLogLetzter(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                bOK = bnMOBBasis.clsFunctions.updateAuftragAZtAutoLog(tmpAuftragLog, myAuftrag.MontageauftragsART, iHistoryDaten)
            End If
        ElseIf myAuftrag.MOBStatus = MontAuftragMOBStatus.azt_weitermachen Then
            ' For this status only the stop log is written; the automatic time record is left as
            ' it is.
            bOK = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.azt_stop,
                                                           myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
        End If

        ' The appointment decision below does not depend on which log branch ran or whether it
        ' succeeded.
        bTerminAnpassen = False

        Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
            Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.ask
                If MessageBox.Show("Der Termin-Endzeitpunkt kann nun mit dem Ende der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?", "Termin anpassen ?",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    bTerminAnpassen = True
                End If
            Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.no
            Case bnMOBBasis.clsSettings.enumAllgTerminDurchAZtAktionAnpassen.yes
                bTerminAnpassen = True
        End Select

        If bTerminAnpassen Then

            If myAuftrag.TerminId > 0 Then
                Dim myTermin As bnMOBBasis.cls_Termin = bnMOBBasis.clsFunctions.getTermin(myAuftrag.TerminId)
                If Not myTermin Is Nothing Then
                    ' The end is set to now; if now lies before the planned start, the start is
                    ' pulled back to now so the range never inverts, e.g. 14:00–16:00 stopped at
                    ' 11:30 becomes 11:30–11:30.
                    myTermin.TerminBis = DateTime.Now
                    If myTermin.TerminBis < myTermin.TerminVon Then myTermin.TerminVon = myTermin.TerminBis

                    myTermin.Status = "4"
                    myTermin.Editdate = DateTime.Now
                    myTermin.Edituser = objSettings.ALVEDORUserID
                    bnMOBBasis.clsFunctions.updateTermin(myTermin)
                End If

            ElseIf myAuftrag.TerminId = -1 Then 'Auftrag-Terminuhrzeit updaten
                ' The start passed on is the earlier of myAuftrag.Termin and now, the end is now:
                ' Termin 08:00 stopped at 11:30 gives 08:00–11:30; Termin 14:00 stopped at 11:30
                ' gives 11:30–11:30. Note that uhrzeitBIS goes in as start and uhrzeitVon as end.
                Dim uhrzeitVon As DateTime = DateTime.Now
                Dim uhrzeitBIS As DateTime = myAuftrag.Termin
                If uhrzeitVon < uhrzeitBIS Then uhrzeitBIS = uhrzeitVon

                bnMOBBasis.clsFunctions.updateAuftragTermin(myAuftrag.ID, uhrzeitBIS, uhrzeitVon, myAuftrag.MontageauftragsART, iHistoryDaten)
            End If

            ' Refreshes the header so the changed appointment shows; not called when no adjustment
            ' was made.
            AktualisiereKopfdatenAnzeige()
        End If
    End Sub

#Region "Erfassungshilfe"
    ''' <summary>
    ''' Toggles the capture-help panel: showing it shrinks the grid by the panel's height, hiding
    ''' gives that height back, so the grid returns to its size as long as the panel height does not
    ''' change while shown.
    ''' </summary>
    Private Sub but_Erfassungshilfe_Click(sender As Object, e As EventArgs) Handles but_Erfassungshilfe.Click
        If Not gb_ArbeitszeitErfassungshilfe.Visible Then
            Grid_Arbeitszeit.Height -= gb_ArbeitszeitErfassungshilfe.Height
            gb_ArbeitszeitErfassungshilfe.Visible = True
        Else
            Grid_Arbeitszeit.Height += gb_ArbeitszeitErfassungshilfe.Height
            gb_ArbeitszeitErfassungshilfe.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Receives times from the capture help. With vorloeschen all existing times of the order are
    ''' deleted first, so the list replaces them; otherwise the list is added to them. Each entry is
    ''' inserted with the order's type and history flag, and the time view is reloaded once at the
    ''' end.
    ''' </summary>
    Private Sub _erfassungshilfe_UebernahmeArbeitszeiten(arbeitszeiten As List(Of bnMOBBasis.cls_Arbeitszeit), vorloeschen As Boolean) Handles _erfassungshilfe.UebernahmeArbeitszeiten
        If vorloeschen Then
            deleteAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
        End If

        For Each zeit In arbeitszeiten
            insertAuftragAZt(zeit, myAuftrag.MontageauftragsART, iHistoryDaten)
        Next
        AktualisiereAZt()
    End Sub
#End Region


#Region "Wartungsmessdaten"
    ''' <summary>
    ''' Builds a text table of measurement records and appends it to myDruckvariable, which is never
    ''' cleared here, so earlier content is kept in front. Every row has 54 cells: Art, Datum,
    ''' Benutzer, 50 values, Beschreibung. All parameters are ByRef, but only myDruckvariable is
    ''' changed.
    ''' </summary>
    Private Sub MessdatenDruckVariablenErstellen(ByRef oArtMessung As bnMOBBasis.cls_W2MessdatenArten, ByRef myWartungMessdaten As List(Of bnMOBBasis.cls_W2Messdaten), ByRef myDruckvariable As String)
        Dim allInfo As List(Of List(Of String)) = New List(Of List(Of String))
        Dim lstTmpLine As List(Of String)

        ' With a measurement type the header uses its 50 value names; without one, the generic
        ' labels Wert 01 to Wert 50 keep the same column count.
        If Not oArtMessung Is Nothing Then
            lstTmpLine = New List(Of String)
            lstTmpLine.Add("Art")
            lstTmpLine.Add("Datum")
            lstTmpLine.Add("Benutzer")
            lstTmpLine.Add(oArtMessung.MesswertTyp01)
            lstTmpLine.Add(oArtMessung.MesswertTyp02)
            lstTmpLine.Add(oArtMessung.MesswertTyp03)
            lstTmpLine.Add(oArtMessung.MesswertTyp04)
            lstTmpLine.Add(oArtMessung.MesswertTyp05)
            lstTmpLine.Add(oArtMessung.MesswertTyp06)
            lstTmpLine.Add(oArtMessung.MesswertTyp07)
            lstTmpLine.Add(oArtMessung.MesswertTyp08)
            lstTmpLine.Add(oArtMessung.MesswertTyp09)
            lstTmpLine.Add(oArtMessung.MesswertTyp10)
            lstTmpLine.Add(oArtMessung.MesswertTyp11)
            lstTmpLine.Add(oArtMessung.MesswertTyp12)
            lstTmpLine.Add(oArtMessung.MesswertTyp13)
            lstTmpLine.Add(oArtMessung.MesswertTyp14)
            lstTmpLine.Add(oArtMessung.MesswertTyp15)
            lstTmpLine.Add(oArtMessung.MesswertTyp16)
            lstTmpLine.Add(oArtMessung.MesswertTyp17)
            lstTmpLine.Add(oArtMessung.MesswertTyp18)
            lstTmpLine.Add(oArtMessung.MesswertTyp19)
            lstTmpLine.Add(oArtMessung.MesswertTyp20)
            lstTmpLine.Add(oArtMessung.MesswertTyp21)
            lstTmpLine.Add(oArtMessung.MesswertTyp22)
            lstTmpLine.Add(oArtMessung.MesswertTyp23)
            lstTmpLine.Add(oArtMessung.MesswertTyp24)
            lstTmpLine.Add(oArtMessung.MesswertTyp25)
            lstTmpLine.Add(oArtMessung.MesswertTyp26)
            lstTmpLine.Add(oArtMessung.MesswertTyp27)
            lstTmpLine.Add(oArtMessung.MesswertTyp28)
            lstTmpLine.Add(oArtMessung.MesswertTyp29)
            lstTmpLine.Add(oArtMessung.MesswertTyp30)
            lstTmpLine.Add(oArtMessung.MesswertTyp31)
            lstTmpLine.Add(oArtMessung.MesswertTyp32)
            lstTmpLine.Add(oArtMessung.MesswertTyp33)
            lstTmpLine.Add(oArtMessung.MesswertTyp34)
            lstTmpLine.Add(oArtMessung.MesswertTyp35)
            lstTmpLine.Add(oArtMessung.MesswertTyp36)
            lstTmpLine.Add(oArtMessung.MesswertTyp37)
            lstTmpLine.Add(oArtMessung.MesswertTyp38)
            lstTmpLine.Add(oArtMessung.MesswertTyp39)
            lstTmpLine.Add(oArtMessung.MesswertTyp40)
            lstTmpLine.Add(oArtMessung.MesswertTyp41)
            lstTmpLine.Add(oArtMessung.MesswertTyp42)
            lstTmpLine.Add(oArtMessung.MesswertTyp43)
            lstTmpLine.Add(oArtMessung.MesswertTyp44)
            lstTmpLine.Add(oArtMessung.MesswertTyp45)
            lstTmpLine.Add(oArtMessung.MesswertTyp46)
            lstTmpLine.Add(oArtMessung.MesswertTyp47)
            lstTmpLine.Add(oArtMessung.MesswertTyp48)
            lstTmpLine.Add(oArtMessung.MesswertTyp49)
            lstTmpLine.Add(oArtMessung.MesswertTyp50)
            lstTmpLine.Add("Beschreibung")
            allInfo.Add(lstTmpLine)

        Else
            lstTmpLine = New List(Of String)
            lstTmpLine.Add("Art")
            lstTmpLine.Add("Datum")
            lstTmpLine.Add("Benutzer")
            lstTmpLine.Add("Wert 01")
            lstTmpLine.Add("Wert 02")
            lstTmpLine.Add("Wert 03")
            lstTmpLine.Add("Wert 04")
            lstTmpLine.Add("Wert 05")
            lstTmpLine.Add("Wert 06")
            lstTmpLine.Add("Wert 07")
            lstTmpLine.Add("Wert 08")
            lstTmpLine.Add("Wert 09")
            lstTmpLine.Add("Wert 10")
            lstTmpLine.Add("Wert 11")
            lstTmpLine.Add("Wert 12")
            lstTmpLine.Add("Wert 13")
            lstTmpLine.Add("Wert 14")
            lstTmpLine.Add("Wert 15")
            lstTmpLine.Add("Wert 16")
            lstTmpLine.Add("Wert 17")
            lstTmpLine.Add("Wert 18")
            lstTmpLine.Add("Wert 19")
            lstTmpLine.Add("Wert 20")
            lstTmpLine.Add("Wert 21")
            lstTmpLine.Add("Wert 22")
            lstTmpLine.Add("Wert 23")
            lstTmpLine.Add("Wert 24")
            lstTmpLine.Add("Wert 25")
            lstTmpLine.Add("Wert 26")
            lstTmpLine.Add("Wert 27")
            lstTmpLine.Add("Wert 28")
            lstTmpLine.Add("Wert 29")
            lstTmpLine.Add("Wert 30")
            lstTmpLine.Add("Wert 31")
            lstTmpLine.Add("Wert 32")
            lstTmpLine.Add("Wert 33")
            lstTmpLine.Add("Wert 34")
            lstTmpLine.Add("Wert 35")
            lstTmpLine.Add("Wert 36")
            lstTmpLine.Add("Wert 37")
            lstTmpLine.Add("Wert 38")
            lstTmpLine.Add("Wert 39")
            lstTmpLine.Add("Wert 40")
            lstTmpLine.Add("Wert 41")
            lstTmpLine.Add("Wert 42")
            lstTmpLine.Add("Wert 43")
            lstTmpLine.Add("Wert 44")
            lstTmpLine.Add("Wert 45")
            lstTmpLine.Add("Wert 46")
            lstTmpLine.Add("Wert 47")
            lstTmpLine.Add("Wert 48")
            lstTmpLine.Add("Wert 49")
            lstTmpLine.Add("Wert 50")
            lstTmpLine.Add("Beschreibung")
            allInfo.Add(lstTmpLine)
        End If

        ' A Nothing list yields a header-only table; otherwise one row per record follows, in list
        ' order.
        If Not myWartungMessdaten Is Nothing Then
            For Each myMessdatum As bnMOBBasis.cls_W2Messdaten In myWartungMessdaten
                lstTmpLine = New List(Of String)
                ' Only Art is trimmed; the date cell is always 10 characters in dd.MM.yyyy form.
                lstTmpLine.Add(Trim(myMessdatum.Art))
                lstTmpLine.Add(myMessdatum.Datum.ToString("dd.MM.yyyy"))
                lstTmpLine.Add(myMessdatum.Benutzer)
                lstTmpLine.Add(myMessdatum.Messwert01)
                lstTmpLine.Add(myMessdatum.Messwert02)
                lstTmpLine.Add(myMessdatum.Messwert03)
                lstTmpLine.Add(myMessdatum.Messwert04)
                lstTmpLine.Add(myMessdatum.Messwert05)
                lstTmpLine.Add(myMessdatum.Messwert06)
                lstTmpLine.Add(myMessdatum.Messwert07)
                lstTmpLine.Add(myMessdatum.Messwert08)
                lstTmpLine.Add(myMessdatum.Messwert09)
                lstTmpLine.Add(myMessdatum.Messwert10)
                lstTmpLine.Add(myMessdatum.Messwert11)
                lstTmpLine.Add(myMessdatum.Messwert12)
                lstTmpLine.Add(myMessdatum.Messwert13)
                lstTmpLine.Add(myMessdatum.Messwert14)
                lstTmpLine.Add(myMessdatum.Messwert15)
                lstTmpLine.Add(myMessdatum.Messwert16)
                lstTmpLine.Add(myMessdatum.Messwert17)
                lstTmpLine.Add(myMessdatum.Messwert18)
                lstTmpLine.Add(myMessdatum.Messwert19)
                lstTmpLine.Add(myMessdatum.Messwert20)
                lstTmpLine.Add(myMessdatum.Messwert21)
                lstTmpLine.Add(myMessdatum.Messwert22)
                lstTmpLine.Add(myMessdatum.Messwert23)
                lstTmpLine.Add(myMessdatum.Messwert24)
                lstTmpLine.Add(myMessdatum.Messwert25)
                lstTmpLine.Add(myMessdatum.Messwert26)
                lstTmpLine.Add(myMessdatum.Messwert27)
                lstTmpLine.Add(myMessdatum.Messwert28)
                lstTmpLine.Add(myMessdatum.Messwert29)
                lstTmpLine.Add(myMessdatum.Messwert30)
                lstTmpLine.Add(myMessdatum.Messwert31)
                lstTmpLine.Add(myMessdatum.Messwert32)
                lstTmpLine.Add(myMessdatum.Messwert33)
                lstTmpLine.Add(myMessdatum.Messwert34)
                lstTmpLine.Add(myMessdatum.Messwert35)
                lstTmpLine.Add(myMessdatum.Messwert36)
                lstTmpLine.Add(myMessdatum.Messwert37)
                lstTmpLine.Add(myMessdatum.Messwert38)
                lstTmpLine.Add(myMessdatum.Messwert39)
                lstTmpLine.Add(myMessdatum.Messwert40)
                lstTmpLine.Add(myMessdatum.Messwert41)
                lstTmpLine.Add(myMessdatum.Messwert42)
                lstTmpLine.Add(myMessdatum.Messwert43)
                lstTmpLine.Add(myMessdatum.Messwert44)
                lstTmpLine.Add(myMessdatum.Messwert45)
                lstTmpLine.Add(myMessdatum.Messwert46)
                lstTmpLine.Add(myMessdatum.Messwert47)
                lstTmpLine.Add(myMessdatum.Messwert48)
                lstTmpLine.Add(myMessdatum.Messwert49)
                lstTmpLine.Add(myMessdatum.Messwert50)
                lstTmpLine.Add(myMessdatum.Beschreibung)
                allInfo.Add(lstTmpLine)
            Next
        End If

        ' One width slot per header cell; the header row is always added first, so allInfo(0) is
        ' present even when there are no records.
        Dim MaxSpacing As List(Of Integer) = New List(Of Integer)
        For j As Integer = 0 To allInfo(0).Count() - 1
            MaxSpacing.Add(0)
        Next

        For Each Line As List(Of String) In allInfo
            Dim iTmp As Integer = 0
            For Each Spalte As String In Line
                ' Width becomes the longest cell length + 1 over header and data rows, e.g. "Art"
                ' and "Druck" in the first column give 6. Length is read on every cell, so no cell
                ' may be Nothing, and no row may be longer than the header.
                If MaxSpacing(iTmp) < Spalte.Length + 1 Then MaxSpacing(iTmp) = Spalte.Length + 1
                iTmp += 1
            Next
        Next
        For Each Line As List(Of String) In allInfo
            ' Fixed-width mode pads each cell via StringLeerAuffüllen to its column width plus one
            ' (7 for the width 6 above), with that width passed as a string.
            If Not bDruckSeparatorAktiv Then
                Dim iTmp As Integer = 0
                For Each Spalte As String In Line
                    myDruckvariable &= StringLeerAuffüllen(Spalte, CStr(MaxSpacing(iTmp) + 1), True)
                    iTmp += 1
                Next
                myDruckvariable &= vbCrLf
            Else
                ' Separator mode ignores the widths; every cell ends with "|", and any "|" inside
                ' a value becomes "/" so it cannot add a column.
                For Each Spalte As String In Line
                    myDruckvariable &= Spalte.Replace("|", "/") & "|"
                Next
                myDruckvariable &= vbCrLf
            End If
        Next

    End Sub

#End Region


End Class
