' Closes and reopens a daily report or measurement order, saves its closing details, and prints
' the order to a PDF that is stored as an attachment. The two closing handlers check
' myAuftrag.MOBStatus and ask the user to confirm. They then write log entries, reload the order
' from the database and refresh the closing tab in a fixed order. Reopening also deletes the
' stored signatures and the printed slip. The print handler reloads the order and positions,
' builds a cleaned file name in the temp folder and picks a form by MontageauftragsART through
' _formularManager. It runs the export through ll_DruckAuftrag, then replaces the stored PDF of
' that kind and logs it. Shared state includes myAuftrag, bAbschlussInDieserAktion, the closing
' flags and the type-4 data fields below.
Imports System.IO
Imports Newtonsoft.Json
Imports System.Threading
Imports evrilix.ListLabel25
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsGlobalConst
Imports ALVEDOR.MOB.melriTix.clsGlobalEnum
Imports TXTextControl.Tools
Imports ALVEDOR.MOB.melriTix.clsFieldNames
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein


Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

#Region "Variablen"
    ''' <summary>
    ''' Reset to False only in the print handler, after the PDF has been archived.
    ''' </summary>
    Private bKundenunterschriftAenderungNachDruck As Boolean ' Schlüssel für Kundenunterschrift geändert nach Abschluss
    ''' <summary>
    ''' Filled only in the print handler for MontageauftragsART 4, just before the field and
    ''' variable definitions run; for other types it keeps whatever it held before.
    ''' </summary>
    Private myAufmasszeilen As List(Of cls_ProjektAufmass)
    ''' <summary>
    ''' Loaded by VorgangsNr together with myAufmasszeilen, and only for MontageauftragsART 4
    ''' printing.
    ''' </summary>
    Private myLVPos As cls_Positionen

    ''' <summary>
    ''' Recomputed before every print: True only when the form script name returned by the form
    ''' lookup contains "(|)".
    ''' </summary>
    Friend bDruckSeparatorAktiv As Boolean
    ''' <summary>
    ''' The print handler calls GetFormularPfad on it, so it must be assigned before printing.
    ''' </summary>
    Private _formularManager As FormularManager
#End Region

#Region "Abschlussbericht, CommandButton"

