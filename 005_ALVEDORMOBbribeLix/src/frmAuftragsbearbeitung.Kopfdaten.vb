' Fills the header area of the order form from the loaded order in myAuftrag and prepares the
' material position list. AktualisiereLabels sets the window title, the heading and the section
' captions for daily reports (kind 3) and measurements (kind 4). AktualisiereKopfdatenAnzeige
' fills the date, the appointment, the subject, the address, the address history link and the QR
' code, calling clsFunctions lookups for the appointment, the linked order, the address and the
' fitter names. myAuftrag and objSettings must be set before either method runs.
' AktualisiereMaterialposFromDB must run before AktualisiereMaterialposTitelanzeige, because the
' latter reads the myPositionen it loads.
Imports ALVEDOR.MOB.melriTix
Imports System.IO.File
Imports System.Drawing.Color
Imports System.Math

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Supplies the configured fitter's personnel number, used to leave that fitter out of the
    ''' extra staff list, and the fitter's name shown in lbl_Monteur.
    ''' </summary>
    Private objSettings As clsSettings
    ''' <summary>
    ''' Set to False while the title combo box is being filled and back to True once it is done.
    ''' </summary>
    Private GridComplete As Boolean
    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' Passed unchanged to clsFunctions.getAuftragPositionen when the positions are loaded.
    ''' </summary>
    Private iHistoryDaten As Integer
    ''' <summary>
    ''' Written by AktualisiereMaterialposFromDB and read by AktualisiereMaterialposTitelanzeige; it
    ''' is Nothing until the load has run.
    ''' </summary>
    Private myPositionen As cls_Positionen

    Friend WithEvents but_Abschluss_DruckWeitere As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents llbl_AdressMontJournHistory As System.Windows.Forms.LinkLabel
    Friend WithEvents QRCode_Montageauftragsnummer As C1.Win.C1BarCode.C1QRCode

    ''' <summary>
    ''' Auftragsüberschrift aktualisieren
    ''' </summary>
    ''' <param name="iMontageauftragsART"></param>
    ''' <param name="iHistoryDaten"></param>
    ''' <remarks></remarks>
    Private Sub AktualisiereLabels(iMontageauftragsART As Integer, iHistoryDaten As Integer)

        'Labels / Überschrift etc. je nach Art anpassen 
        If iMontageauftragsART = 3 Then 'MontageauftragsART "AZ" - Tagesbericht
            ' A daily report is headed by its Wiedervorlage date, while a measurement (below) is
            ' headed by PlanStunden formatted "N0" as its number. Any kind other than 3 or 4
            ' leaves all labels and buttons unchanged.
            Text = "Tagesbericht " & myAuftrag.Wiedervorlage.ToString("dd.MM.yyyy") & " - Projekt: " & myAuftrag.VorgangsNr
            lbl_Montagebericht.Text = "Tagesbericht " & myAuftrag.Wiedervorlage.ToString("dd.MM.yyyy") 'Überschrift
            lbl_AdressHeader.Text = "Baustellen-Adresse:"
            lbl_AuszufArbeitenHeader.Text = "Betreff:"
            lbl_AuftragsdatenHeader.Text = "Tagesberichtsdaten:"
            lbl_MontageauftragsnummerHeader.Text = "Berichtsnr.:"

            ' Both report kinds hide the four appointment labels, so AktualisiereKopfdatenAnzeige
            ' can still fill them without the values being shown.
            lbl_TerminHeader.Visible = False
            lbl_Termin.Visible = False
            lbl_TermintextHeader.Visible = False
            lbl_Termintext.Visible = False

            UiTabPage4.Text = "Bericht"
            but_AZt_Aktionen.Visible = True
            UiCommandManager1.Commands("Bea_AZt_InPosition").Enabled = Janus.Windows.UI.InheritableBoolean.True
            but_Abschluss_AZtBeenden.Enabled = False
            but_Abschluss_AZtBeenden.Visible = False
            but_Abschluss_DruckWeitere.Enabled = True
            but_Abschluss_DruckWeitere.Visible = True
        ElseIf iMontageauftragsART = 4 Then 'MontageauftragsART "AU" - Aufmass
            Text = "Aufmass Nr. " & myAuftrag.PlanStunden.ToString("N0") & " - Projekt: " & myAuftrag.VorgangsNr
            lbl_Montagebericht.Text = "Aufmass Nr. " & myAuftrag.PlanStunden.ToString("N0") 'Überschrift
            lbl_AdressHeader.Text = "Baustellen-Adresse:"
            lbl_AuszufArbeitenHeader.Text = "Betreff:"
            lbl_AuftragsdatenHeader.Text = "Aufmassdaten:"
            lbl_MontageauftragsnummerHeader.Text = "Berichtsnr.:"

            lbl_TerminHeader.Visible = False
            lbl_Termin.Visible = False
            lbl_TermintextHeader.Visible = False
            lbl_Termintext.Visible = False

            ' Only the measurement kind renames the second tab and hides the daily report action
            ' button; both kinds enable the same command and swap the finish button for the print
            ' button.
            UiTabPage2.Text = "Zusatz-Positionen"
            UiTabPage4.Text = "Dokumentation"
            but_AZt_Aktionen.Visible = False
            UiCommandManager1.Commands("Bea_AZt_InPosition").Enabled = Janus.Windows.UI.InheritableBoolean.True
            but_Abschluss_AZtBeenden.Enabled = False
            but_Abschluss_AZtBeenden.Visible = False
            but_Abschluss_DruckWeitere.Enabled = True
            but_Abschluss_DruckWeitere.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Builds every header label from myAuftrag plus the lookups for the appointment, the linked
    ''' order and the address. The order of steps matters: the date and lbl_Termintext are written
    ''' first and then overwritten or extended by later blocks.
    ''' </summary>
    Private Sub AktualisiereKopfdatenAnzeige()
        Dim strText As String
        Dim strTerminText As String = ""

        'Betreff
        lbl_Betreff.Text = myAuftrag.Betreff

        'Erstelltdatum -> Auftragsdatenanzeige oben links
        If myAuftrag.CreateDate = Date.MinValue Then
            ' An unset creation date (Date.MinValue) is shown as "-" instead of the formatted
            ' minimum date.
            lbl_Datum.Text = "-"
        Else
            lbl_Datum.Text = myAuftrag.CreateDate.ToString("dd.MM.yy")
        End If

        'Link MontageJournal -> Adressenhistorie
        If myAuftrag.MontageauftragsART = 0 Then 'Montage
            ' The history link is only offered for kind 0 orders that have an address number;
            ' every other case hides it.
            If myAuftrag.AdrNrGes = "" Then
                llbl_AdressMontJournHistory.Visible = False
            Else
                Dim oListMontageJournalAdressen As List(Of bnMOBBasis.cls_Auftrag) = clsFunctions.getAdressMontJournHistoryAuftraege(myAuftrag.AdrNrGes, myAuftrag.Montageauftragsnummer)
                ' Whether the lookup returns Nothing or an empty list, the link shows the same
                ' disabled "no history" text.
                If Not oListMontageJournalAdressen Is Nothing Then
                    If oListMontageJournalAdressen.Count = 0 Then
                        llbl_AdressMontJournHistory.Text = "Keine Auftragshistorie vorhanden"
                        llbl_AdressMontJournHistory.Enabled = False
                    Else

                        Dim iAnzahlMontJournHistory_14d As Integer = 0
                        Dim iAnzahlMontJournHistory_2M As Integer = 0
                        Dim iAnzahlMontJournHistory As Integer = 0

                        'Anzahl der MJ-Einträge dieser Adresse
                        For Each myMontJourn As bnMOBBasis.cls_Auftrag In oListMontageJournalAdressen
                            ' Each entry counts toward the total, and also toward the 2-month
                            ' count if it lies within 14 days, so the windows nest. With
                            ' appointments 5, 30 and 90 days back, the counts are 14d=1, 2M=2 and
                            ' total=3. Future appointments fall into both windows.
                            If myMontJourn.Termin >= Date.Today.AddDays(-14) Then
                                iAnzahlMontJournHistory_14d = iAnzahlMontJournHistory_14d + 1
                                iAnzahlMontJournHistory_2M = iAnzahlMontJournHistory_2M + 1
                            Else
                                If myMontJourn.Termin >= Date.Today.AddDays(-60) Then
                                    iAnzahlMontJournHistory_2M = iAnzahlMontJournHistory_2M + 1
                                End If
                            End If
                            iAnzahlMontJournHistory = iAnzahlMontJournHistory + 1
                        Next

                        Dim strMontageJournalText As String = ""
                        ' The most recent window that has any entries picks the wording and the
                        ' link colour: red for 2 weeks, blue for 2 months and black otherwise. In
                        ' the example above the text is "1 Einsatz ... 2 Wochen" in red.
                        If iAnzahlMontJournHistory_14d > 0 Then
                            If iAnzahlMontJournHistory_14d = 1 Then
                                strMontageJournalText = iAnzahlMontJournHistory_14d.ToString & " Einsatz an diesem Ort in den letzten 2 Wochen"
                            Else
                                strMontageJournalText = iAnzahlMontJournHistory_14d.ToString & " Einsätze an diesem Ort in den letzten 2 Wochen"
                            End If

                            llbl_AdressMontJournHistory.LinkColor = Color.Red

                        ElseIf iAnzahlMontJournHistory_2M > 0 Then
                            If iAnzahlMontJournHistory_2M = 1 Then
                                strMontageJournalText = iAnzahlMontJournHistory_2M.ToString & " Einsatz an diesem Ort in den letzten 2 Monaten"
                            Else
                                strMontageJournalText = iAnzahlMontJournHistory_2M.ToString & " Einsätze an diesem Ort in den letzten 2 Monaten"
                            End If

                            llbl_AdressMontJournHistory.LinkColor = Color.Blue
                        Else
                            'Länger als 2 Monate her
                            If iAnzahlMontJournHistory = 1 Then
                                strMontageJournalText = iAnzahlMontJournHistory.ToString & " Einsatz an diesem Ort in der Auftragshistorie"
                            Else
                                strMontageJournalText = iAnzahlMontJournHistory.ToString & " Einsätze an diesem Ort in der Auftragshistorie"
                            End If

                            llbl_AdressMontJournHistory.LinkColor = Color.Black
                        End If

                        ' All three counts are always appended, so the example ends with " (2 Wo.:
                        ' 1 / 2 Mo.: 2 / Ges.: 3)".
                        strMontageJournalText = strMontageJournalText & " (2 Wo.: " & iAnzahlMontJournHistory_14d.ToString & " / 2 Mo.: " & iAnzahlMontJournHistory_2M.ToString & " / Ges.: " & iAnzahlMontJournHistory.ToString & ")"
                        llbl_AdressMontJournHistory.Text = strMontageJournalText
                    End If
                Else
                    llbl_AdressMontJournHistory.Text = "Keine Auftragshistorie vorhanden"
                    llbl_AdressMontJournHistory.Enabled = False
                End If
            End If
        Else
            llbl_AdressMontJournHistory.Visible = False
        End If

        'Daten von AZ-Tagesbericht aktualisieren
        If myAuftrag.MontageauftragsART = 3 Then 'AZ-Tagesbericht
            ' For a daily report, the creation date set above is replaced by the Wiedervorlage
            ' date in four-digit-year format.
            lbl_Datum.Text = myAuftrag.Wiedervorlage.ToString("dd.MM.yyyy")

        End If

        'Auftragsnummer
        lbl_Montageauftragsnummer.Text = myAuftrag.Montageauftragsnummer

        'Vorgang
        Select Case myAuftrag.VorgangsArt
            ' lbl_Vorgang gets a short prefix for the operation kind, and the operation number is
            ' appended after it.
            Case 0
                lbl_Vorgang.Text = "Reg.: "
            Case 1
                lbl_Vorgang.Text = "Proj.: "
            Case 2
                lbl_Vorgang.Text = "Wart.: "
            Case 3
                lbl_Vorgang.Text = "Sonst. "
        End Select
        lbl_Vorgang.Text += myAuftrag.VorgangsNr

        'Termintext
        If myAuftrag.TerminId > -1 Then
            'Wenn vorhanden -> Daten aus Kalendar verwenden!
            Dim myTermin As cls_Termin = clsFunctions.getTermin(myAuftrag.TerminId)
            ' A missing calendar entry shows "-". An entry whose start is unset, or not after 1
            ' Jan 2000, shows "nicht vereinbart" and leaves lbl_Termintext untouched.
            If Not myTermin Is Nothing Then
                If myTermin.TerminVon <> Date.MinValue And myTermin.TerminVon > New Date(2000, 1, 1) Then
                    lbl_Termin.Text = myTermin.TerminVon.ToString("dd.MM.yy HH:mm")
                    lbl_Termintext.Text = myTermin.Beschreibung

                    'Kolonnen -> Wenn vorhanden die anderen Monteure einfügen!
                    If Not myTermin.TerminPersItemContainer Is Nothing Then
                        If myTermin.TerminPersItemContainer.Length > 0 Then
                            'Falls Kolonnen, bzw. andere Personen ... für die Info eintragen!
                            Dim strHelp = ""
                            ' Collects the names of other PersArt 1 staff, skipping the configured
                            ' fitter. If a number fails to parse or a lookup throws, the loop
                            ' stops silently and the names gathered so far are still shown.
                            Try
                                For Each oTP As cls_TerminPers In myTermin.TerminPersItemContainer
                                    If Not (oTP.PersArt = 1 And oTP.PersNr = objSettings.ALVEDORMonteurPersonalNr.ToString()) Then
                                        If oTP.PersArt = 1 Then strHelp = strHelp & clsFunctions.getMonteur(Integer.Parse(oTP.PersNr)).Name & vbNewLine
                                    End If
                                Next
                            Catch
                            End Try
                            If strHelp <> "" Then
                                lbl_Termintext.Text = "ZUSÄTZLICHES PERSONAL EINGEPLANT:" & vbNewLine & strHelp & vbNewLine & lbl_Termintext.Text
                            End If
                        End If
                    End If

                    '30.06.2016 Datumsanzeige Termin bis
                    If myTermin.TerminBis.Day = myTermin.TerminVon.Day And myTermin.TerminBis.Month = myTermin.TerminVon.Month And myTermin.TerminBis.Year = myTermin.TerminVon.Year Then
                        ' If start and end fall on the same calendar day, only the end time is
                        ' added ("dd.MM.yy HH:mm - HH:mm"); otherwise the full end date and time
                        ' are added.
                        lbl_Termin.Text += " - " & myTermin.TerminBis.ToString("HH:mm")
                    Else
                        lbl_Termin.Text += " - " & myTermin.TerminBis.ToString("dd.MM.yy HH:mm")
                    End If
                Else
                    lbl_Termin.Text = "nicht vereinbart"
                End If
            Else
                lbl_Termin.Text = "-"
            End If
        Else 'Daten aus Auftragstabelle nehmen
            ' Without a calendar id, the appointment comes from the order's own Termin and
            ' TerminBis fields, using the same same-day rule.
            If myAuftrag.Termin = Date.MinValue Then
                lbl_Termin.Text = "-"
            Else
                lbl_Termin.Text = myAuftrag.Termin.ToString("dd.MM.yy HH:mm")
                '30.06.2016 Datumsanzeige Termin bis
                If myAuftrag.TerminBis.Day = myAuftrag.Termin.Day And myAuftrag.TerminBis.Month = myAuftrag.Termin.Month And myAuftrag.TerminBis.Year = myAuftrag.Termin.Year Then
                    lbl_Termin.Text += " - " & myAuftrag.TerminBis.ToString("HH:mm")
                Else
                    lbl_Termin.Text += " - " & myAuftrag.TerminBis.ToString("dd.MM.yy HH:mm")
                End If
            End If
        End If

        'Betreffanzeige
        strText = ""
        ' The info text is built from Info1 to Info3 of the linked order, joined with " / " as
        ' soon as any one of them is filled. Info1="A", Info2="" and Info3="C" therefore give "A /
        ' / C".
        Select Case myAuftrag.VorgangsArt
            Case 0 'Regieauftrag
                If myAuftrag.VorgangsNr <> "" Then
                    Dim myRegieauftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(myAuftrag.VorgangsNr)
                    If Not myRegieauftrag Is Nothing Then
                        If myRegieauftrag.Info1 <> "" Or myRegieauftrag.Info2 <> "" Or myRegieauftrag.Info3 <> "" Then
                            strText = myRegieauftrag.Info1 & " / " & myRegieauftrag.Info2 & " / " & myRegieauftrag.Info3
                        End If
                    End If
                End If
            Case 1 'Projektauftrag
                If myAuftrag.VorgangsNr <> "" Then
                    Dim myProjektauftrag As cls_Projekt = clsFunctions.getProjekt(myAuftrag.VorgangsNr)
                    If Not myProjektauftrag Is Nothing Then
                        If myProjektauftrag.Info1 <> "" Or myProjektauftrag.Info2 <> "" Or myProjektauftrag.Info3 <> "" Then
                            strText = myProjektauftrag.Info1 & " / " & myProjektauftrag.Info2 & " / " & myProjektauftrag.Info3
                        End If
                    End If
                End If
            Case 2 'Wartungsauftrag
                If myAuftrag.VorgangsNr <> "" Then
                    Dim myWartungsauftrag As cls_WartungAuftrag = clsFunctions.getWartAuftrag(myAuftrag.VorgangsNr)
                    If Not myWartungsauftrag Is Nothing Then
                        ' A maintenance order with an empty AuftragsNr falls back to the work
                        ' order with the same operation number. In that case the fitter notes are
                        ' also appended to lbl_Betreff.
                        If myWartungsauftrag.AuftragsNr <> "" Then
                            If myWartungsauftrag.Info1 <> "" Or myWartungsauftrag.Info2 <> "" Or myWartungsauftrag.Info3 <> "" Then
                                strText = myWartungsauftrag.Info1 & " / " & myWartungsauftrag.Info2 & " / " & myWartungsauftrag.Info3
                            End If
                        Else
                            Dim myRegieauftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(myAuftrag.VorgangsNr)
                            If Not myRegieauftrag Is Nothing Then
                                If myRegieauftrag.Info1 <> "" Or myRegieauftrag.Info2 <> "" Or myRegieauftrag.Info3 <> "" Then
                                    strText = myRegieauftrag.Info1 & " / " & myRegieauftrag.Info2 & " / " & myRegieauftrag.Info3
                                End If

                                'Zusätzliche Infos für Monteur
                                If myRegieauftrag.InfoFuerMonteur <> "" Then
                                    lbl_Betreff.Text += (vbNewLine & vbNewLine)
                                    lbl_Betreff.Text += "Zusätzliche Infos zu diesem Einsatz: " & vbNewLine
                                    lbl_Betreff.Text += myRegieauftrag.InfoFuerMonteur
                                End If
                            End If
                        End If
                    End If
                End If
            ' Other operation kinds add no info text.
            Case 3 'Sonstiger Auftrag

        End Select

        'Betreff + Termin
        If lbl_Termintext.Text <> "" Then lbl_Termintext.Text += vbNewLine & vbNewLine
        ' The info text goes below the appointment text, separated by a blank line. If only the
        ' appointment text exists, it keeps two trailing line breaks.
        If strText <> "" Then lbl_Termintext.Text += strText

        '25.08.2014 wenn Termintext > 100 Zeichen, dann ..
        If lbl_Termintext.Text.Length < 100 Then
            ' Texts shorter than 100 characters disable the appointment text header, which
            ' otherwise stays in its current state.
            lbl_TermintextHeader.Enabled = False
        End If

        'Zugewiesener Monteur
        lbl_Monteur.Text = objSettings.ALVEDORMonteurName

        'Adresse
        strText = ""
        ' Two forms are built side by side: strText is the multi-line label, and strTerminText is
        ' a one-line "name, street, town" string used later in the QR code.
        strTerminText = ""
        If myAuftrag.AdrNrGes <> "" Then
            Dim myAdresse As cls_Adresse = clsFunctions.getAdresse(myAuftrag.AdrNrGes)
            If Not myAdresse Is Nothing Then
                'Name
                If myAdresse.Vorname <> "" Then
                    strText = strText & myAdresse.Vorname & " "
                    strTerminText = strTerminText & myAdresse.Vorname & " "
                End If
                strText = strText & myAdresse.Name & vbNewLine
                strTerminText = strTerminText & myAdresse.Name & ", "

                'Zusatz
                If myAdresse.Zusatz <> "" Then
                    ' The address suffix appears only in the label, never in the QR string.
                    strText = strText & myAdresse.Zusatz & vbNewLine
                End If

                'Strasse
                If myAdresse.Strasse <> "" Then
                    strText = strText & myAdresse.Strasse & vbNewLine
                    strTerminText = strTerminText & myAdresse.Strasse & ", "
                Else
                    ' The PO box street and postcode are used only as label fallbacks; the QR
                    ' string then simply lacks a street or town.
                    If myAdresse.StrassePstf <> "" Then
                        strText = strText & myAdresse.StrassePstf & vbNewLine
                    End If
                End If
                ' A blank line always separates the street block from the postcode and town line.
                strText = strText & vbNewLine

                'Ort
                If myAdresse.PLZ <> "" Then
                    strText = strText & myAdresse.PLZ & " " & myAdresse.Ort
                    strTerminText = strTerminText & myAdresse.Ort
                Else
                    If myAdresse.PLZPstf <> "" Then
                        strText = strText & myAdresse.PLZPstf & " " & myAdresse.OrtPstf
                    End If
                End If
            End If
        Else
            '22.06.2016
            'AdrNrGes leer => Info in Vorname, Name, etc.
            If myAuftrag.Vorname <> "" Then
                ' Without an address number, the name and address fields stored on the order are
                ' used, with no PO box fallback. The postcode and town are appended even when
                ' empty, leaving a single space.
                strText = strText & myAuftrag.Vorname & " "
                strTerminText = strTerminText & myAuftrag.Vorname & " "
            End If
            strText = strText & myAuftrag.Name & vbNewLine
            strTerminText = strTerminText & myAuftrag.Name & ", "

            If myAuftrag.Zusatz <> "" Then
                strText = strText & myAuftrag.Zusatz & vbNewLine
            End If

            If myAuftrag.Strasse <> "" Then
                strText = strText & myAuftrag.Strasse & vbNewLine
                strTerminText = strTerminText & myAuftrag.Strasse & ", "
            End If
            strText = strText & vbNewLine

            strText = strText & myAuftrag.PLZ & " " & myAuftrag.Ort
            strTerminText = strTerminText & myAuftrag.Ort
        End If

        lbl_Adresse.Text = strText

        'Anzeigewert QRCode
        If myAuftrag.MontageauftragsART = 0 Then
            ' The QR payload is "number|address|subject". Pipes are removed from the parts so the
            ' separator stays unambiguous, and line breaks in the subject become spaces. The
            ' result is cut to at most 200 characters.
            strText = myAuftrag.Montageauftragsnummer 'Auftragsnummer
            strText = strText & "|" & strTerminText.Replace("|", "") 'Adresse
            strText = strText & "|" & myAuftrag.Betreff.Replace("|", "").Replace(vbNewLine, " ")

            'max. DL begrenzen!
            If strText.Length > 200 Then strText = strText.Substring(0, 200)

            QRCode_Montageauftragsnummer.Text = strText
        Else
            '19.07.2016
            QRCode_Montageauftragsnummer.Visible = False
        End If

    End Sub

    '#####################################################################
    '################ MATERIALPOSITIONSLISTE #############################
    '#####################################################################
    Private Sub AktualisiereMaterialposFromDB()
        ' Loads the positions for this order number and kind, and replaces any earlier
        ' myPositionen.
        myPositionen = clsFunctions.getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
    End Sub

    Private Sub AktualisiereMaterialposTitelanzeige()
        ' The combo box is filled only while it is empty, so later calls leave the existing
        ' entries unchanged even if myPositionen was reloaded.
        If cb_Mat_Titel.Items.Count = 0 Then
            'Listeneinträge erstellen -> erst mal GridComplete = false
            GridComplete = False

            'Titelinfos holen (Positionen)
            If myPositionen.oTitelPositionen.Count > 0 Then
                cb_Mat_Titel.Visible = True
                lbl_Mat_Titel.Visible = True

                ' The first entry "Alle anzeigen" carries an empty value, and each title entry
                ' carries its PosTitel as the value while showing the title number and first text.
                cb_Mat_Titel.Items.Add("Alle anzeigen", "")

                For Each tTi As bnMOBBasis.cls_Position In myPositionen.oTitelPositionen
                    cb_Mat_Titel.Items.Add(tTi.PosTitel & "  " & tTi.PosText1, tTi.PosTitel)
                Next

                ' Selecting the first entry makes "all titles" the initial choice, which happens
                ' while GridComplete is still False.
                cb_Mat_Titel.SelectedIndex = 0
            Else
                ' Without title positions, the filter and its label are hidden and the combo box
                ' stays empty, so the next call checks again.
                cb_Mat_Titel.Visible = False
                lbl_Mat_Titel.Visible = False
            End If

            GridComplete = True
        End If
    End Sub

End Class
