' Produces add-on documents for the current order and handles two related actions: mailing and a
' tabular measurement printout. The add-on document path has several steps. It reloads the order,
' picks a form template from a list chosen by the order type, and writes the template to the temp
' folder. It then exports the filled form to a timestamped PDF and can attach that PDF to the
' order. The tabular measurement path gives the export to its own dialog and then handles writing
' back sheet numbers and archiving. The mail action only prepares and shows the mail dialog.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix
Imports System.IO
Imports evrilix.ListLabel25

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

#Region "Membervariablen"
    ''' <summary>
    ''' Dialog of the current add-on document run. It is kept alive after printing so the archive
    ''' step can still read its checkbox and description. Every path that reaches the end of the
    ''' print method disposes it and sets it to Nothing.
    ''' </summary>
    Private myFrmZusatzdokumente As frmDruckZusatzdokument
#End Region


#Region "Druck / Abschluss"

    ''' <summary>
    ''' The order, positions and print addresses are reloaded first, and the PDF export options are
    ''' set up before the dialog is shown. The steps then run in this order: choose a template for
    ''' the order type, fill and export it as PDF, and optionally archive the PDF as an order
    ''' attachment. Choosing no template, or an order type with no template list, ends the method
    ''' without printing.
    ''' </summary>
    Private Sub but_Abschluss_DruckZusatzdokument()
        ' Order and positions are read again using the current history setting, so the printout
        ' reflects the stored state rather than what the form holds in memory.
        myAuftrag = bnMOBBasis.clsFunctions.getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
        myPositionen = bnMOBBasis.clsFunctions.getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
        Me.aktualisiereDruckAdressen()

        Dim expPath As String = System.Environment.ExpandEnvironmentVariables("%temp%")
        ' The file name is the order number plus a seconds-precision timestamp. An order number
        ' "A/12#3" therefore becomes "A-12-3_<timestamp>.pdf" once the replacements below run.
        Dim expFile As String = myAuftrag.Montageauftragsnummer & "_" & Date.Now.ToString("yyMMddHHmmss") & ".pdf"
        Dim bPDFErstellenOK As Boolean = True
        ' Only the seven characters handled here are replaced with "-"; every other character of
        ' the order number stays in the file name.
        expFile = expFile.Replace("\", "-")
        expFile = expFile.Replace("/", "-")
        expFile = expFile.Replace("*", "-")
        expFile = expFile.Replace("!", "-")
        expFile = expFile.Replace("#", "-")
        expFile = expFile.Replace("%", "-")
        expFile = expFile.Replace("&", "-")
        ' Clearing first ensures no target, path or file name from an earlier export on the same
        ' print object is reused.
        ll_DruckAuftrag.ExportOptions.Clear()
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportTarget, "PDF")
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportFile, expFile)
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportPath, expPath)
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportQuiet, "1") '0: aus; 1: an (Zeigt immer eine Fortschrittsanzeige an)
        ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportShowResult, "1")   '0: aus; 1: an (Ergebnis nach dem Export anzeigen)

        ' Reset so the Nothing checks in the error handlers and the final cleanup only see a
        ' dialog created in this run.
        Me.myFrmZusatzdokumente = Nothing

        Dim myFormular As String = ""
        Dim myFormularBeschreibung As String = ""

        If myAuftrag.MontageauftragsART = 0 Then
            ' If the first list comes back as Nothing or empty, the second list is tried instead.
            Dim liste As List(Of cls_Base64Item) = bnMOBBasis.clsFunctions.getBase64Item(109, "", True)
            If liste Is Nothing Then
                liste = bnMOBBasis.clsFunctions.getBase64Item(102, "", True)
            Else
                If liste.Count = 0 Then liste = bnMOBBasis.clsFunctions.getBase64Item(102, "", True)
            End If

            ' Only a Nothing result reaches the message below. An empty list still opens the
            ' selection dialog.
            If liste IsNot Nothing Then
                Me.myFrmZusatzdokumente = New frmDruckZusatzdokument(Me.objSettings, Me.objConnector, Me.myAuftrag, iHistoryDaten, liste, bWWv2Aktiv)
                Me.myFrmZusatzdokumente.tb_DruckPDFAnhangDateiname.Text = expFile
                Me.myFrmZusatzdokumente.tb_DruckPDFAnhangBezeichnung.Text = "Zusatzdokument zu Montageauftrag"
                ' Modal dialog. If SelectedFormular stays Nothing after it closes, the dialog is
                ' disposed and the method ends without printing.
                Me.myFrmZusatzdokumente.ShowDialog()

                If Me.myFrmZusatzdokumente.SelectedFormular IsNot Nothing Then
                    ' In this branch the selected item is fetched again by its ID before use. The
                    ' branches for types 3 and 4 use the item as the dialog returns it.
                    Me.myFrmZusatzdokumente.SelectedFormular = bnMOBBasis.clsFunctions.getBase64Item(Me.myFrmZusatzdokumente.SelectedFormular.ID, False)
                    myFormularBeschreibung = Me.myFrmZusatzdokumente.SelectedFormular.ItemBeschreibung
                    ' Base64ToFile writes the template into the temp folder and returns its path.
                    ' An empty result skips both the version patch and the print step.
                    myFormular = Base64ToFile(Me.myFrmZusatzdokumente.SelectedFormular, System.Environment.ExpandEnvironmentVariables("%temp%"))
                    If myFormular <> "" Then
                        '*******************************************************************
                        '06.02.2020 temp fix 15.0 => 16.0

                        Dim lstText As New List(Of String)
                        Dim iZeilenZähler As Integer = 0
                        Dim bFileVersionGefunden As Boolean = False
                        ' The template is read line by line into lstText. Only the first line
                        ' containing "FileVersion=" that splits into exactly two parts with an
                        ' integer above 15 is rewritten: "FileVersion=16" becomes
                        ' "FileVersion=15". A line holding "FileVersion=15" or a non-numeric value
                        ' is kept unchanged, and the search goes on.
                        Dim stream As New StreamReader(myFormular)
                        While stream.EndOfStream = False
                            Dim s As String = stream.ReadLine
                            If bFileVersionGefunden = False Then
                                If s.Contains("FileVersion=") = True Then
                                    Dim arr() As String = s.Split("="c)
                                    If arr.Length = 2 Then
                                        Dim ivalue As Integer = 15
                                        ' When TryParse fails, ivalue becomes 0, so the line is
                                        ' kept as it was.
                                        If Integer.TryParse(arr(1), ivalue) Then
                                            If ivalue > 15 Then
                                                s = arr(0) & "=15"
                                                bFileVersionGefunden = True
                                                iZeilenZähler = iZeilenZähler
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            lstText.Add(s)
                            iZeilenZähler = iZeilenZähler + 1
                        End While
                        stream.Close()
                        stream.Dispose()

                        ' The file is rewritten only when a version line changed. It is
                        ' overwritten, not appended to, using UTF-16 encoding, with every other
                        ' line copied as read.
                        If bFileVersionGefunden = True Then
                            '***************************************************************************************************************************
                            'lstText in Datei schreiben
                            Dim StreamW As New StreamWriter(myFormular, False, System.Text.Encoding.Unicode)
                            For Each sZeile As String In lstText
                                StreamW.WriteLine(sZeile)
                            Next
                            StreamW.Flush()
                            StreamW.Close()
                            StreamW.Dispose()
                        End If

                    End If
                Else
                    Me.myFrmZusatzdokumente.Dispose()
                    Exit Sub
                End If
            Else
                ' Reached only when both list queries returned Nothing.
                MessageBox.Show("Um den Druck von Zusatzdokumenten nutzen zu können, müssen in Ihrem Büro-System ein oder mehrere mögliche Zusatz-Druckformulare hinterlegt werden. Dies ist aktuell noch nicht der Fall.", "Keine Zusatz-Druckformulare hinterlegt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf myAuftrag.MontageauftragsART = 1 Then
            ' For types 1 and 2 only a message is shown. myFormular stays empty, so the print and
            ' archive blocks below are skipped.
            MessageBox.Show("Der Druck von Zusatzdokumenten ist derzeit nur bei Montageaufträgen möglich.", "Nur für Montageaufträge", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf myAuftrag.MontageauftragsART = 2 Then
            MessageBox.Show("Der Druck von Zusatzdokumenten ist derzeit nur bei Montageaufträgen möglich.", "Nur für Montageaufträge", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf myAuftrag.MontageauftragsART = 3 Then
            ' Unlike type 0, this list is queried once, with no fallback list.
            Dim liste As List(Of cls_Base64Item) = bnMOBBasis.clsFunctions.getBase64Item(105, "", False)
            If liste IsNot Nothing Then
                Me.myFrmZusatzdokumente = New frmDruckZusatzdokument(Me.objSettings, Me.objConnector, Me.myAuftrag, iHistoryDaten, liste, bWWv2Aktiv)
                Me.myFrmZusatzdokumente.tb_DruckPDFAnhangDateiname.Text = expFile
                Me.myFrmZusatzdokumente.tb_DruckPDFAnhangBezeichnung.Text = "Zusatzdokument zu Tagesbericht"
                Me.myFrmZusatzdokumente.ShowDialog()

                If Me.myFrmZusatzdokumente.SelectedFormular IsNot Nothing Then
                    myFormularBeschreibung = Me.myFrmZusatzdokumente.SelectedFormular.ItemBeschreibung
                    myFormular = Base64ToFile(Me.myFrmZusatzdokumente.SelectedFormular, System.Environment.ExpandEnvironmentVariables("%temp%"))
                Else
                    Me.myFrmZusatzdokumente.Dispose()
                    Exit Sub
                End If

                ' Runs only after a template was selected, and before the define and print steps
                ' below.
                Me.InitTagesbericht()

            Else
                MessageBox.Show("Um den Druck von Zusatzdokumenten nutzen zu können, müssen in Ihrem Büro-System ein oder mehrere mögliche Zusatz-Druckformulare (für Tagesbericht-Druck) hinterlegt werden. Dies ist aktuell noch nicht der Fall.", "Keine Zusatz-Druckformulare hinterlegt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf myAuftrag.MontageauftragsART = 4 Then
            Dim liste As List(Of cls_Base64Item) = bnMOBBasis.clsFunctions.getBase64Item(108, "", False)
            If liste IsNot Nothing Then
                Me.myFrmZusatzdokumente = New frmDruckZusatzdokument(Me.objSettings, Me.objConnector, Me.myAuftrag, iHistoryDaten, liste, bWWv2Aktiv)
                Me.myFrmZusatzdokumente.tb_DruckPDFAnhangDateiname.Text = expFile
                Me.myFrmZusatzdokumente.tb_DruckPDFAnhangBezeichnung.Text = "Zusatzdokument zu Aufmass"
                Me.myFrmZusatzdokumente.ShowDialog()

                If Me.myFrmZusatzdokumente.SelectedFormular IsNot Nothing Then
                    myFormularBeschreibung = Me.myFrmZusatzdokumente.SelectedFormular.ItemBeschreibung
                    myFormular = Base64ToFile(Me.myFrmZusatzdokumente.SelectedFormular, System.Environment.ExpandEnvironmentVariables("%temp%"))
                Else
                    Me.myFrmZusatzdokumente.Dispose()
                    Exit Sub
                End If

                ' Type 4 loads the measurement rows and the project positions after selection, so
                ' both are present before the fields and variables are defined.
                myAufmasszeilen = getAuftragAufmassZeilen(myAuftrag.ID, CInt(myAuftrag.PlanStunden), -1, -1, 4, iHistoryDaten, "")
                myLVPos = getProjektPositionen(myAuftrag.VorgangsNr, -1)
            Else
                MessageBox.Show("Um den Druck von Zusatzdokumenten nutzen zu können, müssen in Ihrem Büro-System ein oder mehrere mögliche Zusatz-Druckformulare (für Aufmass-Druck) hinterlegt werden. Dies ist aktuell noch nicht der Fall.", "Keine Zusatz-Druckformulare hinterlegt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' Set on every run, so a value from a previous print never carries over. It is True only
        ' when the template description contains "(|)".
        If myFormularBeschreibung <> "" Then
            If myFormularBeschreibung.Contains("(|)") Then
                Me.bDruckSeparatorAktiv = True
            Else
                Me.bDruckSeparatorAktiv = False
            End If
        Else
            Me.bDruckSeparatorAktiv = False
        End If

        Try
            If myFormular <> "" Then
                ' The field and variable handlers are called directly with the current order data.
                ' The project is then opened and saved back to the same temp file that Print uses
                ' for the export.
                Me.ll_DruckAuftrag_DefineFields(Nothing, New DefineElementsEventArgs(Nothing, True, 0, True, False))
                Me.ll_DruckAuftrag_DefineVariables(Nothing, Nothing)
                Me.ll_DruckAuftrag.Core.LlProjectOpen(LlProject.List, myFormular, 0)

                Me.ll_DruckAuftrag.Core.LlProjectSave(myFormular)
                Me.ll_DruckAuftrag.Core.LlProjectClose()

                Me.ll_DruckAuftrag.Print(0, LlProject.List, myFormular, False, LlPrintMode.Export, LlBoxType.StandardWait, Me.Handle, "Druck Zusatzdokument zu Montageauftrag", False, "")
                ' Blocks the UI thread for 2.5 seconds before the archive step, which reads the
                ' exported PDF.
                System.Threading.Thread.Sleep(2500)
            End If
        Catch ex As LL_No_TableObject_Exception
            bPDFErstellenOK = False
            If Me.myFrmZusatzdokumente IsNot Nothing Then Me.myFrmZusatzdokumente.Dispose()
            Me.myFrmZusatzdokumente = Nothing
            MessageBox.Show("Ausdruck kann nicht erstellt werden: Das verwendete Formular enthält keine Tabelle für die Positionsliste." & vbNewLine & ex.Message, "Druck Zusatzdokument", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As LL_No_TextObject_Exception
            bPDFErstellenOK = False
            If Me.myFrmZusatzdokumente IsNot Nothing Then Me.myFrmZusatzdokumente.Dispose()
            Me.myFrmZusatzdokumente = Nothing
            MessageBox.Show("Ausdruck kann nicht erstellt werden: Das verwendete Formular enthält kein Textobjekt." & vbNewLine & ex.Message, "Druck Zusatzdokument", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            bPDFErstellenOK = False
            If Me.myFrmZusatzdokumente IsNot Nothing Then Me.myFrmZusatzdokumente.Dispose()
            Me.myFrmZusatzdokumente = Nothing
            MessageBox.Show("Fehler beim Erstellen des Ausdrucks: " & ex.Message, "Druck Zusatzdokument", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Try
            ' Archiving requires a successful print and a template. Type 1 and 2 orders never get
            ' here with a template.
            If bPDFErstellenOK = True And myFormular <> "" Then
                ' Reads the checkbox of the selection dialog, which is still alive because it is
                ' disposed only at the end.
                If Me.myFrmZusatzdokumente.cb_DruckPDFAnhangArchivieren.Checked = True Then
                    Dim AnhangsArt As Integer = 5
                    Dim sZusatzdokumentBeschreibung As String = Me.myFrmZusatzdokumente.tb_DruckPDFAnhangBezeichnung.Text
                    Dim myFrmUeberwachen As New frmDruckZusatzdokumenteUeberwachenUndArchivieren
                    ' The monitor dialog gets the full export path and is shown modally before the
                    ' file is attached.
                    myFrmUeberwachen.Init(expPath & "\" & expFile)
                    myFrmUeberwachen.ShowDialog()
                    Application.DoEvents()
                    myFrmUeberwachen.Dispose()
                    myFrmUeberwachen = Nothing

                    Dim file As New FileInfo(expPath & "\" & expFile)
                    ' The attachment text is the dialog's description plus the order number, for
                    ' example "Zusatzdokument zu Aufmass" followed by a space and the number.
                    bnMOBBasis.clsFunctions.insertAuftragBase64ItemAddToAttachments(file, myAuftrag.ID, sZusatzdokumentBeschreibung & " " & myAuftrag.Montageauftragsnummer, AnhangsArt, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            End If
        Catch ex As Exception
            If Me.myFrmZusatzdokumente IsNot Nothing Then Me.myFrmZusatzdokumente.Dispose()
            Me.myFrmZusatzdokumente = Nothing
            MessageBox.Show("Fehler beim Archivieren des Ausdrucks: " & ex.Message, "Archivieren Zusatzdokument", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' Final cleanup, reached after every print attempt, whether it succeeded or not.
        If Me.myFrmZusatzdokumente IsNot Nothing Then Me.myFrmZusatzdokumente.Dispose()
        Me.myFrmZusatzdokumente = Nothing

    End Sub

    ''' <summary>
    ''' Needs an order with a process number and a loadable project. The project's four addresses
    ''' and a further template list are passed to the tabular dialog, which performs the export
    ''' itself. After the dialog closes, its results drive the optional sheet-number write-back and
    ''' the archiving step.
    ''' </summary>
    Private Sub but_Abschluss_DruckAufmassTabellarisch()
        ' The Using block disposes the dialog on every path, including the two error messages.
        Using myfrm As New frmAufmassDruckTabellarisch
            If myAuftrag.VorgangsNr <> "" Then
                Dim myProjekt As bnMOBBasis.cls_Projekt = bnMOBBasis.clsFunctions.getProjekt(myAuftrag.VorgangsNr)
                If myProjekt Is Nothing = False Then
                    Dim myArchAdresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(myProjekt.ArchAdr)
                    Dim myRechAdresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(myProjekt.RechAdr)
                    Dim myProjAdresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(myProjekt.ProjAdr)
                    Dim myBauHrAdresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(myProjekt.BauHrAdr)

                    Dim zChefdurchschrift As List(Of cls_Base64Item) = bnMOBBasis.clsFunctions.getBase64Item(110, "", False)

                    myfrm.initForm(Me.objSettings, myAuftrag, myProjekt, myArchAdresse, myBauHrAdresse, myProjAdresse, myRechAdresse, iHistoryDaten, zChefdurchschrift, Base64ItemUntKunde, Base64ItemUntMonteur)
                    myfrm.ShowDialog()

                    ' Write-back and archiving have separate Try blocks, so a failed sheet-number
                    ' update still lets the PDF be archived.
                    Try
                        If myfrm.expErfolg = True Then
                            If myfrm.cb_DruckPDFStartseiteUeberschreibenZurückschreiben.Checked = True Then
                                If myfrm.expBlattNummernNeu IsNot Nothing Then
                                    If myfrm.expBlattNummernNeu.Count > 0 Then
                                        ' Choosing Cancel skips only the sheet-number update;
                                        ' archiving below still runs if selected.
                                        If MessageBox.Show("Es werden nun die neuen Blattnummern in die jew. Aufmasszeilen zurückgeschrieben. Dieser Vorgang kann etwas dauern, bitte warten Sie ab bis zur Bestätigungsmeldung.", "BlattNr zurückschreiben", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                                            bnMOBBasis.clsFunctions.updateAuftragAufmassBlattNrForID(myfrm.expBlattNummernNeu, myAuftrag.MontageauftragsART, iHistoryDaten)
                                            MessageBox.Show("Vorgang abgeschlossen.", "Vorgang abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim zurückschreiben der Seitenzahl als BlattNr: " & ex.Message, "Update nach tabell. Aufmaßdruck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                    Try
                        If myfrm.expErfolg = True Then
                            If myfrm.cb_DruckPDFAnhangArchivieren.Checked = True Then
                                Dim AnhangsArt As Integer = 5
                                Dim sZusatzdokumentBeschreibung As String = myfrm.tb_DruckPDFAnhangBezeichnung.Text
                                Dim myFrmUeberwachen As New frmDruckZusatzdokumenteUeberwachenUndArchivieren
                                ' The archived file path is built from the export path and file
                                ' name reported by the dialog.
                                myFrmUeberwachen.Init(myfrm.expPath & "\" & myfrm.expFile)
                                myFrmUeberwachen.ShowDialog()
                                Application.DoEvents()
                                myFrmUeberwachen.Dispose()
                                myFrmUeberwachen = Nothing

                                Dim file As New FileInfo(myfrm.expPath & "\" & myfrm.expFile)
                                bnMOBBasis.clsFunctions.insertAuftragBase64ItemAddToAttachments(file, myAuftrag.ID, sZusatzdokumentBeschreibung & " " & myAuftrag.Montageauftragsnummer, AnhangsArt, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, iHistoryDaten)
                            End If
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Archivieren des Ausdrucks: " & ex.Message, "Archivieren tabell. Aufmaßdruck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                Else
                    MessageBox.Show("Projekt konnte nicht korrekt geladen werden - Druck nicht möglich", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("Keine Vorgangsnummer gefunden - Druck nicht möglich", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Opens the mail preparation dialog for the current order. loadAnzeige runs before ShowDialog,
    ''' with pending UI messages processed before and after it.
    ''' </summary>
    Private Sub but_Abschluss_MailVersand()
        Using frmMail As New frmMailvorbereitung(objSettings, objConnector, myAuftrag, iHistoryDaten)
            Application.DoEvents()
            frmMail.loadAnzeige()
            Application.DoEvents()
            frmMail.ShowDialog()
        End Using
    End Sub

End Class