#Region "Commandbutton"
    ''' <summary>
    ''' Acts on MOBStatus in three ways: any value other than 400 or 410 offers closing; 400 offers
    ''' reopening; 410 matches neither branch, so the call does nothing.
    ''' </summary>
    Private Sub but_Abschluss_Abschliessen_Tagesbericht()
        If myAuftrag.MOBStatus <> 400 And myAuftrag.MOBStatus <> 410 Then
            If MessageBox.Show("Durch das Abschliessen des Tagesberichts wird der Bericht zur Bearbeitung gesperrt und für die Rückübertragung beim nächsten Datenabgleich markiert. Ein Weiterbearbeiten dieses Berichtes ist danach nicht mehr möglich." & vbNewLine & vbNewLine & "Wollen Sie den Bericht wirklich abschliessen ?", "Bericht abschliessen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Dim bUpdate As Boolean = True
                'Aktueller Arbeitsstatus ?
                Select Case myAuftrag.MOBStatus
                    ' Statuses 0, 300, 301 and 302 each write the same closing log entry. Any
                    ' other status gets no log entry, yet the reload, refresh and lock below still
                    ' run.
                    Case 0
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Case 300
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Case 301
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Case 302
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                End Select
                ' The order is reloaded after the log insert, so the refresh calls below work from
                ' the database state and not from the old in-memory object.
                myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                AktualisiereAbschluss()
                AktualisiereMaterialposFromDB()
                AktualisiereAbschlussZusammenfassung()
                ' Signature controls are refreshed only when ink capture is enabled; the other
                ' refreshes always run.
                If InkColEnabled = True Then AktualisiereAbschlussUnterschriften()
                AktualisiereAbschlussBearbeitungssperre()
                ' Marks that closing happened in this session. The print handler clears it only
                ' after a successful archive.
                bAbschlussInDieserAktion = True
            End If
        ElseIf myAuftrag.MOBStatus = 400 Then
            ' Reopening is offered only for status 400 and needs a confirmed Yes; a No leaves
            ' signatures and attachments untouched.
            If MessageBox.Show("Durch das Aufheben des Abgeschlossen-Status wird der Bericht zur Bearbeitung wieder freigegeben. Dadurch werden aber auch Unterschriften und gedruckte Berichtszettel aus dem Anhang des Auftrags gelöscht. Ebenso wird die Aufhebung protokolliert." & vbNewLine & vbNewLine & "Wollen Sie den Abgeschlossen-Status wirklich aufheben ?", "Abgeschlossen-Status aufheben ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Dim bUpdate As Boolean = True
                ' The reopening is logged first, while MOBStatus is still 400, and only then are
                ' items deleted.
                bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbschlussAufgehoben, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                ' Löschen der Unterschriften aus Anhang und aus der Auftags-Tabelle 
                If objSettings.AllgVorabKundenUnterschrift = 0 Then
                    deleteAuftragBase64Items(myAuftrag.ID, 1, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' The in-memory copy is cleared as well, so a later refresh cannot show a
                    ' signature that is gone from the database.
                    Base64ItemUntKunde = Nothing
                    insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.KundenUnterschriftGeloescht, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If
                ' Kind 7 is the same PdfArt that the print handler archives for MontageauftragsART
                ' 3, so this removes the printed daily report slip.
                deleteAuftragBase64Items(myAuftrag.ID, 2, myAuftrag.MontageauftragsART, iHistoryDaten)
                Base64ItemUntMonteur = Nothing
                insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.MonteurUnterschriftGeloescht, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten)

                ' Löschen des Berichtszettels aus dem Anhang
                deleteAuftragBase64Items(myAuftrag.ID, 7, myAuftrag.MontageauftragsART, iHistoryDaten)

                myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                AktualisiereAbschluss()
                AktualisiereMaterialposFromDB()
                AktualisiereAbschlussZusammenfassung()
                If InkColEnabled = True Then AktualisiereAbschlussUnterschriften()
                ' Mirrors the closing path, but unlocks editing instead of locking it.
                AktualisiereAbschlussBearbeitungssperreAufheben()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the daily report handler, with two differences: the dialog texts, and reopening
    ''' deletes attachment kind 8, which is the PdfArt archived for MontageauftragsART 4.
    ''' </summary>
    Private Sub but_Abschluss_Abschliessen_Aufmass()
        If myAuftrag.MOBStatus <> 400 And myAuftrag.MOBStatus <> 410 Then
            If MessageBox.Show("Durch das Abschliessen des Aufmasses wird dieses zur weiteren Bearbeitung gesperrt und für die Rückübertragung beim nächsten Datenabgleich vorbereitet. Ein Weiterbearbeiten dieses Aufmasses ist danach nicht mehr möglich." & vbNewLine & vbNewLine & "Wollen Sie das Aufmass wirklich abschliessen ?", "Aufmass abschliessen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                Dim bUpdate As Boolean = True
                'Aktueller Arbeitsstatus ?

                Select Case myAuftrag.MOBStatus
                    Case 0
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Case 300
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Case 301
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Case 302
                        bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                End Select
                myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                AktualisiereAbschluss()
                AktualisiereMaterialposFromDB()
                AktualisiereAbschlussZusammenfassung()
                If InkColEnabled = True Then AktualisiereAbschlussUnterschriften()
                AktualisiereAbschlussBearbeitungssperre()
                bAbschlussInDieserAktion = True
            End If
        ElseIf myAuftrag.MOBStatus = 400 Then
            If MessageBox.Show("Durch das Aufheben des Abgeschlossen-Status wird das Aufmass zur Bearbeitung wieder freigegeben. Dadurch werden aber auch Unterschriften und gedruckte Aufmasszettel aus dem Anhang des Aufmasses gelöscht. Ebenso wird die Aufhebung protokolliert." & vbNewLine & vbNewLine & "Wollen Sie den Abgeschlossen-Status wirklich aufheben ?", "Abgeschlossen-Status aufheben ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Dim bUpdate As Boolean = True
                bUpdate = insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.ReportAbschlussAufgehoben, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten)
                ' Löschen der Unterschriften aus Anhang und aus der Auftags-Tabelle 
                If objSettings.AllgVorabKundenUnterschrift = 0 Then
                    ' Deleted only when AllgVorabKundenUnterschrift is 0, the same rule as for
                    ' daily reports.
                    deleteAuftragBase64Items(myAuftrag.ID, 1, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Base64ItemUntKunde = Nothing
                    insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.KundenUnterschriftGeloescht, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If
                deleteAuftragBase64Items(myAuftrag.ID, 2, myAuftrag.MontageauftragsART, iHistoryDaten)
                Base64ItemUntMonteur = Nothing
                insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.MonteurUnterschriftGeloescht, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten)

                ' Löschen des Aufmasszettels aus dem Anhang
                deleteAuftragBase64Items(myAuftrag.ID, 8, myAuftrag.MontageauftragsART, iHistoryDaten)

                ' Reloaded after all deletes and log entries, so the refresh calls below show the
                ' reopened state.
                myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                AktualisiereAbschluss()
                AktualisiereMaterialposFromDB()
                AktualisiereAbschlussZusammenfassung()
                If InkColEnabled = True Then AktualisiereAbschlussUnterschriften()
                AktualisiereAbschlussBearbeitungssperreAufheben()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves only once bTabAbschlussInitialisiert is True, so changes made before then, such as
    ''' while the controls are filled, are not written. Each save sends both the delivery type index
    ''' and the signer text.
    ''' </summary>
    Private Sub cb_AbschlussZustellungsart_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_AbschlussZustellungsart.SelectedIndexChanged
        If bTabAbschlussInitialisiert = True Then
            Try
                ' SelectedIndex is passed as is, so -1 is stored when nothing is selected.
                updateAuftragAbschlussdetails(myAuftrag.ID, cb_AbschlussZustellungsart.SelectedIndex, tb_AbschlussUnterzeichner.Text, myAuftrag.MontageauftragsART, iHistoryDaten)
            Catch ex As Exception
                MessageBox.Show("Fehler beim Speichern der Abschlussdetails: " & ex.Message, "Abschlussdetails", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves on leaving the field rather than on every keystroke; both closing details are written
    ''' together, as in the combo box handler.
    ''' </summary>
    Private Sub tb_AbschlussUnterzeichner_Leave(sender As Object, e As EventArgs) Handles tb_AbschlussUnterzeichner.Leave
        If bTabAbschlussInitialisiert = True Then
            Try
                updateAuftragAbschlussdetails(myAuftrag.ID, cb_AbschlussZustellungsart.SelectedIndex, tb_AbschlussUnterzeichner.Text, myAuftrag.MontageauftragsART, iHistoryDaten)
            Catch ex As Exception
                ' Save errors are only shown to the user; the edited text stays in the control and
                ' is not rolled back.
                MessageBox.Show("Fehler beim Speichern der Abschlussdetails: " & ex.Message, "Abschlussdetails", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Both buttons are disabled for the whole run and re-enabled in the Finally block, even when
    ''' an exception escapes.
    ''' </summary>
    Private Sub but_Abschluss_Drucken_Click(sender As Object, e As EventArgs) Handles but_Abschluss_Drucken.Click
        but_Abschluss_Drucken.Enabled = False
        but_Schliessen.Enabled = False

        Try
        ' Order and positions are reloaded so the report prints the current database state, not
        ' stale form data.
        myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
        myPositionen = getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
        aktualisiereDruckAdressen()

        Dim sTempPfad As String = System.Environment.ExpandEnvironmentVariables("%temp%")
        ' This default name is overwritten by every branch below; it only ensures the variable
        ' always holds a name.
        Dim sZielDatei As String = myAuftrag.Montageauftragsnummer & "_" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf"
        ' Type 3 names carry the Wiedervorlage date, type 4 names carry the order number, and all
        ' other types use the order number alone. Each name ends with a timestamp to the second,
        ' so repeated prints do not collide.
        If myAuftrag.MontageauftragsART = 3 Then
            sZielDatei = "TB_" & myAuftrag.VorgangsNr & "_" & myAuftrag.Wiedervorlage.ToString("yy-MM-dd") & "_" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf"
        ElseIf myAuftrag.MontageauftragsART = 4 Then
            sZielDatei = "AU_" & myAuftrag.VorgangsNr & "_" & myAuftrag.Montageauftragsnummer & "_" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf"
        Else
            sZielDatei = myAuftrag.Montageauftragsnummer & "_" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf"
        End If

        Dim bExportOK As Boolean = True

        ' Ungültige Zeichen im Dateinamen rausfiltern
        sZielDatei = sZielDatei.Replace("\", "-")
        ' Each listed character becomes "-", so "AU_" & VorgangsNr "P/7" & "_" & order number
        ' "M:3" yields "AU_P-7_M-3_" followed by the timestamp.
        sZielDatei = sZielDatei.Replace("/", "-")
        sZielDatei = sZielDatei.Replace("*", "-")
        sZielDatei = sZielDatei.Replace("!", "-")
        sZielDatei = sZielDatei.Replace("#", "-")
        sZielDatei = sZielDatei.Replace("%", "-")
        sZielDatei = sZielDatei.Replace("&", "-")
        sZielDatei = sZielDatei.Replace("<", "-")
        sZielDatei = sZielDatei.Replace(">", "-")
        sZielDatei = sZielDatei.Replace("?", "-")
        sZielDatei = sZielDatei.Replace(":", "-")
        sZielDatei = sZielDatei.Replace("|", "-")
        sZielDatei = sZielDatei.Replace("""", "-")

        ' The options are cleared first because the same print control is reused on every click;
        ' otherwise the options from the last export would be added again.
        ll_DruckAuftrag.ExportOptions.Clear()
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportTarget, "PDF")
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportFile, sZielDatei)
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportPath, sTempPfad)

        ' Quiet export suppresses the export dialog, so the file lands directly at the temp path
        ' and name set above.
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportQuiet, "1")
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportShowResult, "1")

        ' sReportPfad stays empty for types 1, 2 and any unknown type. An empty path skips both
        ' printing and archiving.
        Dim sReportPfad As String = ""
        Dim sFormularScriptName As String = ""
        ' Unlike types 3 and 4, a failed lookup for type 0 is not caught here: it skips the rest
        ' of the method, and only the Finally block still runs.
        If myAuftrag.MontageauftragsART = 0 Then
            sReportPfad = _formularManager.GetFormularPfad(102, False, sFormularScriptName)
        Else
            ' Types 1 and 2 select no form on purpose; they only keep the path empty.
            If myAuftrag.MontageauftragsART = 1 Then
            ElseIf myAuftrag.MontageauftragsART = 2 Then
            ElseIf myAuftrag.MontageauftragsART = 3 Then

                Try
                    ' sFormularScriptName is passed into the lookup and tested below to set the
                    ' separator flag.
                    sReportPfad = _formularManager.GetFormularPfad(105, False, sFormularScriptName)
                Catch exFormular As Exception
                    MessageBox.Show("Formular kann nicht geladen werden: " & exFormular.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End Try

                ' Runs even when the form lookup failed, in which case nothing is printed
                ' afterwards.
                InitTagesbericht()
            ElseIf myAuftrag.MontageauftragsART = 4 Then
                Try
                    sReportPfad = _formularManager.GetFormularPfad(108, False, sFormularScriptName)
                Catch exFormular As Exception
                    MessageBox.Show("Formular kann nicht geladen werden: " & exFormular.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End Try
                ' Rows and positions are loaded before the field definitions below run, so the
                ' report definition can see them.
                myAufmasszeilen = getAuftragAufmassZeilen(myAuftrag.ID, CInt(myAuftrag.PlanStunden), -1, -1, 4, iHistoryDaten)
                myLVPos = getProjektPositionen(myAuftrag.VorgangsNr, -1)
            End If
        End If

        ' Both an empty script name and one without "(|)" turn the separator off.
        If sFormularScriptName <> "" Then
            If sFormularScriptName.Contains("(|)") Then
                bDruckSeparatorAktiv = True
            Else
                bDruckSeparatorAktiv = False
            End If
        Else
            bDruckSeparatorAktiv = False
        End If

        Try
            If sReportPfad <> "" Then
                Try
                    ' The field and variable definitions run and the project is opened and saved,
                    ' so the form file holds the current list of fields before printing. Any error
                    ' here is ignored and printing still goes ahead.
                    ll_DruckAuftrag_DefineFields(Nothing, New DefineElementsEventArgs(Nothing, True, 0, True, False))
                    ll_DruckAuftrag_DefineVariables(Nothing, Nothing)

                    ll_DruckAuftrag.Core.LlProjectOpen(LlProject.List, sReportPfad, 0)
                    ll_DruckAuftrag.Core.LlProjectSave(sReportPfad)
                    ll_DruckAuftrag.Core.LlProjectClose()
                Catch
                End Try

                ' Both branches make the same export call, so the order type makes no difference
                ' to printing.
                If myAuftrag.MontageauftragsART = 0 Or myAuftrag.MontageauftragsART = 3 Or myAuftrag.MontageauftragsART = 4 Then
                    ll_DruckAuftrag.Print(0, LlProject.List, sReportPfad, False, LlPrintMode.Export, LlBoxType.StandardWait, Me.Handle, "Druck Montageauftrag", False, "")
                Else
                    Call ll_DruckAuftrag.Print(0, LlProject.List, sReportPfad, False, LlPrintMode.Export, LlBoxType.StandardWait, Me.Handle, "Druck Montageauftrag", False, "")
                End If

                ' Fixed 2.5 second wait before the exported file is read below.
                Thread.Sleep(2500) 'auf Nummer sicher gehen
            End If

        Catch ex As LL_No_TableObject_Exception
            ' Each failure clears bExportOK, which skips archiving, so a stale or missing PDF is
            ' never stored.
            bExportOK = False
            MessageBox.Show("Ausdruck kann nicht erstellt werden: Das verwendete Formular enthält keine Tabelle für die Positionsliste." & vbNewLine & ex.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex1 As LL_No_TextObject_Exception
            bExportOK = False
            MessageBox.Show("Ausdruck kann nicht erstellt werden: Das verwendete Formular enthält kein Textobjekt." & vbNewLine & ex1.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex2 As Exception
            bExportOK = False
            MessageBox.Show("Fehler beim Erstellen des Ausdrucks: " & ex2.Message, "Druck Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

        Try
            ' Archiving needs both a successful export and a selected form.
            If bExportOK = True And sReportPfad <> "" Then
                'Berichtszettel oder Aufmass-Zettel Pdf archivieren
                Dim PdfArt As Integer = 6
                ' PdfArt defaults to 6 with a montage report text; type 3 maps to 7 and type 4 to
                ' 8. For example, type 4 with order number 4711 stores kind 8 titled "Gedrucktes
                ' Aufmass 4711".
                Dim LogbucheinteragsText As String = "Gedruckter Montagebericht"
                If myAuftrag.MontageauftragsART = 3 Then
                    PdfArt = 7
                    LogbucheinteragsText = "Gedruckter Tagesbericht"
                ElseIf myAuftrag.MontageauftragsART = 4 Then
                    PdfArt = 8
                    LogbucheinteragsText = "Gedrucktes Aufmass"
                End If
                ' The path is built from the same temp folder and cleaned name given to the export
                ' options.
                Dim fiAuftrag As New FileInfo(sTempPfad & "\" & sZielDatei)
                ' Datei vorab lesen, bevor alte Pdf's entfernt werden
                File.ReadAllBytes(fiAuftrag.FullName)
                ' Löschen aller alten Pdf's dieser Art
                deleteAuftragBase64Items(myAuftrag.ID, PdfArt, myAuftrag.MontageauftragsART, iHistoryDaten)
                ' Because older attachments of this kind were deleted just before, this leaves the
                ' new PDF as the archived copy of its kind.
                insertAuftragBase64ItemAddToAttachments(fiAuftrag, myAuftrag.ID, LogbucheinteragsText & " " & myAuftrag.Montageauftragsnummer, PdfArt, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, iHistoryDaten)
                insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.BerichtszettelGedruckt, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten)
                ' Both flags are cleared only after the PDF is stored and logged; if archiving
                ' throws, they keep their values.
                bAbschlussInDieserAktion = False
                bKundenunterschriftAenderungNachDruck = False
            End If
        Catch ex3 As Exception
            ' Archive errors are reported but do not undo the export; the PDF stays in the temp
            ' folder.
            MessageBox.Show("Fehler beim Archivieren des Ausdrucks: " & ex3.Message, "Archivieren Montagebericht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

        'Positionen neu laden im Fall des Ausblendens von nicht verwendeten Pos
        If objSettings.AbschlussUposAusblendenDruck = 1 Then
            ' Reloading only happens when setting AbschlussUposAusblendenDruck is 1; otherwise the
            ' positions loaded at the start are kept.
            myPositionen = getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
        End If


        Finally
        ' Runs on every exit, including exceptions that are not caught, so the form can never be
        ' left with both buttons disabled.
        but_Schliessen.Enabled = True
        but_Abschluss_Drucken.Enabled = True
        End Try
    End Sub

#End Region

#End Region
End Class
