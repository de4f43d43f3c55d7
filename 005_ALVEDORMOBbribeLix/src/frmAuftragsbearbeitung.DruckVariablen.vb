' Fills the work-order report's variable set each time the report component raises DefineVariables
' for ll_DruckAuftrag. It first gathers derived values: signature images, the company logo, the
' appointment, a working-time text table, log-based timestamps, and order numbers from the linked
' process record. It then registers every value under a fixed variable name. Form fields
' myAuftrag, myAdrAuftrag, the three process addresses and myDruckTermin are read, and where one
' is Nothing it is replaced by an empty or placeholder instance that stays on the form afterwards.
' The conditional import below is compiled only when IS_DEMO is not defined.
#If Not IS_DEMO Then
Imports ALVEDOR.MOB.melriTix.clsBase64Item
#End If
Imports ALVEDOR.MOB.melriTix.clsTermine
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports ALVEDOR.MOB.melriTix.clsAuftrag
Imports C1.Win.C1FlexGrid
Imports bnMOBNotepad.frmNotepadvb
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Runs once per variable definition pass of the print job. The order itself (myAuftrag) must
    ''' already be loaded, because its properties are read before any check for Nothing. The
    ''' maintenance helpers are called part way through, and the Add calls follow in one long block.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineVariables(ByVal sender As Object, ByVal e As evrilix.ListLabel25.DefineElementsEventArgs) Handles ll_DruckAuftrag.DefineVariables
        'Zusätzliche Variable.

        Dim myMonteurUnterschrift_Kunde As Image
        Dim myMonteurUnterschrift_Monteur As Image

        ' Both signature images start as the 1x1 transparent resource, so the report receives an
        ' image object rather than Nothing when no signature item has been captured; a present
        ' item replaces it with its decoded image.
        myMonteurUnterschrift_Kunde = My.Resources.transparent_1x1
        If Not Base64ItemUntKunde Is Nothing Then
            myMonteurUnterschrift_Kunde = Base64ItemUntKunde.ItemImage
        End If

        myMonteurUnterschrift_Monteur = My.Resources.transparent_1x1
        If Not Base64ItemUntMonteur Is Nothing Then
            myMonteurUnterschrift_Monteur = Base64ItemUntMonteur.ItemImage
        End If

        ' Without a loaded order address, a placeholder is built whose number and name are both
        ' the order's AdrNrGes, so the many address variables below can still be read. The
        ' placeholder is stored in the field and stays there after printing.
        If myAdrAuftrag Is Nothing Then
            myAdrAuftrag = New cls_Adresse
            myAdrAuftrag.AdrNrGes = myAuftrag.AdrNrGes
            myAdrAuftrag.Name = myAuftrag.AdrNrGes
        End If

        If myAuftrag.PlanStunden = 0 Then
            myAuftrag.PlanStunden = 0
        End If

        If myAuftrag.Zustellungsart = 0 Then
            myAuftrag.Zustellungsart = 0
        End If

        ' Firmenlogo
        Dim myLogo As Image
        ' The logo also defaults to the transparent image and is replaced only by the first Base64
        ' item returned for category 104.
        myLogo = My.Resources.transparent_1x1 '1x1 transparent
        ' Firmenlogo
        Dim myCompLogo As List(Of cls_Base64Item)
        myCompLogo = getBase64Item(104, "", False)
        If Not myCompLogo Is Nothing Then
            If myCompLogo.Count > 0 Then
                Dim tmpCmpLogo As cls_Base64Item = myCompLogo(0)
                If Not tmpCmpLogo Is Nothing Then
                    ' An empty Base64 string, or an exception while the image is being built,
                    ' leaves the transparent default in place, so a broken logo never stops the
                    ' print.
                    If tmpCmpLogo.ItemBase64 <> "" Then
                        Try
                            myLogo = tmpCmpLogo.ItemImage
                        Catch
                        End Try
                    End If
                End If
            End If
        End If

        ' Chooses the appointment to print. A TerminId of 0 or more loads the stored appointment.
        ' Otherwise, an order Termin of Date.MinValue means no appointment at all. Any other date
        ' builds a temporary appointment from Termin and TerminBis, with single-space texts, so
        ' the appointment variables below show the order's own dates.
        If myAuftrag.TerminId > -1 Then
            myDruckTermin = getTermin(myAuftrag.TerminId)
        Else
            If myAuftrag.Termin = Date.MinValue Then
                myDruckTermin = Nothing
            Else
                myDruckTermin = New cls_Termin
                myDruckTermin.TerminVon = myAuftrag.Termin
                myDruckTermin.TerminBis = myAuftrag.TerminBis
                myDruckTermin.Kurzbezeichnung = " "
                myDruckTermin.Beschreibung = " "
            End If
        End If

        'Arbeitszeiten als Tabelle - mit oder ohne Uhrzeiten
        myDruckAZtTabelleMM = ""
        myDruckAZtTabelleMMOhneZeit = ""
        For Each tmpArbZeit As cls_Arbeitszeit In getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
            myDruckAZtTabelleMM &= tmpArbZeit.Datum.ToString("dd.MM.yyyy")
            myDruckAZtTabelleMM &= " - "
            myDruckAZtTabelleMM &= tmpArbZeit.StdBzwAnzahl.ToString("N2") & " Std."
            myDruckAZtTabelleMM &= " - "
            myDruckAZtTabelleMM &= tmpArbZeit.Name
            ' For order type 4 the logged clock times and any pause are appended, e.g. "
            ' (07:30-16:00 / abzgl. 0,50 Std. Pause)". The pause part appears only when
            ' getAZtPauseFromAZt returns more than zero. Other types append the remark in
            ' parentheses, and only when it is not empty.
            If myAuftrag.MontageauftragsART = 4 Then
                myDruckAZtTabelleMM &= " (" & tmpArbZeit.AutoLogDatumVon.ToString("HH:mm") & "-" & tmpArbZeit.AutoLogDatumBis.ToString("HH:mm")
                'und allfällige Pausendaten
                Dim tmpPause As Decimal = getAZtPauseFromAZt(tmpArbZeit)
                If tmpPause > 0 Then
                    myDruckAZtTabelleMM &= " / abzgl. " & tmpPause.ToString("N2") & " Std. Pause"
                End If
                myDruckAZtTabelleMM &= ")"
            Else
                If tmpArbZeit.Bemerkung <> "" Then
                    myDruckAZtTabelleMM &= " "
                    myDruckAZtTabelleMM &= "(" & tmpArbZeit.Bemerkung & ")"
                End If
            End If
            myDruckAZtTabelleMM &= vbNewLine

            ' The variant without times never carries the clock times, the pause or the remark,
            ' only date, hours and name.
            myDruckAZtTabelleMMOhneZeit &= tmpArbZeit.Datum.ToString("dd.MM.yyyy")
            myDruckAZtTabelleMMOhneZeit &= " - "
            myDruckAZtTabelleMMOhneZeit &= tmpArbZeit.StdBzwAnzahl.ToString("N2") & " Std."
            myDruckAZtTabelleMMOhneZeit &= " - "
            myDruckAZtTabelleMMOhneZeit &= tmpArbZeit.Name
            myDruckAZtTabelleMMOhneZeit &= vbNewLine
        Next

        ' bWWv2Aktiv selects which maintenance variant defines its variables; the same flag later
        ' decides where a maintenance order's number comes from.
        If Not bWWv2Aktiv Then
            ll_DruckAuftrag_DefineVariables_Wartung()
        Else
            'V2
            ll_DruckAuftrag_DefineVariables_WartungV2()
        End If

        ' These timestamps stay empty unless a matching log entry is found below.
        Dim myAuftragsEmpfang_zeitpunkt As String = ""
        Dim myAuftragsabschluss_Zeitpunkt As String = ""
        Dim myUnterschriftKunde_Zeitpunkt As String = ""
        Dim myUnterschriftMonteur_Zeitpunkt As String = ""

        If Not myAuftrag Is Nothing Then
            Dim myAuftragsLog As List(Of cls_AuftragLog)

            ' Log entries are applied in the order returned, so the last relevant entry wins. For
            ' example, a customer signature followed by "Kundenunterschrift gelöscht" leaves that
            ' timestamp empty, and signing again afterwards restores a time. Transfer to the
            ' device and creation on the device both feed the receipt time. Unknown entries fall
            ' to Case Else and change nothing.
            myAuftragsLog = getAuftragLog(myAuftrag.ID, myAuftrag.MontageauftragsART, -1, True)
            If Not myAuftragsLog Is Nothing Then
                For Each lo As cls_AuftragLog In myAuftragsLog
                    Select Case lo.LogEintrag
                        Case "Auftrag an mobiles Gerät übertragen" : myAuftragsEmpfang_zeitpunkt = lo.Zeitpunkt.ToString("dd.MM.yyyy HH:mm")
                        Case "Auftrag am mobilen Gerät angelegt" : myAuftragsEmpfang_zeitpunkt = lo.Zeitpunkt.ToString("dd.MM.yyyy HH:mm")
                        Case "Auftrag abgeschlossen" : myAuftragsabschluss_Zeitpunkt = lo.Zeitpunkt.ToString("dd.MM.yyyy HH:mm")
                        Case "Abgeschlossen-Status aufgehoben" : myAuftragsabschluss_Zeitpunkt = ""
                        Case "Kundenunterschrift geleistet" : myUnterschriftKunde_Zeitpunkt = lo.Zeitpunkt.ToString("dd.MM.yyyy HH:mm")
                        Case "Kundenunterschrift gelöscht" : myUnterschriftKunde_Zeitpunkt = ""
                        Case "Monteursunterschrift geleistet" : myUnterschriftMonteur_Zeitpunkt = lo.Zeitpunkt.ToString("dd.MM.yyyy HH:mm")
                        Case "Monteursunterschrift gelöscht" : myUnterschriftMonteur_Zeitpunkt = ""
                        Case Else
                    End Select
                Next

            End If
        End If

        Dim myAufNr As String
        Dim myZuProjNr As String 'Falls Auftrag aus einem Projekt erstellt wurde

        Dim myAufInfo1 As String
        Dim myAufInfo2 As String
        Dim myAufInfo3 As String
        ' All order number and info texts default to empty strings, which is what the report shows
        ' when the process record is missing or the process type is not handled.
        myAufNr = ""
        myZuProjNr = ""
        myAufInfo1 = ""
        myAufInfo2 = ""
        myAufInfo3 = ""

        Dim myInfo_Bemerkungen As String
        myInfo_Bemerkungen = ""
        Dim mySachbearbeiter As String
        mySachbearbeiter = ""

        Dim myRegieAuftrag As cls_Regieauftrag
        Dim myProject As cls_Projekt
        Dim myWartAuftrag As cls_WartungAuftrag

        ' VorgangsArt decides which record supplies order number, project number, info lines,
        ' description and clerk. Types 0 and 1 load a Regieauftrag or a project by VorgangsNr.
        ' Type 2 loads a maintenance order or, in V2, a Regieauftrag. Type 3 only copies the
        ' assigned project number from the order. Any other value leaves everything empty.
        Select Case myAuftrag.VorgangsArt
            Case 0 'Regieauftrag
                myRegieAuftrag = getRegieauftrag(myAuftrag.VorgangsNr)
                If Not myRegieAuftrag Is Nothing Then
                    myAufNr = myRegieAuftrag.AuftragsNr
                    myZuProjNr = myRegieAuftrag.ZuProjNr
                    myAufInfo1 = myRegieAuftrag.Info1
                    myAufInfo2 = myRegieAuftrag.Info2
                    myAufInfo3 = myRegieAuftrag.Info3
                    myInfo_Bemerkungen = myRegieAuftrag.ProjBezeichnung
                    mySachbearbeiter = myRegieAuftrag.SachBearb
                End If
                ' The local reference is cleared after copying; only the copied strings are used
                ' below.
                myRegieAuftrag = Nothing
            Case 1 'Projekt
                myProject = getProjekt(myAuftrag.VorgangsNr)
                If Not myProject Is Nothing Then
                    myAufNr = myProject.AuftragsNr
                    myZuProjNr = myProject.ProjNr
                    myAufInfo1 = myProject.Info1
                    myAufInfo2 = myProject.Info2
                    myAufInfo3 = myProject.Info3
                    myInfo_Bemerkungen = myProject.ProjBezeichnung
                    mySachbearbeiter = myProject.SachBearb
                End If
                myProject = Nothing
            ' Maintenance orders never set myZuProjNr, so InRegieZugeordneteProjektNr prints empty
            ' for them, and the description comes from Betreff rather than a project name.
            Case 2 'Wartung
                If Not bWWv2Aktiv Then
                    myWartAuftrag = getWartAuftrag(myAuftrag.VorgangsNr)
                    If Not myWartAuftrag Is Nothing Then
                        myAufNr = myWartAuftrag.AuftragsNr 'Vorgangsnummer -> myWartAuftrag.WartAnlagenNr,  '24/06/2020
                        myAufInfo1 = myWartAuftrag.Info1
                        myAufInfo2 = myWartAuftrag.Info2
                        myAufInfo3 = myWartAuftrag.Info3
                        myInfo_Bemerkungen = myWartAuftrag.Betreff
                        mySachbearbeiter = myWartAuftrag.SachBearb
                    End If
                    myWartAuftrag = Nothing
                Else
                    'V2
                    Dim myWartAuftragV2 As cls_Regieauftrag
                    myWartAuftragV2 = getRegieauftrag(myAuftrag.VorgangsNr)
                    If Not myWartAuftragV2 Is Nothing Then
                        ' In V2 the maintenance order is stored as a Regieauftrag, and its ProjNr,
                        ' not AuftragsNr, becomes the printed order number.
                        myAufNr = myWartAuftragV2.ProjNr
                        myAufInfo1 = myWartAuftragV2.Info1
                        myAufInfo2 = myWartAuftragV2.Info2
                        myAufInfo3 = myWartAuftragV2.Info3
                        myInfo_Bemerkungen = myWartAuftragV2.ProjBezeichnung
                        mySachbearbeiter = myWartAuftragV2.SachBearb
                    End If
                    myWartAuftragV2 = Nothing
                End If

            Case 3 'In Regie
                myZuProjNr = myAuftrag.RegieZuProjekt

        End Select

        ' getErlGrpById must return an object for the order's AbtNr, because AbtText is read from
        ' it with no check. The variable names from here on are the keys the report layout refers
        ' to.
        ll_DruckAuftrag.Variables.Add("AbteilungBezeichnung", getErlGrpById(myAuftrag.AbtNr).AbtText)
        ll_DruckAuftrag.Variables.Add("AbteilungNummer", myAuftrag.AbtNr.ToString)
        ll_DruckAuftrag.Variables.Add("Adress_Nummer_A", myAdrAuftrag.AdrNrA) 'New in this release
        ll_DruckAuftrag.Variables.Add("Adress_Nummer_GES", myAdrAuftrag.AdrNrGes) 'Old - was there before !!!
        ll_DruckAuftrag.Variables.Add("Adress_Nummer_N", myAdrAuftrag.AdrNrN.ToString) 'New in this release
        ' Several variables are registered with empty strings so layouts that reference them still
        ' find a defined value.
        ll_DruckAuftrag.Variables.Add("ArbZeitIST", "")
        ll_DruckAuftrag.Variables.Add("ArbZeitSOLL", "")
        ll_DruckAuftrag.Variables.Add("ArbZeitISTaktuell", "")
        ' Arbeitszeittabelle mit und ohne Uhrzeiten
        ll_DruckAuftrag.Variables.Add("ArbZeitTabelleMM", myDruckAZtTabelleMM)
        ll_DruckAuftrag.Variables.Add("ArbZeitTabelleMMOhneZeit", myDruckAZtTabelleMMOhneZeit)
        'Vorgangsadresse muss heraufgelesen werden können.
        If myAdrVorgangArchitekt Is Nothing Then
            myAdrVorgangArchitekt = New cls_Adresse
        End If
        ll_DruckAuftrag.Variables.Add("ArchitektAdrKuerzel", myAdrVorgangArchitekt.AdrNrGes)
        ll_DruckAuftrag.Variables.Add("ArchitektBank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("ArchitektBank_Kto", "")
        ' The bank name slot receives the address Name, and both the country code and the country
        ' name receive Land.
        ll_DruckAuftrag.Variables.Add("ArchitektBank_Name", myAdrVorgangArchitekt.Name)
        ll_DruckAuftrag.Variables.Add("ArchitektBenutzerFeld1", myAdrVorgangArchitekt.Benutzerfeld1)
        ll_DruckAuftrag.Variables.Add("ArchitektBenutzerFeld2", myAdrVorgangArchitekt.Benutzerfeld2)
        ll_DruckAuftrag.Variables.Add("ArchitektBenutzerFeld3", myAdrVorgangArchitekt.Benutzerfeld3)
        ll_DruckAuftrag.Variables.Add("ArchitektBenutzerFeld4", myAdrVorgangArchitekt.Benutzerfeld4)
        ll_DruckAuftrag.Variables.Add("ArchitektBenutzerFeld5", myAdrVorgangArchitekt.Benutzerfeld5)
        ll_DruckAuftrag.Variables.Add("ArchitektDebitNummer", myAdrVorgangArchitekt.DebitKreditNr)
        ll_DruckAuftrag.Variables.Add("ArchitektEigene_KundenNr", myAdrVorgangArchitekt.EigeneKundenNr)
        ll_DruckAuftrag.Variables.Add("ArchitektEmail", myAdrVorgangArchitekt.KontaktEmail.Kontakt)
        ll_DruckAuftrag.Variables.Add("ArchitektFax", myAdrVorgangArchitekt.KontaktFax.Kontakt)
        ll_DruckAuftrag.Variables.Add("ArchitektKontakt_Komplett", "")
        ll_DruckAuftrag.Variables.Add("ArchitektLaenderKZ", myAdrVorgangArchitekt.Land)
        ll_DruckAuftrag.Variables.Add("ArchitektLaenderName", myAdrVorgangArchitekt.Land)
        ll_DruckAuftrag.Variables.Add("ArchitektMobil", myAdrVorgangArchitekt.KontaktMobil.Kontakt)
        ll_DruckAuftrag.Variables.Add("ArchitektNachname", myAdrVorgangArchitekt.Name)
        ll_DruckAuftrag.Variables.Add("ArchitektName1", myAdrVorgangArchitekt.Anrede)
        ' Name2 joins first and last name with a space, so an empty first name gives a leading
        ' space, e.g. " Muster".
        ll_DruckAuftrag.Variables.Add("ArchitektName2", myAdrVorgangArchitekt.Vorname & " " & myAdrVorgangArchitekt.Name)
        ll_DruckAuftrag.Variables.Add("ArchitektName3", myAdrVorgangArchitekt.Zusatz)
        ll_DruckAuftrag.Variables.Add("ArchitektOrt", myAdrVorgangArchitekt.Ort)
        ll_DruckAuftrag.Variables.Add("ArchitektPlz", myAdrVorgangArchitekt.PLZ)
        ll_DruckAuftrag.Variables.Add("ArchitektSelekt1", myAdrVorgangArchitekt.Selekt1)
        ll_DruckAuftrag.Variables.Add("ArchitektSelekt2", myAdrVorgangArchitekt.Selekt2)
        ll_DruckAuftrag.Variables.Add("ArchitektStrasse_Postfach", myAdrVorgangArchitekt.Strasse)
        ll_DruckAuftrag.Variables.Add("ArchitektTelefon", myAdrVorgangArchitekt.KontaktTelefon.Kontakt)
        ll_DruckAuftrag.Variables.Add("ArchitektVorname", myAdrVorgangArchitekt.Vorname)
        ll_DruckAuftrag.Variables.Add("Auftraggeber", myAuftrag.AuftrGeber)
        ' The order date is printed as date only, with no time part.
        ll_DruckAuftrag.Variables.Add("AuftragsDatum", myAuftrag.CreateDate.ToString("dd.MM.yyyy"))
        ' The printed order number is the one picked from the process record above, not the
        ' order's VorgangsNr; it is empty when no record was found.
        ll_DruckAuftrag.Variables.Add("Auftragsnummer", myAufNr) 'Änderung 24/06/2020 statt myAuftrag.VorgangsNr == Anlagennummer
        ll_DruckAuftrag.Variables.Add("AuftragsNrExtern", myAuftrag.ExtAuftragsNummer)
        ll_DruckAuftrag.Variables.Add("AuftragszettelNr", myAuftrag.Montageauftragsnummer)
        ll_DruckAuftrag.Variables.Add("AuszufuehrendeArbeiten", myAuftrag.Betreff)
        ll_DruckAuftrag.Variables.Add("Bank_BLZ", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("Bank_Kto", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("Bank_Name", "") 'New in this release.
        'Bauherradresse muss heraufgelesen werden können.
        If myAdrVorgangBauherr Is Nothing Then
            myAdrVorgangBauherr = New cls_Adresse
        End If
        ll_DruckAuftrag.Variables.Add("BauherrAdrKuerzel", myAdrVorgangBauherr.AdrNrGes)
        ll_DruckAuftrag.Variables.Add("BauherrBank_BLZ", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("BauherrBank_Kto", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("BauherrBank_Name", myAdrVorgangBauherr.Name)
        ll_DruckAuftrag.Variables.Add("BauherrBenutzerFeld1", myAdrVorgangBauherr.Benutzerfeld1)
        ll_DruckAuftrag.Variables.Add("BauherrBenutzerFeld2", myAdrVorgangBauherr.Benutzerfeld2)
        ll_DruckAuftrag.Variables.Add("BauherrBenutzerFeld3", myAdrVorgangBauherr.Benutzerfeld3)
        ll_DruckAuftrag.Variables.Add("BauherrBenutzerFeld4", myAdrVorgangBauherr.Benutzerfeld4)
        ll_DruckAuftrag.Variables.Add("BauherrBenutzerFeld5", myAdrVorgangBauherr.Benutzerfeld5)
        ll_DruckAuftrag.Variables.Add("BauherrDebitNummer", myAdrVorgangBauherr.DebitKreditNr)
        ll_DruckAuftrag.Variables.Add("BauherrEigene_KundenNr", myAdrVorgangBauherr.EigeneKundenNr)
        ll_DruckAuftrag.Variables.Add("BauherrEmail", myAdrVorgangBauherr.KontaktEmail.Kontakt)
        ll_DruckAuftrag.Variables.Add("BauherrFax", myAdrVorgangBauherr.KontaktFax.Kontakt)
        ll_DruckAuftrag.Variables.Add("BauherrKontakt_Komplett", "")
        ll_DruckAuftrag.Variables.Add("BauherrLaenderKZ", myAdrVorgangBauherr.Land)
        ll_DruckAuftrag.Variables.Add("BauherrLaenderName", myAdrVorgangBauherr.Land)
        ll_DruckAuftrag.Variables.Add("BauherrMobil", myAdrVorgangBauherr.KontaktMobil.Kontakt)
        ll_DruckAuftrag.Variables.Add("BauherrNachname", myAdrVorgangBauherr.Name)
        ll_DruckAuftrag.Variables.Add("BauherrName1", myAdrVorgangBauherr.Anrede)
        ll_DruckAuftrag.Variables.Add("BauherrName2", myAdrVorgangBauherr.Vorname & " " & myAdrVorgangBauherr.Name)
        ll_DruckAuftrag.Variables.Add("BauherrName3", myAdrVorgangBauherr.Zusatz)
        ll_DruckAuftrag.Variables.Add("BauherrOrt", myAdrVorgangBauherr.Ort)
        ll_DruckAuftrag.Variables.Add("BauherrPlz", myAdrVorgangBauherr.PLZ)
        ll_DruckAuftrag.Variables.Add("BauherrSelekt1", myAdrVorgangBauherr.Selekt1)
        ll_DruckAuftrag.Variables.Add("BauherrSelekt2", myAdrVorgangBauherr.Selekt2)
        ll_DruckAuftrag.Variables.Add("BauherrStrasse_Postfach", myAdrVorgangBauherr.Strasse)
        ll_DruckAuftrag.Variables.Add("BauherrTelefon", myAdrVorgangBauherr.KontaktTelefon.Kontakt)
        ll_DruckAuftrag.Variables.Add("BauherrVorname", myAdrVorgangBauherr.Vorname)
        ' The same process description also feeds VorgangsBetreff further down.
        ll_DruckAuftrag.Variables.Add("BemerkungProjekt", myInfo_Bemerkungen)
        ll_DruckAuftrag.Variables.Add("BenutzerFeld1", myAdrAuftrag.Benutzerfeld1)
        ll_DruckAuftrag.Variables.Add("BenutzerFeld2", myAdrAuftrag.Benutzerfeld2)
        ll_DruckAuftrag.Variables.Add("BenutzerFeld3", myAdrAuftrag.Benutzerfeld3)
        ll_DruckAuftrag.Variables.Add("BenutzerFeld4", myAdrAuftrag.Benutzerfeld4)
        ll_DruckAuftrag.Variables.Add("BenutzerFeld5", myAdrAuftrag.Benutzerfeld5)
        ' The user ID from the settings fills both BenutzerKuerzel and User_ID.
        ll_DruckAuftrag.Variables.Add("BenutzerKuerzel", objSettings.ALVEDORUserID)
        ll_DruckAuftrag.Variables.Add("Briefanrede", "")
        ' Datum is passed as a DateTime value of the print moment, unlike the other dates, which
        ' are formatted strings.
        ll_DruckAuftrag.Variables.Add("Datum", Date.Now)
        ll_DruckAuftrag.Variables.Add("DatumBeginn", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("DatumFertigstellung", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("DatumsOrt", "")
        ll_DruckAuftrag.Variables.Add("DebitNummer", myAdrAuftrag.DebitKreditNr)
        ll_DruckAuftrag.Variables.Add("DELNotizCU", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("Eigene_KundenNr", myAdrAuftrag.EigeneKundenNr)
        ll_DruckAuftrag.Variables.Add("Email", myAdrAuftrag.KontaktEmail.Kontakt)
        ll_DruckAuftrag.Variables.Add("Firmen_eMail", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Fax", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Hinweis", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Internet", "")
        ' Of the company variables, only the logo carries a value; the others are registered
        ' empty.
        ll_DruckAuftrag.Variables.Add("Firmen_Logo", myLogo)
        ll_DruckAuftrag.Variables.Add("Firmen_Name1", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Name2", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Name3", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Ort", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Plz", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Firmen_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Info1", myAufInfo1)
        ll_DruckAuftrag.Variables.Add("Info2", myAufInfo2)
        ll_DruckAuftrag.Variables.Add("Info3", myAufInfo3)
        ll_DruckAuftrag.Variables.Add("InRegieZugeordneteProjektNr", myZuProjNr)
        ll_DruckAuftrag.Variables.Add("Kategorie", myAuftrag.Kategorie)
        ll_DruckAuftrag.Variables.Add("Kontakt_Komplett", "")
        ' Kopie is fixed at 1 here.
        ll_DruckAuftrag.Variables.Add("Kopie", 1)
        ll_DruckAuftrag.Variables.Add("Kostenstelle", "")
        ll_DruckAuftrag.Variables.Add("LaenderKZ", myAdrAuftrag.Land)
        ll_DruckAuftrag.Variables.Add("LaenderName", myAdrAuftrag.Land)
        'Lieferadresse muss heraufgelesen werden können.
        If myAdrVorgangLiefer Is Nothing Then
            myAdrVorgangLiefer = New cls_Adresse
        End If
        ll_DruckAuftrag.Variables.Add("LieferAdrKuerzel", myAdrVorgangLiefer.AdrNrGes)
        ll_DruckAuftrag.Variables.Add("LieferBank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("LieferBank_Kto", "")
        ll_DruckAuftrag.Variables.Add("LieferBank_Name", myAdrVorgangLiefer.Name)
        ll_DruckAuftrag.Variables.Add("LieferBenutzerFeld1", myAdrVorgangLiefer.Benutzerfeld1)
        ll_DruckAuftrag.Variables.Add("LieferBenutzerFeld2", myAdrVorgangLiefer.Benutzerfeld2)
        ll_DruckAuftrag.Variables.Add("LieferBenutzerFeld3", myAdrVorgangLiefer.Benutzerfeld3)
        ll_DruckAuftrag.Variables.Add("LieferBenutzerFeld4", myAdrVorgangLiefer.Benutzerfeld4)
        ll_DruckAuftrag.Variables.Add("LieferBenutzerFeld5", myAdrVorgangLiefer.Benutzerfeld5)
        ll_DruckAuftrag.Variables.Add("LieferDebitNummer", myAdrVorgangLiefer.DebitKreditNr)
        ll_DruckAuftrag.Variables.Add("LieferEigene_KundenNr", myAdrVorgangLiefer.EigeneKundenNr)
        ll_DruckAuftrag.Variables.Add("LieferEmail", myAdrVorgangLiefer.KontaktEmail.Kontakt)
        ll_DruckAuftrag.Variables.Add("LieferFax", myAdrVorgangLiefer.KontaktFax.Kontakt)
        ll_DruckAuftrag.Variables.Add("LieferKontakt_Komplett", "")
        ll_DruckAuftrag.Variables.Add("LieferLaenderKZ", myAdrVorgangLiefer.Land)
        ll_DruckAuftrag.Variables.Add("LieferLaenderName", myAdrVorgangLiefer.Land)
        ll_DruckAuftrag.Variables.Add("LieferMobil", myAdrVorgangLiefer.KontaktMobil.Kontakt)
        ll_DruckAuftrag.Variables.Add("LieferNachname", myAdrVorgangLiefer.Name)
        ll_DruckAuftrag.Variables.Add("LieferName1", myAdrVorgangLiefer.Anrede)
        ll_DruckAuftrag.Variables.Add("LieferName2", myAdrVorgangLiefer.Vorname & " " & myAdrVorgangLiefer.Name)
        ll_DruckAuftrag.Variables.Add("LieferName3", myAdrVorgangLiefer.Zusatz)
        ll_DruckAuftrag.Variables.Add("LieferOrt", myAdrVorgangLiefer.Ort)
        ll_DruckAuftrag.Variables.Add("LieferPlz", myAdrVorgangLiefer.PLZ)
        ll_DruckAuftrag.Variables.Add("LieferSelekt1", myAdrVorgangLiefer.Selekt1)
        ll_DruckAuftrag.Variables.Add("LieferSelekt2", myAdrVorgangLiefer.Selekt2)
        ll_DruckAuftrag.Variables.Add("LieferStrasse_Postfach", myAdrVorgangLiefer.Strasse)
        ll_DruckAuftrag.Variables.Add("LieferTelefon", myAdrVorgangLiefer.KontaktTelefon.Kontakt)
        ll_DruckAuftrag.Variables.Add("LieferVorname", myAdrVorgangLiefer.Vorname)
        ' The technician feedback fields come straight from the order as recorded on the device.
        ll_DruckAuftrag.Variables.Add("mobMonteur.Arbeitenerledigt", myAuftrag.AuftrErledigt)
        ll_DruckAuftrag.Variables.Add("mobMonteur.ausgeführteArbeiten", myAuftrag.AuftrAusgefArb)
        ll_DruckAuftrag.Variables.Add("mobMonteur.nichterledigtweil", myAuftrag.AuftrErledigtZusatz)
        ll_DruckAuftrag.Variables.Add("mobMonteur.Zustellungsart", myAuftrag.Zustellungsart)
        'myAuftrag.Zustellungsart (Wert = 0, 1, 2, 3, 4, 5 möglich)
        Dim s_Zustellungsart As String
        s_Zustellungsart = ""
        ' Maps the delivery mode 0 to 5 to its display text; the numeric value was already added
        ' above. For example, 3 yields "Zustellung per Post gewünscht", and any value outside 0 to
        ' 5 leaves the text empty.
        If myAuftrag.Zustellungsart = 0 Then
            s_Zustellungsart = "keine Vereinbarung zur Zustellung"
        ElseIf myAuftrag.Zustellungsart = 1 Then
            s_Zustellungsart = "Zustellung per e-Mail gewünscht"
        ElseIf myAuftrag.Zustellungsart = 2 Then
            s_Zustellungsart = "Zustellung per Fax gewünscht"
        ElseIf myAuftrag.Zustellungsart = 3 Then
            s_Zustellungsart = "Zustellung per Post gewünscht"
        ElseIf myAuftrag.Zustellungsart = 4 Then
            s_Zustellungsart = "Exemplar wurde hinterlassen"
        ElseIf myAuftrag.Zustellungsart = 5 Then
            s_Zustellungsart = "keine Zustellung nötig"
        End If

        ll_DruckAuftrag.Variables.Add("mobMonteur.ZustellungsartText", s_Zustellungsart)
        ll_DruckAuftrag.Variables.Add("mobMonteur.Unterzeichner", myAuftrag.Unterzeichner)

        'Zeitpunkte Monteursfeedback einfügen
        'mobMonteur.Auftragsempfang_Zeitpunkt
        'mobMonteur.Unterschrift_Kunde_Zeitpunkt
        'mobMonteur.Unterschrift_Monteur_Zeitpunkt
        'mobMonteur.Auftragsabschluss_Zeitpunkt
        ll_DruckAuftrag.Variables.Add("mobMonteur.Auftragsempfang_Zeitpunkt", myAuftragsEmpfang_zeitpunkt)
        ll_DruckAuftrag.Variables.Add("mobMonteur.Unterschrift_Kunde_Zeitpunkt", myUnterschriftKunde_Zeitpunkt)
        ll_DruckAuftrag.Variables.Add("mobMonteur.Unterschrift_Monteur_Zeitpunkt", myUnterschriftMonteur_Zeitpunkt)
        ll_DruckAuftrag.Variables.Add("mobMonteur.Auftragsabschluss_Zeitpunkt", myAuftragsabschluss_Zeitpunkt)

        ll_DruckAuftrag.Variables.Add("Mobil", myAdrAuftrag.KontaktMobil.Kontakt)

        ' The technician name comes from the local settings, not from the order or the
        ' appointment.
        ll_DruckAuftrag.Variables.Add("Monteur", objSettings.ALVEDORMonteurName)
        ll_DruckAuftrag.Variables.Add("Nachname", myAdrAuftrag.Name)
        ll_DruckAuftrag.Variables.Add("NachtragBis", "")
        ll_DruckAuftrag.Variables.Add("NachtragVon", "")
        ll_DruckAuftrag.Variables.Add("Name1", myAdrAuftrag.Anrede)
        ll_DruckAuftrag.Variables.Add("Name2", myAdrAuftrag.Vorname & " " & myAdrAuftrag.Name)
        ll_DruckAuftrag.Variables.Add("Name3", myAdrAuftrag.Zusatz)
        ll_DruckAuftrag.Variables.Add("Ort", myAdrAuftrag.Ort)
        ll_DruckAuftrag.Variables.Add("PLZ", myAdrAuftrag.PLZ)
        ' The order subject fills both ProjBezeichnung and AuszufuehrendeArbeiten.
        ll_DruckAuftrag.Variables.Add("ProjBezeichnung", myAuftrag.Betreff)
        ll_DruckAuftrag.Variables.Add("ProjektNummer", myAuftrag.VorgangsNr) 'New in this release.
        'SQL File rührt von "VORGAENGE" noch vor der MOB Version. Der Fehler kann durch neue SQL Files aus der WW korrigiert werden.
        ll_DruckAuftrag.Variables.Add("Planstunden", myAuftrag.PlanStunden)
        ll_DruckAuftrag.Variables.Add("SachBearbeiter", mySachbearbeiter) 'New in this release.
        ll_DruckAuftrag.Variables.Add("Selekt1", myAdrAuftrag.Selekt1)
        ll_DruckAuftrag.Variables.Add("Selekt2", myAdrAuftrag.Selekt2)
        ll_DruckAuftrag.Variables.Add("Strasse_Postfach", myAdrAuftrag.Strasse)
        ' The fax number is registered under two spellings, so layouts that use either name get
        ' it.
        ll_DruckAuftrag.Variables.Add("Telefaxummer", myAdrAuftrag.KontaktFax.Kontakt)
        ll_DruckAuftrag.Variables.Add("Telefaxnummer", myAdrAuftrag.KontaktFax.Kontakt)
        ll_DruckAuftrag.Variables.Add("Telefonnummer", myAdrAuftrag.KontaktTelefon.Kontakt)

        ' All appointment texts default to empty, which is what the report shows when no
        ' appointment exists.
        Dim myTerminVon As String = ""
        Dim myTerminBis As String = ""
        Dim myTerminKurzBezeichnung As String = ""
        Dim myTerminBeschreibung As String = ""
        Dim myTerminUhrzeitVon As String = ""
        Dim myTerminUhrzeitBis As String = ""
        Dim myTerminID As String = ""

        ' With no appointment, an empty cls_Termin is stored in the field and the empty defaults
        ' are kept. Otherwise date and clock time are formatted from TerminVon and TerminBis, e.g.
        ' a start at 08:00 gives "08:00" for TerminUhrzeit.
        If myDruckTermin Is Nothing Then
            myDruckTermin = New cls_Termin
        Else
            myTerminVon = myDruckTermin.TerminVon.ToString("dd.MM.yyyy")
            myTerminBis = myDruckTermin.TerminBis.ToString("dd.MM.yyyy")
            myTerminKurzBezeichnung = myDruckTermin.Kurzbezeichnung
            myTerminBeschreibung = myDruckTermin.Beschreibung
            myTerminUhrzeitVon = myDruckTermin.TerminVon.ToString("HH:mm")
            myTerminUhrzeitBis = myDruckTermin.TerminBis.ToString("HH:mm")
            If Not myDruckTermin.TerminPersItemContainer Is Nothing Then
                If myDruckTermin.TerminPersItemContainer.Length > 0 Then
                    ' TerminID collects the names of the appointment's technicians, one per line.
                    ' The separator is added before the type check, so an entry that contributes
                    ' no name still adds a line break once some text exists.
                    For Each myTerminPers As cls_TerminPers In myDruckTermin.TerminPersItemContainer
                        If myTerminID <> "" Then
                            myTerminID &= vbNewLine
                        End If
                        If myTerminPers.PersArt = 1 Then
                            Dim myMonteurId As Integer
                            Dim tmpMonteurName As cls_Monteur
                            myMonteurId = -1
                            ' Only entries of PersArt 1 whose PersNr parses as an integer greater
                            ' than zero are looked up; non-numeric, zero or negative numbers and
                            ' unknown technicians add no name.
                            If Integer.TryParse(myTerminPers.PersNr, myMonteurId) Then
                                If myMonteurId > 0 Then 'SR#TKT2992
                                    tmpMonteurName = getMonteur(myMonteurId)
                                    If Not tmpMonteurName Is Nothing Then
                                        myTerminID &= tmpMonteurName.Name
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
        ll_DruckAuftrag.Variables.Add("TerminID", myTerminID)
        ll_DruckAuftrag.Variables.Add("TerminDatum", myTerminVon)
        ll_DruckAuftrag.Variables.Add("TerminDatumBis", myTerminBis)
        ll_DruckAuftrag.Variables.Add("TerminText", myTerminBeschreibung)
        ll_DruckAuftrag.Variables.Add("TerminUhrzeit", myTerminUhrzeitVon)
        ll_DruckAuftrag.Variables.Add("TerminUhrzeitBis", myTerminUhrzeitBis)
        ll_DruckAuftrag.Variables.Add("UID", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("Umsatzsteuer_ID_Nummer", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("Umsatzsteuer_Nummer", "") 'New in this release.
        ll_DruckAuftrag.Variables.Add("mobMonteur.Unterschrift_Kunde", myMonteurUnterschrift_Kunde) 'New in this release.
        ll_DruckAuftrag.Variables.Add("mobMonteur.Unterschrift_Monteur", myMonteurUnterschrift_Monteur) 'New in this release.
        ' UseAZRechLegungExt receives the same technician list text as TerminID.
        ll_DruckAuftrag.Variables.Add("UseAZRechLegungExt", myTerminID)
        ll_DruckAuftrag.Variables.Add("User_AdressEmail", "")
        ll_DruckAuftrag.Variables.Add("User_AdressFax", "")
        ll_DruckAuftrag.Variables.Add("User_AdressFeld1", "")
        ll_DruckAuftrag.Variables.Add("User_AdressFeld2", "")
        ll_DruckAuftrag.Variables.Add("User_AdressFeld3", "")
        ll_DruckAuftrag.Variables.Add("User_AdressFeld4", "")
        ll_DruckAuftrag.Variables.Add("User_AdressFeld5", "")
        ll_DruckAuftrag.Variables.Add("User_AdressMobil", "")
        ll_DruckAuftrag.Variables.Add("User_AdressName", "")
        ll_DruckAuftrag.Variables.Add("User_AdressTel", "")
        ll_DruckAuftrag.Variables.Add("User_AdressVorname", "")
        ll_DruckAuftrag.Variables.Add("User_AdressZusatz", "")
        ll_DruckAuftrag.Variables.Add("User_ID", objSettings.ALVEDORUserID) 'New in this release.
        ll_DruckAuftrag.Variables.Add("VorgangsBetreff", myInfo_Bemerkungen)
        ' VorgangsNr is printed as stored on the order, whereas Auftragsnummer carries the number
        ' taken from the process record.
        ll_DruckAuftrag.Variables.Add("VorgangsNr", myAuftrag.VorgangsNr)
        ll_DruckAuftrag.Variables.Add("Vorname", myAdrAuftrag.Vorname)
        ll_DruckAuftrag.Variables.Add("Vortext", "")
        ll_DruckAuftrag.Variables.Add("VortextRTF", "")
        ' The maintenance plant number comes directly from the order, whatever the process type.
        ll_DruckAuftrag.Variables.Add("WartungsAnlagenNr", myAuftrag.WAnlagenNr)

        ' PlanStunden.ToString uses the current culture, so 2.5 hours become "2,5" under a German
        ' culture.
        ll_DruckAuftrag.Variables.Add("Aufmass.Nr", myAuftrag.PlanStunden.ToString)

    End Sub

End Class
