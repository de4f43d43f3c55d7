''' <summary>
''' Collects the data for a new order and writes it through clsFunctions.insertAuftrag, then logs
''' the creation and, depending on Param1, opens the order list or the order editing form. The order
''' address, invoice address and equipment number can be typed in, taken from an existing order
''' through the copy dialog, or picked in the online address and maintenance dialogs. The events of
''' those dialogs store numbers in the temp* fields, and the Aktualisiere* methods turn those
''' numbers into displayed fields. Text blocks go into whichever of subject or remarks got focus
''' last, as tracked in myTxtBstEinfügen. Focus on any other field, or a click on a search, copy or
''' clear button, disables the text block button.
''' </summary>
Public Class frmAuftragNeu
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Property"
    ''' <summary>
    ''' Supplies the user ID, the user rights checked before each search, and the flag that decides
    ''' whether the equipment number may be typed in.
    ''' </summary>
    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings
    ''' <summary>
    ''' Used for the web service access test before each online search and for the service call that
    ''' chooses between the two maintenance selection dialogs.
    ''' </summary>
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector
    ''' <summary>
    ''' Flag string from the caller, checked case-insensitively for AUFTRUEB=TRUE and
    ''' AUFTRBEARB=TRUE to pick the form opened after saving or cancelling. It may be Nothing, and
    ''' that is tested before each use.
    ''' </summary>
    Private Param1 As String
    ''' <summary>
    ''' Created on the first text block click and reused by later clicks. WithEvents connects its
    ''' return events to the two handlers near the end of the form. It is set to Nothing when the
    ''' form closes.
    ''' </summary>
    Private WithEvents myTextbausteine As ALVEDOR.MOB.bnMOBTextbausteine.clsTextbausteine
    Private Enum eTxtBstEinfügen
        tb_Betreff = 0
        tb_Bemerkung = 1
    End Enum
    ''' <summary>
    ''' Set by the Enter handlers of subject and remarks. It is read when the tool is opened and
    ''' again when text comes back, so returned text goes to the field focused last, not the one
    ''' focused when the tool was opened.
    ''' </summary>
    Private myTxtBstEinfügen As eTxtBstEinfügen = eTxtBstEinfügen.tb_Betreff
    ''' <summary>
    ''' Result of the service check in the maintenance search; True selects the V2 selection dialog.
    ''' The value is kept for the life of the form.
    ''' </summary>
    Private bWv2Aktiv As Boolean = False
#End Region
#Region "Internal Property"
    ''' <summary>
    ''' Order chosen in the copy dialog. Once a copy has been taken it stays set for the life of the
    ''' form, and saving then takes the source's VorgangsArt, VorgangsNr and RegieZuProjekt.
    ''' </summary>
    Friend tempObjAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag = Nothing


#End Region
#Region "Private Property"
    ''' <summary>
    ''' Address number of the chosen order address. Empty means none, and AktualisiereAdressanzeige
    ''' then leaves the fields untouched.
    ''' </summary>
    Private tempAdrNrGes As String = ""
    Private tempAdrNrGesAbt As Integer = 0
    ''' <summary>
    ''' Invoice counterpart of tempAdrNrGes, read by AktualisiereRechAdressanzeige.
    ''' </summary>
    Private tempRechAdrNrGes As String = ""
    Private tempRechAdrNrGesAbt As Integer = 0
    ''' <summary>
    ''' Set only by the maintenance selection event. The search clears it first, so a non-empty
    ''' value afterwards means a plant was taken.
    ''' </summary>
    Private tempAnlagenNr As String = ""
    Private tempAnlagenUebergabeAdresse As String = ""
    ''' <summary>
    ''' Department of the selected plant. It keeps its previous value, initially 0, when the event
    ''' delivers a negative number.
    ''' </summary>
    Private tempAnlagenAbtNr As Integer = 0
    ''' <summary>
    ''' -1 means that no plant type is known. The value is saved as Anlagenart whenever the
    ''' equipment field is non-empty.
    ''' </summary>
    Private tempAnlagenArt As Integer = -1
#End Region

