' Builds the project details form and fills it from the project and its exchange info for the
' given project number. The constructor stores the settings and connector and then calls init,
' which hides tabs and adds the address frame. init then calls AktualisiereAnzeige to fill the
' header fields and uses the options string to pick a starting tab. FormClosing releases the
' browser and the delivery-notice control. The WHERE strings and counter fields are shared with
' the other parts of this partial class.
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmProjektdetails
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Dim bBackgroundworkerNötig As Boolean = True
    Dim iAnzMontageaufträgeGesamt As Integer = 0
    Dim iAnzMontageaufträgeOffenHeute As Integer = 0
    Dim iAnzBedarfsmeldungenErfasst As Integer = 0
    Dim iAnzBedarfsmeldungenMitLieferung As Integer = 0
    Dim iAnzTagesberichteGesamt As Integer = 0
    Dim iAnzTagesberichteOffenHeute As Integer = 0
    Dim iAnzAufmasseInBearbeitung As Integer = 0
    Dim iAnzAufmassMaxNr As Double = 0

    Dim b0Aktionen As Boolean = False
    Dim b1Adressen As Boolean = False
    Dim b2Bemerkungen As Boolean = False
    Dim b3LV As Boolean = False
    Dim b4Nachträge As Boolean = False
    Dim b5Baustellenlager As Boolean = False
    Dim b6Pinnwand As Boolean = False
    Dim b7Projektstand As Boolean = False
    Dim b7ProjektstandTab2Aufmasse As Boolean = False
    Dim b8Projektmappe As Boolean = False
    Dim b9Projekt As Boolean = False

    Dim _LohnartenBetrag As List(Of String) = New List(Of String)

    Dim bAkt1 As Boolean = False
    Dim bAkt2 As Boolean = False
    Dim bAkt3 As Boolean = False
    Dim bAkt4 As Boolean = False
    Dim bAkt5 As Boolean = False

    ''' <summary>
    ''' Keeps needs reports with Status &gt;= 1 and MOBStatus &lt;= 500. It drops a row only when
    ''' all three hold: ID_Hauptsystem &gt; -1, Status = 1 and MOBStatus = 500. For example, Status
    ''' 1, MOBStatus 500 and ID_Hauptsystem 3 is dropped, but the same row with ID_Hauptsystem -1 is
    ''' kept.
    ''' </summary>
    Dim sWHEREQuery As String = "WHERE (Bedarfsmeldung.Status >= 1 AND Bedarfsmeldung.MOBStatus <= 500) AND NOT (Bedarfsmeldung.ID_Hauptsystem > -1 AND Bedarfsmeldung.Status = 1 AND Bedarfsmeldung.MOBStatus = 500)"
    Dim sWHEREQueryProjekt As String = ""

    Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByVal sProjNr As String, ByVal sParam1 As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        ' Both must be set before init runs, because init reads objSettings.BuBoDefinition and
        ' passes both objects to the address frame.
        objConnector = myObjConnector

        ' sParam1 must not be Nothing, because init calls ToUpper on it.
        init(sProjNr, sParam1)
    End Sub

    ''' <summary>
    ''' If the exchange info is missing, only the message is shown and the whole setup is skipped.
    ''' This matters because AktualisiereAnzeige reads myProjektAustauschinfo without a Nothing
    ''' check.
    ''' </summary>
    Private Sub init(ByVal sProjNr As String, ByVal sParam1 As String)

        myProjekt = ALVEDOR.MOB.melriTix.clsFunctions.getProjekt(sProjNr)
        Me.Text = "Projekt: " & sProjNr

        myProjektAustauschinfo = ALVEDOR.MOB.melriTix.clsFunctions.getProjektAustauschinfo(sProjNr)
        Param1 = sParam1

        If myProjektAustauschinfo Is Nothing Then
            MessageBox.Show("Das Projekt ist nicht mehr vorhanden. Bitte laden Sie es ggf. erneut", "Projekt nicht vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            'Ausblenden allgemeiner Reiter
            If (TabControl_Projektdetails.TabPages.ContainsKey("tab_Projektmappe")) Then
                ' The project folder tab is removed whenever it is present.
                TabControl_Projektdetails.TabPages.RemoveByKey("tab_Projektmappe")
            End If

            If (TabControl_Projektdetails.TabPages.ContainsKey("tab_Pinnwand")) Then
                ' The pinboard tab stays only when BuBoDefinition is exactly 1.
                If Not (objSettings.BuBoDefinition = 1) Then
                    TabControl_Projektdetails.TabPages.RemoveByKey("tab_Pinnwand")
                End If
            End If

            ' The check keeps a second frame from being added if init runs again while the control
            ' already exists.
            If ctrlAdressframe Is Nothing Then
                ctrlAdressframe = New ALVEDOR.MOB.bnMOBAdressOnline.ctrlAdressFrameOfflineMiddlesize(objSettings, objConnector)
                Me.Panel_Adressframe.Controls.Add(ctrlAdressframe)
                ctrlAdressframe.Dock = DockStyle.Fill
            End If

            AktualisiereAnzeige()

            ' Flags are matched without regard to case, by substring. Only the first matching
            ' flag, in the order PROJBERICHT, PROJAUFMASS, PROJMA, PROJBM, takes effect. For
            ' example, "projma=true;historydaten=true" opens the assembly orders tab with filter
            ' index 1.
            If sParam1.ToUpper.Contains("PROJBERICHT=TRUE") Then
                TabControl_Projektdetails.SelectedTab = tab_Aktionen
                TabControl_Aktionen.SelectedTab = TabAktion_Tagesberichte


                If sParam1.ToUpper.Contains("HISTORYDATEN=TRUE") Then
                    cb_BerichteAnzeigefilter.SelectedIndex = 1
                Else
                    cb_BerichteAnzeigefilter.SelectedIndex = 0
                End If
            ElseIf sParam1.ToUpper.Contains("PROJAUFMASS=TRUE") Then
                TabControl_Projektdetails.SelectedTab = tab_Aktionen
                TabControl_Aktionen.SelectedTab = TabAktion_Aufmasse


                If sParam1.ToUpper.Contains("HISTORYDATEN=TRUE") Then
                    cb_AufmassAnzeigefilter.SelectedIndex = 1
                Else
                    cb_AufmassAnzeigefilter.SelectedIndex = 0
                End If
            ElseIf sParam1.ToUpper.Contains("PROJMA=TRUE") Then
                TabControl_Projektdetails.SelectedTab = tab_Aktionen
                TabControl_Aktionen.SelectedTab = TabAktion_Montageaufträge
                ' The tab-change handler is called directly with Nothing arguments, so it must not
                ' rely on sender or e.
                TabControl_Aktionen_SelectedIndexChanged(Nothing, Nothing)

                If sParam1.ToUpper.Contains("HISTORYDATEN=TRUE") Then
                    cb_AufträgeAnzeigefilter.SelectedIndex = 1
                Else
                    cb_AufträgeAnzeigefilter.SelectedIndex = 0
                End If
            ElseIf sParam1.ToUpper.Contains("PROJBM=TRUE") Then
                TabControl_Projektdetails.SelectedTab = tab_Aktionen
                TabControl_Aktionen.SelectedTab = TabAktion_Bedarfsmeldung
                TabControl_Aktionen_SelectedIndexChanged(Nothing, Nothing)

                If sParam1.ToUpper.Contains("HISTORYDATEN=TRUE") Then
                End If
            End If

            AktualisiereRechte()

            ' Each grid keeps its font family and takes only its size from the settings.
            Grid_LokalAufmasse.Font = New Drawing.Font(Grid_LokalAufmasse.Font.FontFamily, objSettings.GridUebFontSize)
            Grid_LokalAufträge.Font = New Drawing.Font(Grid_LokalAufträge.Font.FontFamily, objSettings.GridUebFontSize)
            Grid_LokalBerichte.Font = New Drawing.Font(Grid_LokalBerichte.Font.FontFamily, objSettings.GridUebFontSize)
            Grid_LokalBM.Font = New Drawing.Font(Grid_LokalBM.Font.FontFamily, objSettings.GridUebFontSize)
        End If
    End Sub

    Private Sub frmProjektdetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ''MOB_001
        If Not myBrowser Is Nothing Then
            myBrowser.Dispose()
            myBrowser = Nothing
        End If

        If Not ctrlLieferavis Is Nothing Then
            ' DisposeItems is called before Dispose and before the reference is cleared.
            ctrlLieferavis.DisposeItems()
            ctrlLieferavis.Dispose()
            ctrlLieferavis = Nothing
        End If

        'Endlich funktioniert die Methode um den arbeitsspeicher freizugeben...
        System.GC.Collect()
        System.GC.Collect()
        System.GC.Collect()
    End Sub


    ''' <summary>
    ''' Dates not after 1 Jan 2002 count as unset, and their text boxes keep their current text. The
    ''' age panel is only evaluated when SyncAustauschDB is set; otherwise its visibility stays
    ''' unchanged.
    ''' </summary>
    Private Sub AktualisiereAnzeige()

        Dim oZeitProtokoll As cls_ZeitProtokoll
        Dim oAdresse As cls_Adresse

        ' Sync-Informationen ausgeben.
        If myProjektAustauschinfo.SyncKopfdaten > New Date(2002, 1, 1) Then
            tb_SyncKopfdaten.Text = myProjektAustauschinfo.SyncKopfdaten.ToString
        End If
        If myProjektAustauschinfo.SyncAustauschDB > New Date(2002, 1, 1) Then
            tb_SyncAustauschDB.Text = myProjektAustauschinfo.SyncAustauschDB.ToString

            ' The age is measured from now, and "N0" rounds the day count shown in the label.
            ' A sync later than now gives a negative span and hides the
            ' panel.
            Dim iAlter As System.TimeSpan = Date.Now - myProjektAustauschinfo.SyncAustauschDB
            ' Ten days or more shows red, three days or more shows yellow, and anything younger
            ' hides the panel. For example, a sync 5.4 days ago shows yellow with "5 Tage".
            If iAlter.TotalDays >= 10 Then
                Panel_Datenstand.BackColor = Color.Red
                lbl_Datenstand.Text = "Datenbestand veraltet - bitte online aktualisieren (Alter: " & iAlter.TotalDays.ToString("N0") & " Tage)"
                Panel_Datenstand.Visible = True
            ElseIf iAlter.TotalDays >= 3 Then
                Panel_Datenstand.BackColor = Color.Yellow
                lbl_Datenstand.Text = "Datenbestand veraltet - bitte online aktualisieren (Alter: " & iAlter.TotalDays.ToString("N0") & " Tage)"
                Panel_Datenstand.Visible = True
            Else
                Panel_Datenstand.Visible = False
            End If
        End If

        If myProjektAustauschinfo.SyncArchiv > New Date(2002, 1, 1) Then
            tb_SyncArchiv.Text = myProjektAustauschinfo.SyncArchiv.ToString
        End If
        oZeitProtokoll = ALVEDOR.MOB.melriTix.clsFunctions.getZeitProtokoll(1, myProjektAustauschinfo.ProjNr, Date.Now)
        If Not oZeitProtokoll Is Nothing Then
            ' Shows when the time report was last checked and by whom.
            tb_SyncZeitmeldungen.Text = oZeitProtokoll.LetzterCheckAm.ToString & " (" & oZeitProtokoll.LetzterCheckDurch & ")"
        End If

        ' Allgemeine Informationen zum Projekt ausgeben.
        tb_ProjNr.Text = myProjekt.ProjNr
        oAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(myProjekt.ProjAdr)
        If Not oAdresse Is Nothing Then
            tb_ProjAdr.Text = oAdresse.Ort & ", " & oAdresse.Strasse & ", " & oAdresse.Name
        End If
        ' Converts bare line feeds to CR+LF so the multiline text box shows the line breaks.
        tb_ProjBezeichnung.Text = myProjekt.ProjBezeichnung.Replace(vbLf, vbCrLf)
        ToolTip_ProjektBezeichnung.UseAnimation = True
        ToolTip_ProjektBezeichnung.UseFading = True
        ToolTip_ProjektBezeichnung.SetToolTip(tb_ProjNr, myProjekt.ProjBezeichnung)
        Dim QrCodeProjektInfos As String = myProjekt.ProjNr
        ' The QR text has the form "ProjNr|address|description". Pipes are stripped from the parts
        ' so the separator stays unambiguous, and CR+LF in the description becomes a space. If no
        ' address was found, the middle part is whatever tb_ProjAdr already holds.
        QrCodeProjektInfos = QrCodeProjektInfos & "|" & tb_ProjAdr.Text.Replace("|", "") & "|" & myProjekt.ProjBezeichnung.Replace("|", "").Replace(vbCrLf, " ")
        QRCode_Projektnummer.Text = QrCodeProjektInfos
        tb_Auftraggeber.Text = myProjekt.Auftraggeber
        tb_SachBearb.Text = myProjekt.SachBearb
        Dim sZeitraum As String = ""
        If myProjekt.Beginn > New Date(2002, 1, 1) Then
            ' With no completion date the range ends in " - ...", for example "dd.MM.yyyy - ...".
            ' Without a start date, tb_Zeitraum is left unchanged.
            sZeitraum = myProjekt.Beginn.ToString("dd.MM.yyyy")
            If myProjekt.FertigStellung > New Date(2002, 1, 1) Then
                sZeitraum = sZeitraum & " - " & myProjekt.FertigStellung.ToString("dd.MM.yyyy")
            Else
                sZeitraum = sZeitraum & " - ..."
            End If
            tb_Zeitraum.Text = sZeitraum
        End If

        ' The label is set when at least one of the three infos is non-empty. Or evaluates all
        ' three comparisons.
        If Not (myProjekt.Info1 = "") Or Not (myProjekt.Info2 = "") Or Not (myProjekt.Info3 = "") Then
            lbl_ProjektInfos123.Text = "Info 1-3: " & myProjekt.Info1 & " / " & myProjekt.Info2 & " / " & myProjekt.Info3
        End If

        ' Grid Feld setzen - ZeitErfassung Projektwahl
        ALVEDOR.MOB.melriTix.clsFunctions.setGrdFeld("LetzteProjNr", myProjekt.ProjNr)
        Dim string_PBez As String = myProjekt.ProjBezeichnung
        If string_PBez.Length > 50 Then
            ' A 60-character description becomes its first 50 characters plus "...". The address
            ' is then added on a new line, and the result is stored as LetzteProjBe.
            string_PBez = string_PBez.Substring(0, 50) & "..."
        End If
        string_PBez = string_PBez & vbNewLine & tb_ProjAdr.Text

        ALVEDOR.MOB.melriTix.clsFunctions.setGrdFeld("LetzteProjBe", string_PBez)

        ' Projektbild aktualisieren
        pb_ProjektBild.Image = ALVEDOR.MOB.melriTix.clsFunctions.getProjektBild(myProjekt.ProjNr)

        ' Entscheidung: Projektadressen als Images ausblenden und stattdessen als LinkLabel anzeigen.
        llbl_ProjAdr.Text = "Projekt: " & myProjekt.ProjAdr
        ' The link labels show the raw address keys from the project, not resolved addresses.
        llbl_RechAdr.Text = "Rechnung: " & myProjekt.RechAdr
        llbl_Bauherr.Text = "Bauherr: " & myProjekt.BauHrAdr
        llbl_Architekt.Text = "Architekt: " & myProjekt.ArchAdr
    End Sub

End Class
