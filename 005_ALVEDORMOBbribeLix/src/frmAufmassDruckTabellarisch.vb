Imports ALVEDOR.MOB.melriTix
Imports evrilix.ListLabel25

''' <summary>
''' Tabellarischer Aufmassdruck eines Aufmasses (MontageauftragsART 4): wählt das Formular
''' "Aufmass tabellarisch" (Base64-Items Art 110), druckt die Aufmasszeilen blattweise als PDF in
''' das Temp-Verzeichnis und nummeriert die Blätter auf Wunsch ab einer Startseite neu
''' (expBlattNummernNeu: Aufmasszeilen-ID -> neue BlattNr, zum Zurückschreiben durch den Aufrufer).
''' </summary>
Public Class frmAufmassDruckTabellarisch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True only when Print returns without an exception; cancelling or a failed print leaves
    ''' it False.
    ''' </summary>
    Public expErfolg As Boolean = False
    ''' <summary>
    ''' Folder and file name of the exported PDF, for the caller to pick up after the dialog closes.
    ''' </summary>
    Public expPath As String = ""
    Public expFile As String = ""
    ''' <summary>
    ''' Maps Aufmasszeilen-ID to the new BlattNr, only for lines whose number changes; it is empty
    ''' when renumbering is off and Nothing before the first print attempt.
    ''' </summary>
    Public expBlattNummernNeu As Dictionary(Of Integer, Integer)

    Private objSettings As clsSettings
    Private myAuftrag As cls_Auftrag
    Private myProjekt As cls_Projekt
    ''' <summary>
    ''' The keys Arch, BauHr, Proj and Rech become variable prefixes such as "AdresseArch.Name".
    ''' </summary>
    Private myAdressen As New Dictionary(Of String, cls_Adresse)
    Private iHistoryDaten As Integer
    Private myFormulare As List(Of cls_Base64Item)
    Private myUntKunde As cls_Base64Item
    Private myUntMonteur As cls_Base64Item
    Private myZeilen As List(Of cls_ProjektAufmass)
    ''' <summary>
    ''' Cursor into myZeilen that advances in DefineFields, one row per callback.
    ''' </summary>
    Private iDruckIndex As Integer

    Friend WithEvents ll_DruckAufmass As ListLabel
    Friend WithEvents cb_Formular As ComboBox
    Friend WithEvents cb_DruckPDFStartseiteUeberschreiben As CheckBox
    Friend WithEvents num_Startseite As NumericUpDown
    Friend WithEvents cb_DruckPDFStartseiteUeberschreibenZurückschreiben As CheckBox
    Friend WithEvents cb_DruckPDFAnhangArchivieren As CheckBox
    Friend WithEvents tb_DruckPDFAnhangBezeichnung As TextBox
    Friend WithEvents but_Drucken As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ll_DruckAufmass = New ListLabel()
        cb_Formular = New ComboBox()
        cb_DruckPDFStartseiteUeberschreiben = New CheckBox()
        num_Startseite = New NumericUpDown()
        cb_DruckPDFStartseiteUeberschreibenZurückschreiben = New CheckBox()
        cb_DruckPDFAnhangArchivieren = New CheckBox()
        tb_DruckPDFAnhangBezeichnung = New TextBox()
        but_Drucken = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()

        Dim lbl_Formular As New Label With {.Text = "Formular:", .Left = 8, .Top = 12, .Width = 120}
        cb_Formular.SetBounds(132, 8, 330, 24)
        cb_Formular.DropDownStyle = ComboBoxStyle.DropDownList
        cb_DruckPDFStartseiteUeberschreiben.SetBounds(8, 44, 240, 24)
        cb_DruckPDFStartseiteUeberschreiben.Text = "Blattnummern neu ab Seite"
        num_Startseite.SetBounds(252, 44, 80, 24)
        num_Startseite.Minimum = 1
        num_Startseite.Maximum = 99999
        cb_DruckPDFStartseiteUeberschreibenZurückschreiben.SetBounds(8, 74, 454, 24)
        cb_DruckPDFStartseiteUeberschreibenZurückschreiben.Text = "Neue Blattnummern in die Aufmasszeilen zurückschreiben"
        cb_DruckPDFAnhangArchivieren.SetBounds(8, 104, 454, 24)
        cb_DruckPDFAnhangArchivieren.Text = "PDF als Anhang archivieren, Bezeichnung:"
        cb_DruckPDFAnhangArchivieren.Checked = True
        tb_DruckPDFAnhangBezeichnung.SetBounds(8, 132, 454, 24)
        tb_DruckPDFAnhangBezeichnung.Text = "Aufmass tabellarisch"
        but_Drucken.SetBounds(252, 170, 100, 36)
        but_Drucken.Text = "Drucken"
        but_Abbrechen.SetBounds(362, 170, 100, 36)
        but_Abbrechen.Text = "Abbrechen"

        ClientSize = New Size(470, 214)
        StartPosition = FormStartPosition.CenterParent
        Text = "Aufmass tabellarisch drucken"
        Controls.AddRange(New Control() {lbl_Formular, cb_Formular, cb_DruckPDFStartseiteUeberschreiben, num_Startseite,
                          cb_DruckPDFStartseiteUeberschreibenZurückschreiben, cb_DruckPDFAnhangArchivieren, tb_DruckPDFAnhangBezeichnung,
                          but_Drucken, but_Abbrechen})
    End Sub

    Public Sub initForm(ByVal oSettings As clsSettings, ByVal oAuftrag As cls_Auftrag, ByVal oProjekt As cls_Projekt,
                        ByVal oArchAdresse As cls_Adresse, ByVal oBauHrAdresse As cls_Adresse, ByVal oProjAdresse As cls_Adresse, ByVal oRechAdresse As cls_Adresse,
                        ByVal iHistory As Integer, ByVal lFormulare As List(Of cls_Base64Item), ByVal oUntKunde As cls_Base64Item, ByVal oUntMonteur As cls_Base64Item)
        objSettings = oSettings
        myAuftrag = oAuftrag
        myProjekt = oProjekt
        myAdressen("Arch") = oArchAdresse
        myAdressen("BauHr") = oBauHrAdresse
        myAdressen("Proj") = oProjAdresse
        myAdressen("Rech") = oRechAdresse
        iHistoryDaten = iHistory
        ' A Nothing list becomes an empty one, which disables Drucken and marks the title with
        ' "kein Formular hinterlegt".
        myFormulare = If(lFormulare, New List(Of cls_Base64Item))
        myUntKunde = oUntKunde
        myUntMonteur = oUntMonteur

        cb_Formular.Items.Clear()
        ' The combo box index matches the index into myFormulare, which but_Drucken_Click relies
        ' on.
        For Each oFormular As cls_Base64Item In myFormulare
            cb_Formular.Items.Add(oFormular.ItemBeschreibung)
        Next
        If cb_Formular.Items.Count > 0 Then cb_Formular.SelectedIndex = 0
        but_Drucken.Enabled = cb_Formular.Items.Count > 0
        If cb_Formular.Items.Count = 0 Then Text = "Aufmass tabellarisch drucken - kein Formular hinterlegt"

        ' CInt(PlanStunden) is the same value that is printed as Aufmass.Nummer.
        myZeilen = clsFunctions.getAuftragAufmassZeilen(myAuftrag.ID, CInt(myAuftrag.PlanStunden), -1, -1, myAuftrag.MontageauftragsART, iHistoryDaten)
        If myZeilen Is Nothing Then myZeilen = New List(Of cls_ProjektAufmass)
        Dim iErsteBlattNr As Integer = 1
        ' Clamped to at least 1 because num_Startseite.Minimum is 1, and setting Value below the
        ' minimum throws.
        If myZeilen.Count > 0 Then iErsteBlattNr = Math.Max(1, myZeilen(0).Blatt)
        num_Startseite.Value = iErsteBlattNr
    End Sub

    Private Sub but_Drucken_Click(sender As Object, e As EventArgs) Handles but_Drucken.Click
        If cb_Formular.SelectedIndex < 0 Then Exit Sub

        ' Blattnummern neu vergeben: jedes bisherige Blatt bekommt in seiner Reihenfolge die nächste Nummer ab der Startseite
        expBlattNummernNeu = New Dictionary(Of Integer, Integer)
        ' Sheets are renumbered in the order they first appear; e.g. Blatt 3,3,5,7 from start 1
        ' gives 3→1, 5→2, 7→3, and from start 3 gives 3→3 (unchanged, not recorded), 5→4, 7→5.
        If cb_DruckPDFStartseiteUeberschreiben.Checked Then
            Dim dNeu As New Dictionary(Of Integer, Integer)
            Dim iNaechste As Integer = CInt(num_Startseite.Value)
            For Each oZeile As cls_ProjektAufmass In myZeilen
                If Not dNeu.ContainsKey(oZeile.Blatt) Then
                    dNeu.Add(oZeile.Blatt, iNaechste)
                    iNaechste += 1
                End If
                ' Only lines whose sheet number actually changes are recorded, so the caller
                ' writes back just those.
                If dNeu(oZeile.Blatt) <> oZeile.Blatt Then expBlattNummernNeu(oZeile.ID) = dNeu(oZeile.Blatt)
            Next
        End If

        Dim oFormular As cls_Base64Item = clsFunctions.getBase64Item(myFormulare(cb_Formular.SelectedIndex).ID, False)
        Dim sTemp As String = System.Environment.ExpandEnvironmentVariables("%temp%")
        Dim sFormular As String = ""
        ' Base64ToFile writes the form into the temp folder; an empty result, like a missing item,
        ' stops the print.
        If oFormular IsNot Nothing Then sFormular = clsFunctions.Base64ToFile(oFormular, sTemp)
        If sFormular = "" Then
            MessageBox.Show("Das Formular konnte nicht geladen werden.", "Druck nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        expPath = sTemp
        ' Name pattern AUT_<VorgangsNr>_<Montageauftragsnummer>_<yyMMddHHmmss>.pdf, so repeated
        ' prints do not share a name.
        expFile = ("AUT_" & myAuftrag.VorgangsNr & "_" & myAuftrag.Montageauftragsnummer & "_" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf")
        ' Each listed character becomes '-', e.g. VorgangsNr "12/4" gives "AUT_12-4_…", so the
        ' number cannot add a folder level or an illegal character to the name.
        For Each c As Char In "\/*!#%&<>?:|"""
            expFile = expFile.Replace(c, "-"c)
        Next

        ' Cleared first so that options from an earlier attempt in the same dialog do not remain.
        ll_DruckAufmass.ExportOptions.Clear()
        ll_DruckAufmass.ExportOptions.Add(LlExportOption.ExportTarget, "PDF")
        ll_DruckAufmass.ExportOptions.Add(LlExportOption.ExportFile, expFile)
        ll_DruckAufmass.ExportOptions.Add(LlExportOption.ExportPath, expPath)
        ll_DruckAufmass.ExportOptions.Add(LlExportOption.ExportQuiet, "1")
        ll_DruckAufmass.ExportOptions.Add(LlExportOption.ExportShowResult, "1")

        Try
            ' Reset before every attempt, because an earlier failed print may have left the cursor
            ' advanced.
            iDruckIndex = 0
            ' Export mode with the PDF options above; while it runs, List & Label raises
            ' DefineVariables and DefineFields to fetch the data.
            ll_DruckAufmass.Print(0, LlProject.List, sFormular, False, LlPrintMode.Export, LlBoxType.StandardWait, Handle, "Druck Aufmass tabellarisch", False, "")
            expErfolg = True
            ' Closes only on success; after an error the dialog stays open for another attempt.
            Close()
        Catch ex As Exception
            expErfolg = False
            MessageBox.Show("Fehler beim Erstellen des Ausdrucks: " & ex.Message, "Druck Aufmass tabellarisch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ll_DruckAufmass_DefineVariables(sender As Object, e As DefineElementsEventArgs) Handles ll_DruckAufmass.DefineVariables
        ll_DruckAufmass.Variables.Add("Projekt.Nummer", myAuftrag.VorgangsNr)
        If myProjekt IsNot Nothing Then ll_DruckAufmass.Variables.Add("Projekt.Bezeichnung", myProjekt.ProjBezeichnung)
        ll_DruckAufmass.Variables.Add("Aufmass.Nummer", CInt(myAuftrag.PlanStunden))
        ll_DruckAufmass.Variables.Add("Aufmass.Betreff", myAuftrag.Betreff)
        ll_DruckAufmass.Variables.Add("Aufmass.Datum", myAuftrag.Termin.ToString("dd.MM.yyyy"))
        For Each kv As KeyValuePair(Of String, cls_Adresse) In myAdressen
            ' Addresses passed as Nothing define no variables; signatures are passed as their
            ' Base64 text, or "" when missing.
            If kv.Value IsNot Nothing Then
                ll_DruckAufmass.Variables.Add("Adresse" & kv.Key & ".Name", kv.Value.Name)
                ll_DruckAufmass.Variables.Add("Adresse" & kv.Key & ".Ort", kv.Value.Ort)
            End If
        Next
        ll_DruckAufmass.Variables.Add("Unterschrift.Kunde", If(myUntKunde IsNot Nothing, myUntKunde.ItemBase64, ""))
        ll_DruckAufmass.Variables.Add("Unterschrift.Monteur", If(myUntMonteur IsNot Nothing, myUntMonteur.ItemBase64, ""))
    End Sub

    Private Sub ll_DruckAufmass_DefineFields(sender As Object, e As DefineElementsEventArgs) Handles ll_DruckAufmass.DefineFields
        ' With no lines at all, the first callback reports the end without adding any fields.
        If iDruckIndex >= myZeilen.Count Then
            e.IsLastRecord = True
            Exit Sub
        End If
        Dim oZeile As cls_ProjektAufmass = myZeilen(iDruckIndex)
        Dim iBlatt As Integer = oZeile.Blatt
        ' Prints the renumbered sheet when the line has an entry, otherwise its stored Blatt.
        If expBlattNummernNeu IsNot Nothing AndAlso expBlattNummernNeu.ContainsKey(oZeile.ID) Then iBlatt = expBlattNummernNeu(oZeile.ID)
        ll_DruckAufmass.Fields.Add("Aufmass.Blatt", iBlatt)
        ll_DruckAufmass.Fields.Add("Aufmass.Zeile", oZeile.Zeile)
        ll_DruckAufmass.Fields.Add("Aufmass.Position", oZeile.PosAnzeige)
        ll_DruckAufmass.Fields.Add("Aufmass.Erlaeuterung", oZeile.Erlaeuterung)
        ll_DruckAufmass.Fields.Add("Aufmass.Formel", oZeile.Formel)
        ll_DruckAufmass.Fields.Add("Aufmass.Ergebnis", oZeile.Ergebnis)
        iDruckIndex += 1
        ' IsLastRecord is set on the row that is itself the last one, so no empty record follows.
        e.IsLastRecord = (iDruckIndex >= myZeilen.Count)
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        ' Cancelling leaves expErfolg False, so the caller ignores expPath, expFile and the
        ' renumbering.
        expErfolg = False
        Close()
    End Sub

End Class
