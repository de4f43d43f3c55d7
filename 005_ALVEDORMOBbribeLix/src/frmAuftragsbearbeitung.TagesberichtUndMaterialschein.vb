' Builds the in-memory daily report (Tagesbericht) for the current order, and exports the material
' pickup slip (Materialschein) as a PDF through List & Label. InitTagesbericht fills the report
' header from the first four order positions. It then adds one row per time entry of the order
' and, when matching Regie entries exist, a heading row, those entries and two sum rows. The print
' routine reloads the order and its positions into the form's myAuftrag and myPositionen, which
' InitTagesbericht also reads, then writes the bundled template to the temp folder and exports it.
' Only order type 0 is exported.
Imports System.Data.Common
Imports ALVEDOR.MOB.melriTix.Native
Imports ALVEDOR.MOB.melriTix.cls_Auftrag
Imports ALVEDOR.MOB.melriTix.cls_Positionen
Imports ALVEDOR.MOB.melriTix.SQLite
Imports ALVEDOR.MOB.melriTix.cls_Fotogruppe
Imports ALVEDOR.MOB.melriTix.cls_Fotoliste
Imports ALVEDOR.MOB.melriTix


Imports ALVEDOR.MOB.melriTix.cls_Position_Auftrag
Imports System.Environment
Imports ALVEDOR.MOB.melriTix.cls_Adressen


Imports evrilix.ListLabel25
Imports ALVEDOR.MOB.melriTix.cls_Textbaustein
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.cls_Arbeitszeit
Imports ALVEDOR.MOB.melriTix.cls_Regiebericht
Imports System.Linq
Imports System.Drawing
Imports ALVEDOR.MOB.melriTix.cls_Fotos

#If Not XAMARIN = True Then
Imports STPadLibNet
#End If


Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Declarations"

#Region "Showdialog"

#End Region

#End Region

#Region "Properties"
#End Region

#Region "Methods"

#End Region