#Region "Allgemeine Form Prozeduren"
    ''' <summary>
    ''' Stores settings and connector for all later calls. The equipment field is read-only unless
    ''' the setting allows entry. AktualisiereAnzeige runs last because it needs the controls
    ''' created by InitializeComponent.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector, ByVal sParam1 As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        Param1 = sParam1
        'Teste Recht zur Eingabe der Anlagen-Nummer
        If Not objSettings.AuftragNeuAnlagenNummerEingabe Then
            tb_AnlagenNr.ReadOnly = True
        Else
            tb_AnlagenNr.ReadOnly = False
        End If
        
        AktualisiereAnzeige()
    End Sub

    Private Sub frmAuftragNeu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Restores the window layout saved under the same key in FormClosing; both keys must match
        ' for the layout to persist.
        Call ALVEDOR.MOB.melriTix.clsRegistry.FormFromRegistry(Me, "bribeLix_frmAuftragNeu", False)

    End Sub
    Private Sub frmAuftragNeu_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call ALVEDOR.MOB.melriTix.clsRegistry.FormToRegistry(Me, "bribeLix_frmAuftragNeu", False)
        ' Drops the form's reference to the text block tool; no other member of the tool is called
        ' here.
        myTextbausteine = Nothing
    End Sub

    ''' <summary>
    ''' The default appointment starts at the next full hour. At 14:37, Today (midnight) plus 15
    ''' hours gives 15:00, with an end of 16:00. At 23:10 it adds 24 hours, giving 00:00 to 01:00 of
    ''' the next day. The ValueChanged handler is then called directly to fill the department label,
    ''' since no value change has fired yet.
    ''' </summary>
    Private Sub AktualisiereAnzeige()
        Dim myDatum As Date = Date.Today
        myDatum = myDatum.AddHours(Date.Now.Hour + 1)
        cal_Terminvereinbarung.Value = myDatum
        cal_TerminvereinbarungBis.Value = myDatum.AddHours(1)
        Call num_AbtNr_ValueChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Writes the stored number into the label first, so the label keeps it even when the lookup
    ''' returns Nothing. On success the master record replaces the number, the name fields and all
    ''' three contact captions and values, overwriting anything typed.
    ''' </summary>
    Private Sub AktualisiereAdressanzeige()
        If tempAdrNrGes <> "" Then
            Dim objAdressezumAuftrag As ALVEDOR.MOB.melriTix.cls_Adresse
            objAdressezumAuftrag = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(tempAdrNrGes)
            lbl_AdrNrGes.Text = tempAdrNrGes
            If objAdressezumAuftrag IsNot Nothing Then
                lbl_AdrNrGes.Text = objAdressezumAuftrag.AdrNrGes
                tb_Name.Text = objAdressezumAuftrag.Name
                tb_Vorname.Text = objAdressezumAuftrag.Vorname
                tb_Zusatz.Text = objAdressezumAuftrag.Zusatz
                tb_Strasse.Text = objAdressezumAuftrag.Strasse
                tb_PLZ.Text = objAdressezumAuftrag.PLZ
                tb_Ort.Text = objAdressezumAuftrag.Ort
                lbl_Kontakt1.Text = objAdressezumAuftrag.KontaktItem1.KontaktName
                tb_Kontakt1.Text = objAdressezumAuftrag.KontaktItem1.Kontakt
                lbl_Kontakt2.Text = objAdressezumAuftrag.KontaktItem2.KontaktName
                tb_Kontakt2.Text = objAdressezumAuftrag.KontaktItem2.Kontakt
                lbl_Kontakt3.Text = objAdressezumAuftrag.KontaktItem3.KontaktName
                tb_Kontakt3.Text = objAdressezumAuftrag.KontaktItem3.Kontakt
            End If
        End If
    End Sub
    ''' <summary>
    ''' Invoice counterpart of AktualisiereAdressanzeige, driven by tempRechAdrNrGes.
    ''' </summary>
    Private Sub AktualisiereRechAdressanzeige()
        If tempRechAdrNrGes <> "" Then
            Dim objAdressezumAuftrag As ALVEDOR.MOB.melriTix.cls_Adresse
            objAdressezumAuftrag = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(tempRechAdrNrGes)
            lbl_RechAdrNrGes.Text = tempRechAdrNrGes
            If objAdressezumAuftrag IsNot Nothing Then
                lbl_RechAdrNrGes.Text = objAdressezumAuftrag.AdrNrGes
                tb_RechName.Text = objAdressezumAuftrag.Name
                tb_RechVorname.Text = objAdressezumAuftrag.Vorname
                tb_RechZusatz.Text = objAdressezumAuftrag.Zusatz
                tb_RechStrasse.Text = objAdressezumAuftrag.Strasse
                tb_RechPLZ.Text = objAdressezumAuftrag.PLZ
                tb_RechOrt.Text = objAdressezumAuftrag.Ort
                lbl_RechKontakt1.Text = objAdressezumAuftrag.KontaktItem1.KontaktName
                tb_RechKontakt1.Text = objAdressezumAuftrag.KontaktItem1.Kontakt
                lbl_RechKontakt2.Text = objAdressezumAuftrag.KontaktItem2.KontaktName
                tb_RechKontakt2.Text = objAdressezumAuftrag.KontaktItem2.Kontakt
                lbl_RechKontakt3.Text = objAdressezumAuftrag.KontaktItem3.KontaktName
                tb_RechKontakt3.Text = objAdressezumAuftrag.KontaktItem3.Kontakt
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes without saving. With AUFTRUEB=TRUE in Param1 the order list is reopened with -1 as
    ''' ID, whereas a successful save passes the new order's ID.
    ''' </summary>
    Private Sub but_Abbrechen_Click(sender As System.Object, e As System.EventArgs) Handles but_Abbrechen.Click
        Me.Close()
        If Param1 IsNot Nothing Then
            If Param1.ToUpper.Contains("AUFTRUEB=TRUE") Then
                Call frmMainForm.OpenMdiForm(ALVEDOR.MOB.melriTix.clsFunctions.bribeLixForms.frmAuftragsliste, "", "", -1, -1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the order selection dialog to copy an existing order. Nothing in this form changes
    ''' unless the dialog reports that an order was taken.
    ''' </summary>
    Private Sub but_Kopie_Click(sender As System.Object, e As System.EventArgs) Handles but_Kopie.Click
        but_Textbaustein.Enabled = False
        Dim frmKopieauftrag As New frmAuftragsauswahl(objSettings, objConnector, -1, "")
        frmKopieauftrag.ShowDialog()
        If frmKopieauftrag.myAuftragWurdeÜbernommen Then
            tempObjAuftrag = frmKopieauftrag.myObjAuftrag
            ' The subject becomes a header line with the source order number, followed by the
            ' source subject and a trailing line break. The remarks are replaced by a note with
            ' timestamp and user ID rather than taken from the source.
            tb_Betreff.Text = "Kopie von Auftrag # " & tempObjAuftrag.Montageauftragsnummer & vbNewLine & tempObjAuftrag.Betreff & vbNewLine
            tb_Bemerkungen.Text = "Wurde kopiert am " & Date.Now.ToString("dd.MM.yyyy HH:mm") & " von " & objSettings.ALVEDORUserID & vbNewLine
            ' Text over 254 characters is cut to 250 characters plus "...", so 300 characters
            ' become 253. Lengths from 251 to 254 stay unchanged.
            If tb_Betreff.Text.Length > 254 Then
                tb_Betreff.Text = tb_Betreff.Text.Substring(0, 250) & "..."
            End If
            If tb_Bemerkungen.Text.Length > 254 Then
                tb_Bemerkungen.Text = tb_Bemerkungen.Text.Substring(0, 250) & "..."
            End If
            tb_Kategorie.Text = tempObjAuftrag.Kategorie
            ' Setting the department fires num_AbtNr_ValueChanged, which refreshes the department
            ' label.
            num_AbtNr.Value = tempObjAuftrag.AbtNr
            ' A source with an address number is loaded from the address master. Without one, the
            ' section is cleared first, which also resets the contact captions to Tel./Fax/Mobil,
            ' and then the free-text fields stored in the order are taken.
            If tempObjAuftrag.AdrNrGes <> "" Then
                tempAdrNrGes = tempObjAuftrag.AdrNrGes
                AktualisiereAdressanzeige()
            Else
                but_AnzeigeLeeren_Click(Nothing, Nothing)
                tb_Name.Text = tempObjAuftrag.Name
                tb_Vorname.Text = tempObjAuftrag.Vorname
                tb_Zusatz.Text = tempObjAuftrag.Zusatz
                tb_Strasse.Text = tempObjAuftrag.Strasse
                tb_PLZ.Text = tempObjAuftrag.PLZ
                tb_Ort.Text = tempObjAuftrag.Ort
                tb_Kontakt1.Text = tempObjAuftrag.Kontakt1 'Tel
                tb_Kontakt2.Text = tempObjAuftrag.Kontakt2 'Fax
                tb_Kontakt3.Text = tempObjAuftrag.Kontakt3
            End If
            ' Same choice for the invoice address. On the free-text path only name, first name,
            ' suffix, street, postcode and city are filled; the invoice contact fields stay as
            ' they were.
            If tempObjAuftrag.RechAdrNrGes <> "" Then
                tempRechAdrNrGes = tempObjAuftrag.RechAdrNrGes
                AktualisiereRechAdressanzeige()
            Else
                but_RechAnzeigeLeeren_Click(Nothing, Nothing)
                tb_RechName.Text = tempObjAuftrag.RechName
                tb_RechVorname.Text = tempObjAuftrag.RechVorname
                tb_RechZusatz.Text = tempObjAuftrag.RechZusatz
                tb_RechStrasse.Text = tempObjAuftrag.RechStrasse
                tb_RechPLZ.Text = tempObjAuftrag.RechPLZ
                tb_RechOrt.Text = tempObjAuftrag.RechOrt
            End If
            tb_Auftraggeber.Text = tempObjAuftrag.AuftrGeber
            tb_ExtAuftragsnr.Text = tempObjAuftrag.ExtAuftragsNummer
            ' The equipment field is cleared, then refilled only when the source carries an
            ' equipment number.
            but_WartAnzeigeLeeren_Click(Nothing, Nothing)
            If tempObjAuftrag.WAnlagenNr <> "" Then
                tb_AnlagenNr.Text = tempObjAuftrag.WAnlagenNr
            End If
        Else
            'nicht übernommen oder abgebrochen halt, sei es drum 

        End If
        ' Clears only the dialog's field; tempObjAuftrag still refers to the same order object and
        ' is used at save time.
        frmKopieauftrag.myObjAuftrag = Nothing
        frmKopieauftrag.Dispose()
        frmKopieauftrag = Nothing
    End Sub
    ''' <summary>
    ''' Checks run in order: subject, then name, then the appointment range. The first failed check
    ''' shows a warning and nothing is saved.
    ''' </summary>
    Private Sub but_Anlegen_Click(sender As System.Object, e As System.EventArgs) Handles but_Anlegen.Click
        If tb_Betreff.Text = "" Then
            MessageBox.Show("Bitte geben Sie mindestens einen Betreff ein", "Betreff fehlt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            ' A name is required only when no address number is shown; "-" is the placeholder that
            ' the clear buttons write.
            If tb_Name.Text = "" And lbl_AdrNrGes.Text = "-" Then
                MessageBox.Show("Bitte geben Sie mindestens einen Namen ein", "Name fehlt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Else
                If cb_Terminvereinbarung.Checked Then
                    If cal_Terminvereinbarung.Value > cal_TerminvereinbarungBis.Value Then
                        MessageBox.Show("Das Ende einer aktiven Terminvereinbarung darf nicht vor dem Anfang liegen", "Terminvereinbarung", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
                Dim mytempAuftrag As New ALVEDOR.MOB.melriTix.cls_Auftrag
                Dim myTempStr As String = objSettings.ALVEDORUserID
                If myTempStr.Length > 2 Then myTempStr = myTempStr.Substring(0, 2)
                ' Temporary order number made of "~", the timestamp as yyMMddHHmmss (12 digits)
                ' and at most the first two characters of the user ID. User ID "MXY" gives 15
                ' characters ending in "MX"; a one-character ID gives 14 characters.
                mytempAuftrag.Montageauftragsnummer = "~" & Date.Now.ToString("yyMMddHHmmss") & myTempStr

                ' Apostrophes are removed from every free-text value before it is stored in the
                ' order.
                mytempAuftrag.Betreff = tb_Betreff.Text.Replace("'", "")
                mytempAuftrag.Bemerkung = tb_Bemerkungen.Text.Replace("'", "")
                mytempAuftrag.Kategorie = tb_Kategorie.Text.Replace("'", "")
                ' When an address number is shown, only that number is stored and the typed name
                ' and address fields are ignored. Otherwise the free-text fields are stored.
                If lbl_AdrNrGes.Text <> "-" AndAlso lbl_AdrNrGes.Text <> "" Then
                    mytempAuftrag.AdrNrGes = lbl_AdrNrGes.Text
                Else
                    mytempAuftrag.Name = tb_Name.Text.Replace("'", "")
                    mytempAuftrag.Vorname = tb_Vorname.Text.Replace("'", "")
                    mytempAuftrag.Zusatz = tb_Zusatz.Text.Replace("'", "")
                    mytempAuftrag.Strasse = tb_Strasse.Text.Replace("'", "")
                    mytempAuftrag.PLZ = tb_PLZ.Text.Replace("'", "")
                    mytempAuftrag.Ort = tb_Ort.Text.Replace("'", "")
                    mytempAuftrag.Kontakt1 = tb_Kontakt1.Text.Replace("'", "") 'Tel
                    mytempAuftrag.Kontakt2 = tb_Kontakt2.Text.Replace("'", "") 'Fax
                    mytempAuftrag.Kontakt3 = tb_Kontakt3.Text.Replace("'", "")
                End If
                If lbl_RechAdrNrGes.Text <> "-" AndAlso lbl_RechAdrNrGes.Text <> "" Then
                    mytempAuftrag.RechAdrNrGes = lbl_RechAdrNrGes.Text
                Else
                    mytempAuftrag.RechName = tb_RechName.Text.Replace("'", "")
                    mytempAuftrag.RechVorname = tb_RechVorname.Text.Replace("'", "")
                    mytempAuftrag.RechZusatz = tb_RechZusatz.Text.Replace("'", "")
                    mytempAuftrag.RechStrasse = tb_RechStrasse.Text.Replace("'", "")
                    mytempAuftrag.RechPLZ = tb_RechPLZ.Text.Replace("'", "")
                    mytempAuftrag.RechOrt = tb_RechOrt.Text.Replace("'", "")
                End If
                mytempAuftrag.AuftrGeber = tb_Auftraggeber.Text.Replace("'", "")
                mytempAuftrag.ExtAuftragsNummer = tb_ExtAuftragsnr.Text.Replace("'", "")
                ' The signer is filled from the same client field as AuftrGeber.
                mytempAuftrag.Unterzeichner = tb_Auftraggeber.Text.Replace("'", "")
                mytempAuftrag.Zustellungsart = 0
                ' Appointment times are assigned only while the checkbox is on; otherwise Termin
                ' and TerminBis are not set here.
                If cb_Terminvereinbarung.Checked Then
                    mytempAuftrag.Termin = cal_Terminvereinbarung.Value
                    mytempAuftrag.TerminBis = cal_TerminvereinbarungBis.Value
                End If

                'Anlagennummer übertragen:
                If tb_AnlagenNr.Text <> "" Then
                    ' An equipment number sets VorgangsArt to 2 and takes the plant type from the
                    ' last selection, or -1 if there was none.
                    mytempAuftrag.WAnlagenNr = tb_AnlagenNr.Text
                    mytempAuftrag.VorgangsArt = 2
                    mytempAuftrag.Anlagenart = tempAnlagenArt
                End If
                'Wenn eine Kopie angelegt wurde, dann gleich die Vorgangsart der Kopie übernehmen:
                If tempObjAuftrag IsNot Nothing Then
                    ' This runs after the equipment block, so for a copied order the source's
                    ' VorgangsArt replaces the 2 set there.
                    mytempAuftrag.VorgangsArt = tempObjAuftrag.VorgangsArt
                    mytempAuftrag.VorgangsNr = tempObjAuftrag.VorgangsNr
                    mytempAuftrag.RegieZuProjekt = tempObjAuftrag.RegieZuProjekt
                End If
                ' Fixed starting values for every new order: status 41, MOB status 0, order type 0
                ' and delivery type 0.
                mytempAuftrag.Status = 41
                mytempAuftrag.AbtNr = num_AbtNr.Value
                mytempAuftrag.CreateDate = Date.Now
                mytempAuftrag.CreateUser = objSettings.ALVEDORUserID
                mytempAuftrag.MOBStatus = 0
                mytempAuftrag.MontageauftragsART = 0
                ' On success, the highest order ID returned by getAuftragMaxID is taken as the new
                ' order's ID. That ID is used for the creation log entry and for the form opened
                ' next. On failure the form stays open with the entered data.
                If ALVEDOR.MOB.melriTix.clsFunctions.insertAuftrag(mytempAuftrag, 0) Then
                    
                    Dim myAuftragID As Integer = -1
                    myAuftragID = ALVEDOR.MOB.melriTix.clsFunctions.getAuftragMaxID(0, 0)
                    Call ALVEDOR.MOB.melriTix.clsFunctions.insertAuftragLog(myAuftragID, ALVEDOR.MOB.melriTix.clsFunctions.MontAuftragLogArt.AuftragNeuAngelegt, -1, mytempAuftrag.CreateUser, False, 0, 0, "", "")
                    ' Closes before opening the follow-up form. AUFTRUEB=TRUE is checked first, so
                    ' it wins when Param1 contains both flags.
                    Me.Close()
                    If Param1 IsNot Nothing Then
                        If Param1.ToUpper.Contains("AUFTRUEB=TRUE") Then
                            Call frmMainForm.OpenMdiForm(ALVEDOR.MOB.melriTix.clsFunctions.bribeLixForms.frmAuftragsliste, "", "", myAuftragID, -1)
                        ElseIf Param1.ToUpper.Contains("AUFTRBEARB=TRUE") Then
                            Call frmMainForm.OpenMdiForm(ALVEDOR.MOB.melriTix.clsFunctions.bribeLixForms.frmAuftragsbearbeitung, "", "", myAuftragID, -1)
                        End If
                    End If
                Else
                    MessageBox.Show("Der Auftrag konnte nicht angelegt werden.", "Fehler beim Anlegen des Auftrages", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The first click creates and initializes the text block tool and shows it for the current
    ''' target. Later clicks only bring it to the front, passing the current target again.
    ''' </summary>
    Private Sub but_Textbaustein_Click(sender As System.Object, e As System.EventArgs) Handles but_Textbaustein.Click
        If myTextbausteine Is Nothing Then
            myTextbausteine = New ALVEDOR.MOB.bnMOBTextbausteine.clsTextbausteine
            myTextbausteine.init(objSettings, objConnector)
            Select Case myTxtBstEinfügen
                Case eTxtBstEinfügen.tb_Betreff
                    Call myTextbausteine.showTextbausteine(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Betreff, True)
                Case eTxtBstEinfügen.tb_Bemerkung
                    Call myTextbausteine.showTextbausteine(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Bemerkung, True)
            End Select

        Else
            Select Case myTxtBstEinfügen
                Case eTxtBstEinfügen.tb_Betreff
                    Call myTextbausteine.bringToFront(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Betreff, True)
                Case eTxtBstEinfügen.tb_Bemerkung
                    Call myTextbausteine.bringToFront(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Bemerkung, True)
            End Select

        End If
    End Sub
#End Region
    ''' <summary>
    ''' Needs read rights on address management, where GetRight 0 means none, and a successful
    ''' connection test before the online address selection opens.
    ''' </summary>
    Private Sub but_AdressRecherche_Click(sender As System.Object, e As System.EventArgs) Handles but_AdressRecherche.Click
        but_Textbaustein.Enabled = False
        If objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.Recht_Adressverwaltung_Rechte_Lesen) = 0 Then
            MessageBox.Show("Sie haben leider kein Recht zum lesenden Zugriff auf den Adress-Stamm. Daher können Sie diese Funktion nicht nutzen.", "Fehlendes Recht Adressverwaltung", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Cleared first, so tempAdrNrGes is non-empty after the dialog only if the selection
            ' event fired. A cancelled search therefore leaves the displayed address as it was.
            tempAdrNrGes = ""
            Me.Cursor = Cursors.WaitCursor
            Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"  'initalisieren
            Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.init
            ' DoEvents lets the wait cursor and progress text paint before the connection test
            ' runs.
            Application.DoEvents()

            Dim tempErrMessage As String = ""
            If Not objConnector.testZugriff(tempErrMessage) Then
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.hide
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & tempErrMessage, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.hide
                Application.DoEvents()
                Dim myAdrOnline As New ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline
                myAdrOnline.init(objSettings, objConnector)
                ' The handler is attached only around the dialog call and removed afterwards. The
                ' refresh right after showAdressauswahl relies on the event having set
                ' tempAdrNrGes by the time that call returns.
                AddHandler myAdrOnline.OnAdresseUebernommen, AddressOf AdressAuswahlOnline_AdresseUebernommen
                myAdrOnline.showAdressauswahl(ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline.Auswahlmodus.Normal, True)
                Call AktualisiereAdressanzeige()
                RemoveHandler myAdrOnline.OnAdresseUebernommen, AddressOf AdressAuswahlOnline_AdresseUebernommen
            End If
        End If
    End Sub 'Recherche in Adressverwaltung
    ''' <summary>
    ''' Resets the order address to the unset state: "-" as number, empty fields and the default
    ''' contact captions. but_Anlegen_Click reads "-" as no address number.
    ''' </summary>
    Private Sub but_AnzeigeLeeren_Click(sender As System.Object, e As System.EventArgs) Handles but_AnzeigeLeeren.Click
        but_Textbaustein.Enabled = False
        lbl_AdrNrGes.Text = "-"
        tb_Name.Text = ""
        tb_Vorname.Text = ""
        tb_Zusatz.Text = ""
        tb_Strasse.Text = ""
        tb_PLZ.Text = ""
        tb_Ort.Text = ""
        lbl_Kontakt1.Text = "Tel.:"
        tb_Kontakt1.Text = ""
        lbl_Kontakt2.Text = "Fax:"
        tb_Kontakt2.Text = ""
        lbl_Kontakt3.Text = "Mobil:"
        tb_Kontakt3.Text = ""
    End Sub
    ''' <summary>
    ''' Invoice counterpart of the address search. Its event handler also sets the department, so
    ''' the most recent address selection decides num_AbtNr.
    ''' </summary>
    Private Sub but_RechAdressRecherche_Click(sender As System.Object, e As System.EventArgs) Handles but_RechAdressRecherche.Click
        but_Textbaustein.Enabled = False
        If objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.Recht_Adressverwaltung_Rechte_Lesen) = 0 Then
            MessageBox.Show("Sie haben leider kein Recht zum lesenden Zugriff auf den Adress-Stamm. Daher können Sie diese Funktion nicht nutzen.", "Fehlendes Recht Adressverwaltung", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            tempRechAdrNrGes = ""
            Me.Cursor = Cursors.WaitCursor
            Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"  'initalisieren
            Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.init
            Application.DoEvents()

            Dim tempErrMessage As String = ""
            If Not objConnector.testZugriff(tempErrMessage) Then
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.hide
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & tempErrMessage, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.hide
                Application.DoEvents()
                Dim myAdrOnline As New ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline
                myAdrOnline.init(objSettings, objConnector)
                AddHandler myAdrOnline.OnAdresseUebernommen, AddressOf RechAdressAuswahlOnline_AdresseUebernommen
                myAdrOnline.showAdressauswahl(ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline.Auswahlmodus.Normal, True)
                Call AktualisiereRechAdressanzeige()
                RemoveHandler myAdrOnline.OnAdresseUebernommen, AddressOf RechAdressAuswahlOnline_AdresseUebernommen
            End If
        End If
    End Sub 'Recherche in Adressverwaltung
    ''' <summary>
    ''' Invoice counterpart of the clear button; the copy path also calls it before taking free-text
    ''' invoice fields.
    ''' </summary>
    Private Sub but_RechAnzeigeLeeren_Click(sender As System.Object, e As System.EventArgs) Handles but_RechAnzeigeLeeren.Click
        but_Textbaustein.Enabled = False
        lbl_RechAdrNrGes.Text = "-"
        tb_RechName.Text = ""
        tb_RechVorname.Text = ""
        tb_RechZusatz.Text = ""
        tb_RechStrasse.Text = ""
        tb_RechPLZ.Text = ""
        tb_RechOrt.Text = ""
        lbl_RechKontakt1.Text = "Tel.:"
        tb_RechKontakt1.Text = ""
        lbl_RechKontakt2.Text = "Fax:"
        tb_RechKontakt2.Text = ""
        lbl_RechKontakt3.Text = "Mobil:"
        tb_RechKontakt3.Text = ""
    End Sub
    ''' <summary>
    ''' Plant search: it needs read rights on maintenance and a working connection. It then asks the
    ''' service, via CheckW2Aktiv, which of the two selection dialogs to show.
    ''' </summary>
    Private Sub but_WartungRecherche_Click(sender As System.Object, e As System.EventArgs) Handles but_WartungRecherche.Click
        but_Textbaustein.Enabled = False
        If objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.Recht_Wartung_Rechte_Lesen) = 0 Then
            MessageBox.Show("Sie haben leider kein Recht zum lesenden Zugriff auf die Wartungsanlagen. Daher können Sie diese Funktion nicht nutzen.", "Fehlendes Recht Wartung", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' The stored number and the equipment field are cleared up front, so a cancelled
            ' search leaves no equipment number.
            tempAnlagenNr = ""
            but_WartAnzeigeLeeren_Click(Nothing, Nothing)
            Me.Cursor = Cursors.WaitCursor
            Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"  'initalisieren
            Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.init
            Application.DoEvents()

            Dim tempErrMessage As String = ""
            If Not objConnector.testZugriff(tempErrMessage) Then
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.hide
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & tempErrMessage, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                Me.bnStatusProgressText = "Wartungswesen Version prüfen"  'initalisieren
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.init
                Application.DoEvents()
                Dim tempMobStateinfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
                tempMobStateinfo.Message = ""
                tempMobStateinfo.state = True
                ' The answer is stored in bWv2Aktiv and decides below between the standard and the
                ' V2 selection dialog.
                bWv2Aktiv = objConnector.objService.CheckW2Aktiv(objConnector.objAuth, tempMobStateinfo)
                Application.DoEvents()

                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.hide
                Application.DoEvents()
                Dim myWarOnline As New ALVEDOR.MOB.bnMOBWartungOnline.clsWartungOnline
                myWarOnline.init(objSettings, objConnector)
                AddHandler myWarOnline.OnWartungsanlageUebernommen, AddressOf WartungsanlagenAuswahlOnline_AnlageUebernommen
                If Not bWv2Aktiv Then
                    myWarOnline.ShowWartungsanlagenAuswahl(ALVEDOR.MOB.bnMOBWartungOnline.clsWartungOnline.Auswahlmodus.Normal, True, "", False)
                Else
                    myWarOnline.ShowWartungsanlagenV2Auswahl(ALVEDOR.MOB.bnMOBWartungOnline.clsWartungOnline.Auswahlmodus.Normal, True, "", False, "")
                End If
                ' Only a taken plant applies its number and department and reloads both addresses.
                ' The reload uses the stored address numbers, which keep their previous values if
                ' the event passed empty ones.
                If tempAnlagenNr <> "" Then
                    tb_AnlagenNr.Text = tempAnlagenNr
                    ' Setting the value fires num_AbtNr_ValueChanged, which updates the department
                    ' label.
                    num_AbtNr.Value = tempAnlagenAbtNr
                    Call AktualisiereAdressanzeige()
                    Call AktualisiereRechAdressanzeige()
                End If
                RemoveHandler myWarOnline.OnWartungsanlageUebernommen, AddressOf WartungsanlagenAuswahlOnline_AnlageUebernommen
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears only the equipment field. tempAnlagenArt keeps the last selection and is saved with
    ''' any equipment number typed later.
    ''' </summary>
    Private Sub but_WartAnzeigeLeeren_Click(sender As System.Object, e As System.EventArgs) Handles but_WartAnzeigeLeeren.Click
        but_Textbaustein.Enabled = False
        tb_AnlagenNr.Text = ""
    End Sub
    ''' <summary>
    ''' Stores the picked address number and sets the department from the selection, which also
    ''' refreshes the department label.
    ''' </summary>
    Private Sub AdressAuswahlOnline_AdresseUebernommen(e As ALVEDOR.MOB.bnMOBAdressOnline.AdressAuswahlOnlineEventArgs)
        tempAdrNrGes = e.AdrNrGes
        tempAdrNrGesAbt = e.AbtNr
        num_AbtNr.Value = e.AbtNr
    End Sub
    Private Sub RechAdressAuswahlOnline_AdresseUebernommen(e As ALVEDOR.MOB.bnMOBAdressOnline.AdressAuswahlOnlineEventArgs)
        tempRechAdrNrGes = e.AdrNrGes
        tempRechAdrNrGesAbt = e.AbtNr
        num_AbtNr.Value = e.AbtNr
    End Sub
    ''' <summary>
    ''' Only values that are present overwrite stored state: non-empty address numbers, a department
    ''' of 0 or more, and a plant type other than -1.
    ''' </summary>
    Private Sub WartungsanlagenAuswahlOnline_AnlageUebernommen(e As ALVEDOR.MOB.bnMOBWartungOnline.WartungsanlagenAuswahlOnlineEventArgs)
        tempAnlagenNr = e.AnlagenNr
        If e.AnlagenAdressuebergabe <> "" Then
            tempAdrNrGes = e.AnlagenAdressuebergabe
        End If
        If e.RechnungsAdressuebergae <> "" Then
            tempRechAdrNrGes = e.RechnungsAdressuebergae
        End If
        If e.AbtNr >= 0 Then
            tempAnlagenAbtNr = e.AbtNr
        End If
        If e.AnlagenArt <> -1 Then
            tempAnlagenArt = e.AnlagenArt
        End If
    End Sub

#Region "Form Element Enter für Textbaustein Ausgabe"
    ''' <summary>
    ''' The pickers can be edited only while an appointment is active. The range check and the
    ''' saving of times also depend on this checkbox.
    ''' </summary>
    Private Sub cb_Terminvereinbarung_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_Terminvereinbarung.CheckedChanged
        but_Textbaustein.Enabled = False
        If cb_Terminvereinbarung.Checked Then
            cal_Terminvereinbarung.Enabled = True
            cal_TerminvereinbarungBis.Enabled = True
        Else
            cal_Terminvereinbarung.Enabled = False
            cal_TerminvereinbarungBis.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Appends returned text to the current target after normalising line breaks. "a CRLF b CR c"
    ''' becomes "a LF b LF c" and then "a CRLF b CRLF c". CRLF must be reduced first, otherwise the
    ''' last step would turn it into CR CR LF.
    ''' </summary>
    Private Sub myTextbausteine_Uebernahme(ByVal sender As Object, ByVal e As ALVEDOR.MOB.bnMOBTextbausteine.TextbausteinEventArgs) Handles myTextbausteine.TextbausteinRückgabe
        Dim myTempTextauswahl As String = e.Textauswahl
        myTempTextauswahl = myTempTextauswahl.Replace(vbNewLine, vbLf) 'wenn CR & LF, zunächst auf LF vereinheitlichen
        myTempTextauswahl = myTempTextauswahl.Replace(vbCr, vbLf) 'wenn nur CR
        myTempTextauswahl = myTempTextauswahl.Replace(vbLf, vbNewLine) 'alle Zeilenumbrüche wieder zu CR & LF machen
        Select Case myTxtBstEinfügen
            Case eTxtBstEinfügen.tb_Betreff
                tb_Betreff.Text &= myTempTextauswahl
                ' Text beyond the control's MaxLength is cut off, so the end of the inserted block
                ' is lost.
                If tb_Betreff.Text.Length > tb_Betreff.MaxLength Then
                    tb_Betreff.Text = tb_Betreff.Text.Substring(0, tb_Betreff.MaxLength)
                End If
            Case eTxtBstEinfügen.tb_Bemerkung
                tb_Bemerkungen.Text &= myTempTextauswahl
                If tb_Bemerkungen.Text.Length > tb_Bemerkungen.MaxLength Then
                    tb_Bemerkungen.Text = tb_Bemerkungen.Text.Substring(0, tb_Bemerkungen.MaxLength)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Handles line breaks and backspaces sent by the tool; any other control character is ignored.
    ''' A backspace removes one character, so a trailing CRLF needs two backspaces.
    ''' </summary>
    Private Sub myTextbausteine_CtrlCharUebernahme(ByVal sender As Object, ByVal e As ALVEDOR.MOB.bnMOBTextbausteine.TextbausteinControlCharsEventArgs) Handles myTextbausteine.TextbausteinCtrlCharRückgabe
        Select Case myTxtBstEinfügen
            Case eTxtBstEinfügen.tb_Betreff
                Select Case e.ControlChar
                    Case vbNewLine
                        tb_Betreff.Text &= e.ControlChar
                        If tb_Betreff.Text.Length > tb_Betreff.MaxLength Then
                            tb_Betreff.Text = tb_Betreff.Text.Substring(0, tb_Betreff.MaxLength)
                        End If
                    Case vbBack
                        If tb_Betreff.Text.Length > 0 Then
                            tb_Betreff.Text = tb_Betreff.Text.Substring(0, tb_Betreff.Text.Length - 1)
                        End If
                End Select
            Case eTxtBstEinfügen.tb_Bemerkung
                Select Case e.ControlChar
                    Case vbNewLine
                        tb_Bemerkungen.Text &= e.ControlChar
                        If tb_Bemerkungen.Text.Length > tb_Bemerkungen.MaxLength Then
                            tb_Bemerkungen.Text = tb_Bemerkungen.Text.Substring(0, tb_Bemerkungen.MaxLength)
                        End If
                    Case vbBack
                        If tb_Bemerkungen.Text.Length > 0 Then
                            tb_Bemerkungen.Text = tb_Bemerkungen.Text.Substring(0, tb_Bemerkungen.Text.Length - 1)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Only subject and remarks enable the text block button and set its target.
    ''' </summary>
    Private Sub tb_Betreff_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Betreff.Enter
        but_Textbaustein.Enabled = True
        myTxtBstEinfügen = eTxtBstEinfügen.tb_Betreff
    End Sub
    Private Sub tb_Betreff_Leave(sender As System.Object, e As System.EventArgs) Handles tb_Betreff.Leave
    End Sub
    Private Sub tb_Bemerkungen_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Bemerkungen.Enter
        but_Textbaustein.Enabled = True
        myTxtBstEinfügen = eTxtBstEinfügen.tb_Bemerkung
    End Sub
    Private Sub tb_Bemerkungen_Leave(sender As System.Object, e As System.EventArgs) Handles tb_Bemerkungen.Leave
    End Sub
    ''' <summary>
    ''' Looks up the department text for the current number. An empty text is replaced by a warning;
    ''' department 7, for example, shows "Abteilung '7' existiert möglicherweise nicht!".
    ''' </summary>
    Private Sub num_AbtNr_ValueChanged(sender As System.Object, e As System.EventArgs) Handles num_AbtNr.ValueChanged
        lbl_AbtBez.Text = ALVEDOR.MOB.melriTix.clsFunctions.getErlGrpById(num_AbtNr.Value).AbtText
        If lbl_AbtBez.Text = "" Then
            lbl_AbtBez.Text = "Abteilung '" & num_AbtNr.Value.ToString & "' existiert möglicherweise nicht!"
        End If
    End Sub
    ''' <summary>
    ''' Entering a field that takes no text blocks disables the button, so a click cannot insert
    ''' into subject or remarks while another field has focus.
    ''' </summary>
    Private Sub num_AbtNr_Enter(sender As System.Object, e As System.EventArgs) Handles num_AbtNr.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Kategorie_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Kategorie.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Name_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Name.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Vorname_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Vorname.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Zusatz_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Zusatz.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Strasse_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Strasse.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_PLZ_Enter(sender As System.Object, e As System.EventArgs) Handles tb_PLZ.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Ort_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Ort.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Kontakt1_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Kontakt1.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Kontakt2_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Kontakt2.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Kontakt3_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Kontakt3.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_Auftraggeber_Enter(sender As System.Object, e As System.EventArgs) Handles tb_Auftraggeber.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_ExtAuftragsnr_Enter(sender As System.Object, e As System.EventArgs) Handles tb_ExtAuftragsnr.Enter
        but_Textbaustein.Enabled = False
    End Sub

    Private Sub tb_RechName_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechName.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechVorname_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechVorname.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechZusatz_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechZusatz.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechStrasse_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechStrasse.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechPLZ_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechPLZ.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechOrt_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechOrt.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechKontakt1_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechKontakt1.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechKontakt2_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechKontakt2.Enter
        but_Textbaustein.Enabled = False
    End Sub
    Private Sub tb_RechKontakt3_Enter(sender As System.Object, e As System.EventArgs) Handles tb_RechKontakt3.Enter
        but_Textbaustein.Enabled = False
    End Sub
#End Region

End Class