#Region "Tagesbericht"

    ''' <summary>
    ''' Replaces any earlier report with a fresh one, so each call rebuilds it from the current
    ''' myPositionen and myAuftrag. Rows are appended to Datenzeilen in display order: the order's
    ''' own time entries first, then the Regie block.
    ''' </summary>
    Private Sub InitTagesbericht()
        ' Tagesbericht initialisieren
        Me._myTagesbericht = New _00_Klassen_Allgemein.Tagesbericht()
        Me._myTagesbericht.Datenzeilen = New List(Of _00_Klassen_Allgemein.Tagesberichtzeile)()

        ' ÜBERSCHRIFT
        If Not Me.myPositionen Is Nothing Then
            ' Positions are mapped by index: 0 to weather, 1 to temperature, 2 to site-management
            ' instruction, 3 to Regie work text. With only two positions, just Wetter and
            ' Temperatur are set, and Regiearbeiten keeps its default, which the Regie filter
            ' below then receives.
            If Me.myPositionen.oPositionen.Count > 0 Then
                ' Daten aus Positionen abrufen
                Me._myTagesbericht.Wetter = Me.myPositionen.oPositionen(0).PosLText
                If Me.myPositionen.oPositionen.Count > 1 Then Me._myTagesbericht.Temperatur = Me.myPositionen.oPositionen(1).PosLText
                If Me.myPositionen.oPositionen.Count > 2 Then Me._myTagesbericht.AnordnungFachbauleitung = Me.myPositionen.oPositionen(2).PosLText
                If Me.myPositionen.oPositionen.Count > 3 Then Me._myTagesbericht.Regiearbeiten = Me.myPositionen.oPositionen(3).PosLText

            End If
        End If


        ' ARBEITSZEITEN

        Dim lAZ As List(Of cls_Arbeitszeit)
        ' Everything below, the Regie block included, runs only if this lookup returns a list;
        ' with Nothing the report keeps its header and has no rows.
        lAZ = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
        If Not lAZ Is Nothing Then
            ' Anzahl Beschäftigte, produktive/gesamte Arbeitszeit
            Dim lPersonalnr As New List(Of Integer)
            Dim decAZtenGesamtProduktiv As Decimal = 0
            Dim decAZtenGesamt As Decimal = 0
            ' Only entries whose wage type has VerarbMerker 0 are counted. Each person is counted
            ' once, however many entries they have, and unproductive wage types add to the total
            ' but not to the productive total. Example: person 7 with 4 h productive and 1 h
            ' unproductive, plus person 9 with 3 h productive, gives 2 employees, 8 h total and 7
            ' h productive.
            For Each oAZ As cls_Arbeitszeit In lAZ
                Dim oART As cls_Lohnart = clsFunctions.getLohnart(oAZ.Lohnart)
                If oART.VerarbMerker = 0 Then
                    If Not lPersonalnr.Contains(oAZ.PersonalNr) Then
                        lPersonalnr.Add(oAZ.PersonalNr)
                    End If
                    decAZtenGesamt += oAZ.StdBzwAnzahl
                    If oART.Unproduktiv = False Then
                        decAZtenGesamtProduktiv += oAZ.StdBzwAnzahl
                    End If
                End If
                oART = Nothing

            Next
            Me._myTagesbericht.AnzahlBeschaeftigte = lPersonalnr.Count
            Me._myTagesbericht.GesamtArbeitszeitProduktiv = decAZtenGesamtProduktiv
            Me._myTagesbericht.GesamtArbeitszeit = decAZtenGesamt

            ' Arbeitszeiten
            For Each oAZ As cls_Arbeitszeit In lAZ
                ' One row per entry, pairing the entry with its wage type and fitter; entries with
                ' another VerarbMerker get no row, which matches the sums above.
                Dim oTB As New _00_Klassen_Allgemein.Tagesberichtzeile()

                ' Lohnart
                oTB.Lohnart = getLohnart(oAZ.Lohnart)
                ' Personal
                oTB.Personal = getMonteur(oAZ.PersonalNr)
                ' Arbeitszeit
                If oTB.Lohnart.VerarbMerker = 0 Then
                    oTB.Arbeitszeit = oAZ
                    Me._myTagesbericht.Datenzeilen.Add(oTB)
                End If
                oTB = Nothing
            Next

            ' -----------------------------------------------------------------------------
            ' Regieberichte verarbeiten, wenn im Auftrag eingetragen
            ' -----------------------------------------------------------------------------
            Dim strRegiearbeiten As String = ""

            ' Regiereport-Zeiten laden
            ' 1. nach Regiereport-Nr.:
            Dim lRegieAZten As New List(Of cls_Arbeitszeit)
            ' Regie entries come from three queries on the same VorgangsNr and Wiedervorlage
            ' value, differing only in the last two arguments: (0,0), (4,0) and (0,1).
            ' lRegieAZtemp is reused as the buffer for the third query.
            Dim lRegieAZtemp As List(Of cls_Arbeitszeit)

            ' Fall Regietag: Zuordnung + Regieberichtnummer nicht gesetzt
            lRegieAZtemp = getAuftragAZten(1, Me.myAuftrag.VorgangsNr, Me.myAuftrag.Wiedervorlage, Me.myAuftrag.Wiedervorlage, 0, 0)
            lRegieAZtemp.AddRange(getAuftragAZten(1, Me.myAuftrag.VorgangsNr, Me.myAuftrag.Wiedervorlage, Me.myAuftrag.Wiedervorlage, 4, 0))

            For Each oAZ As cls_Arbeitszeit In lRegieAZtemp
                ' An entry counts only if its order number stands on its own in the Regiearbeiten
                ' text, not as part of a longer number, and its Lohnart has VerarbMerker 0.
                If (IstRegieberichtAusgewaehlt(Me._myTagesbericht.Regiearbeiten, oAZ.tempMontageauftragsNr) And (getLohnart(oAZ.Lohnart).VerarbMerker = 0)) Then
                    lRegieAZten.Add(oAZ)
                End If

            Next
            lRegieAZtemp.Clear()

            lRegieAZtemp = getAuftragAZten(1, Me.myAuftrag.VorgangsNr, Me.myAuftrag.Wiedervorlage, Me.myAuftrag.Wiedervorlage, 0, 1)

            For Each oAZ As cls_Arbeitszeit In lRegieAZtemp
                If (IstRegieberichtAusgewaehlt(Me._myTagesbericht.Regiearbeiten, oAZ.tempMontageauftragsNr) And (getLohnart(oAZ.Lohnart).VerarbMerker = 0)) Then
                    lRegieAZten.Add(oAZ)
                End If

            Next


            ' The Regie block is added only if at least one entry passed the filter, so reports
            ' without selected Regie reports get no heading or sum rows.
            If lRegieAZten.Count > 0 Then
                Dim decAZten As Decimal = 0
                ' Heading row: a wage type with ID 0 and an empty label, a fitter with PersonalNr
                ' 0 whose name holds the caption, and a time entry with both dates set to
                ' DateTime.MinValue and no hours assigned.
                Dim oTB As New _00_Klassen_Allgemein.Tagesberichtzeile()
                Dim art As New cls_Lohnart()
                art.LohnartID = 0
                art.Beschriftung = ""
                oTB.Lohnart = art
                Dim monti As New cls_Monteur()
                monti.PersonalNr = 0
                monti.Name = "Zusätzlich aus Regieberichten:"
                oTB.Personal = monti

                Dim myAZ As New cls_Arbeitszeit()
                myAZ.AutoLogDatumVon = DateTime.MinValue
                myAZ.AutoLogDatumBis = DateTime.MinValue
                oTB.Arbeitszeit = myAZ

                Me._myTagesbericht.Datenzeilen.Add(oTB)

                oTB = Nothing
                For Each oAZ As cls_Arbeitszeit In lRegieAZten
                    Dim otempTB As New _00_Klassen_Allgemein.Tagesberichtzeile()

                    ' Lohnart
                    otempTB.Lohnart = getLohnart(oAZ.Lohnart)
                    ' Personal
                    otempTB.Personal = getMonteur(oAZ.PersonalNr)
                    ' The source order number is appended to the fitter's name, e.g. " (R-17)", so
                    ' each Regie row shows which report it came from.
                    otempTB.Personal.Name += " (" & oAZ.tempMontageauftragsNr & ")"
                    ' Arbeitszeit
                    If otempTB.Lohnart.VerarbMerker = 0 Then
                        ' Only rows that are actually added count toward decAZten, so the Regie
                        ' sum below matches the listed rows.
                        otempTB.Arbeitszeit = oAZ
                        Me._myTagesbericht.Datenzeilen.Add(otempTB)

                        ' Arbeitszeiten summieren
                        decAZten += oAZ.StdBzwAnzahl
                    End If
                    otempTB = Nothing
                Next

                ' Gesamtsumme aller regielisten bildne
                ' ----------------------------------------
                oTB = New _00_Klassen_Allgemein.Tagesberichtzeile()
                ' First sum row, built the same way as the heading, but carrying decAZten: the
                ' hours of the Regie rows only.
                art = New cls_Lohnart()
                art.LohnartID = 0
                art.Beschriftung = ""
                oTB.Lohnart = art
                monti = New cls_Monteur()
                monti.PersonalNr = 0
                monti.Name = "Summe zusätzlich aus Regieberichten:"
                oTB.Personal = monti
                myAZ = New cls_Arbeitszeit()
                myAZ.AutoLogDatumVon = DateTime.MinValue
                myAZ.AutoLogDatumBis = DateTime.MinValue
                myAZ.StdBzwAnzahl = decAZten
                oTB.Arbeitszeit = myAZ
                Me._myTagesbericht.Datenzeilen.Add(oTB)
                oTB = Nothing
                ' ----------------------------------------

                ' Gesamtsumme alle arbeitszeiten
                oTB = New _00_Klassen_Allgemein.Tagesberichtzeile()
                ' The grand total adds the order's total hours decAZtenGesamt, not the productive
                ' hours, to the Regie hours, e.g. 16 h + 3.5 h = 19.5 h.
                art = New cls_Lohnart()
                art.LohnartID = 0
                art.Beschriftung = ""
                oTB.Lohnart = art
                monti = New cls_Monteur()
                monti.PersonalNr = 0
                monti.Name = "Summe incl. Regieberichten:"
                oTB.Personal = monti
                myAZ = New cls_Arbeitszeit()
                myAZ.AutoLogDatumVon = DateTime.MinValue
                myAZ.AutoLogDatumBis = DateTime.MinValue
                myAZ.StdBzwAnzahl = decAZten + decAZtenGesamt
                oTB.Arbeitszeit = myAZ
                Me._myTagesbericht.Datenzeilen.Add(oTB)
                oTB = Nothing

            End If
        End If

    End Sub

#End Region

#Region "Druck"

#Region "Eventhandler"
    Private Sub but_Abschluss_Drucken_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abschluss_Drucken.DoubleClick

    End Sub


#End Region

#End Region

#Region "Druck Materialschein"

    ''' <summary>
    ''' Only order type 0 leads to an export. Types 1 to 4 show the same message, and any other
    ''' value does nothing.
    ''' </summary>
    Private Sub but_Abschluss_DruckMaterialschein()
        If myAuftrag.MontageauftragsART = 0 Then


            ' Reloads the order and its positions so the export uses the stored data. This also
            ' replaces the form's shared myAuftrag and myPositionen.
            Me.myAuftrag = clsFunctions.getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, Me.iHistoryDaten)


            ' Positionen laden
            Me.myPositionen = getAuftragPositionen(Me.myAuftrag.Montageauftragsnummer, Me.myAuftrag.MontageauftragsART, Me.iHistoryDaten)
            ' Adressen aktualisieren
            ' ############################################################
            Me.aktualisiereDruckAdressen()

            ' Ausgabedatei
            ' ############################################################
            ' Verzeichnis
            Dim strOutpath As String = Environment.ExpandEnvironmentVariables("%temp%")

            ' Dateiname
            Dim strOutfile As String = Me.myAuftrag.Montageauftragsnummer & "_" & DateTime.Now.ToString("yyMMddHHmmss") & "_MAT.pdf"

            Dim b_dropAb As Boolean = True
            ' Characters that are invalid or awkward in file names are turned into '-'; e.g. order
            ' number 12/3 gives 12-3_<yyMMddHHmmss>_MAT.pdf. The timestamp keeps repeated exports
            ' of the same order apart, down to the second.
            strOutfile = strOutfile.Replace("\", "-")
            strOutfile = strOutfile.Replace("/", "-")
            strOutfile = strOutfile.Replace("*", "-")
            strOutfile = strOutfile.Replace("!", "-")
            strOutfile = strOutfile.Replace("#", "-")
            strOutfile = strOutfile.Replace("%", "-")
            strOutfile = strOutfile.Replace("&", "-")

            ' Options are cleared first so settings from an earlier export on the same
            ' ll_DruckAuftrag object don't carry over. The export goes as PDF to the temp folder
            ' without dialogs, and the result is shown afterwards.
            Me.ll_DruckAuftrag.ExportOptions.Clear()
            Me.ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportTarget, "PDF")

            Me.ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportFile, strOutfile)
            Me.ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportPath, strOutpath)
            Me.ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportQuiet, "1")
            Me.ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportShowResult, "1")


            Dim lb_formularTemp As String = ""

            Try
                ' If writing the template from the resource fails, lb_formularTemp stays empty,
                ' nothing is printed and a message is shown.
                Me._formularManager.GetTempFileFromBytes(My.Computer.FileSystem.SpecialDirectories.Temp & "\MATSCHEIN01.RAP", My.Resources.MobMont_Materialabaholschein_01)
                ' lb_formularTemp is set only after the template has been written, and it is the
                ' only condition the second Try checks before printing.
                lb_formularTemp = My.Computer.FileSystem.SpecialDirectories.Temp & "\MATSCHEIN01.RAP"
            Catch ex As Exception
                b_dropAb = False
                MessageBox.Show("Fehler beim Erstellen des Ausdrucks: " & ex.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try
            Try
                If lb_formularTemp <> "" Then
                    Try
                        ' The field and variable handlers are called directly, with placeholder
                        ' arguments, so the data is declared before the project is opened and
                        ' saved. Any failure in this step is swallowed, and Print still runs.
                        Me.ll_DruckAuftrag_DefineFields(Nothing, New DefineElementsEventArgs(Nothing, True, 0, True, False))

                        Me.ll_DruckAuftrag_DefineVariables(Nothing, Nothing)
                        Me.ll_DruckAuftrag.Core.LlProjectOpen(LlProject.List, lb_formularTemp, 0)
                        Me.ll_DruckAuftrag.Core.LlProjectSave(lb_formularTemp)
                        Me.ll_DruckAuftrag.Core.LlProjectClose()
                    Catch ex As Exception

                    End Try

                    ' Exports the template using the options set above, with the form's window
                    ' handle as parent for the wait box.
                    Me.ll_DruckAuftrag.Print(0, LlProject.List, lb_formularTemp, False, LlPrintMode.Export, LlBoxType.StandardWait, MyBase.Handle, "Druck Montageauftrag", False, "")
                End If

            Catch llex1 As LL_No_TableObject_Exception
                b_dropAb = False
                MessageBox.Show("Ausdruck kann nicht erstellt werden: Das verwendete Formular enthält keine Tabelle für die Positionsliste." & vbCrLf & llex1.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch llex2 As LL_No_TextObject_Exception
                b_dropAb = False
                MessageBox.Show("Ausdruck kann nicht erstellt werden: Das verwendete Formular enthält kein Textobjekt." & vbCrLf & llex2.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch exc As Exception
                b_dropAb = False
                MessageBox.Show("Fehler beim Erstellen des Ausdrucks: " & exc.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        ElseIf myAuftrag.MontageauftragsART = 1 Then

            MessageBox.Show("Der Druck des Materialscheins ist derzeit nur bei Montageaufträgen möglich.", "Nur für Montageaufträge", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf myAuftrag.MontageauftragsART = 2 Then

            MessageBox.Show("Der Druck des Materialscheins ist derzeit nur bei Montageaufträgen möglich.", "Nur für Montageaufträge", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf myAuftrag.MontageauftragsART = 3 Then

            MessageBox.Show("Der Druck des Materialscheins ist derzeit nur bei Montageaufträgen möglich.", "Nur für Montageaufträge", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf myAuftrag.MontageauftragsART = 4 Then

            MessageBox.Show("Der Druck des Materialscheins ist derzeit nur bei Montageaufträgen möglich.", "Nur für Montageaufträge", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region
End Class
