' Shows one device's status and lets the signed-in technician either hand a device he holds to
' another technician or take over a device held by someone else. After construction, setValues
' must supply the device and its group; it fills the status text, the technician grid and the
' rights indicators that enable each send button. Both send handlers build the same two-step
' booking, a return followed by an issue, serialize it to XML, wrap it in a booking-automat record
' and post it through the connector's service. Project numbers for either action come from a
' project picker whose selection event writes into the tab currently shown.
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBProjektOnline

Public Class frmGumvGerät
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Supplies the user ID, name, personnel number and the rights checked before each send.
    ''' </summary>
    Private objSettings As bnMOBBasis.clsSettings
    ''' <summary>
    ''' Carries the service and the authentication object used for the online send and handed to the
    ''' project picker.
    ''' </summary>
    Private objConnector As bnMOBBasis.clsConnector

    ''' <summary>
    ''' Stays -1 until the constructor reads the own personnel number. It is used to hide oneself
    ''' from the technician grid and to tell whether the device is held by oneself or by someone
    ''' else.
    ''' </summary>
    Private EigenePersNr As Integer = -1

    Private oGerät As cls_GumvStammdaten
    Private oGerätegruppe As cls_GumvGeraetegruppen

    ''' <summary>
    ''' Call mode passed to setValues; only the value 1 is acted on, together with a non-empty
    ''' sAufrufVorgang.
    ''' </summary>
    Private iAufrufArt As Integer = 0
    Private sAufrufVorgang As String = ""

    ''' <summary>
    ''' Declared WithEvents so that OnProjektUebernommen reaches objProjektauswahlGrid_Ausgewählt.
    ''' The handler is attached only while this field holds an instance, and the field is reset to
    ''' Nothing after each picker run.
    ''' </summary>
    Private WithEvents objProjektauswahlGrid As clsProjektOnline = Nothing

    ''' <summary>
    ''' Keeps cb_NurMM_CheckedChanged from rebuilding the grid before setValues has filled it for
    ''' the first time.
    ''' </summary>
    Private GridAktionÜbergebenVerfügbareMonteureErsteAktualisierungAbgeschlossen As Boolean = False

    ''' <summary>
    ''' Set just before the form closes after a successful send, so the caller can read afterwards
    ''' whether a booking was placed.
    ''' </summary>
    Friend bAktionErfolgreichDurchgeführt As Boolean = False

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector

        ' Read once here; a later change in the settings does not reach this form.
        EigenePersNr = objSettings.ALVEDORMonteurPersonalNr
    End Sub

    ''' <summary>
    ''' Must run before the form is used, because every refresh below reads oGerät or oGerätegruppe.
    ''' The order only matters in that the Vorgang prefill happens before the grids and the rights
    ''' indicators are built.
    ''' </summary>
    Public Sub setValues(ByVal myGerät As cls_GumvStammdaten, ByVal myGruppe As cls_GumvGeraetegruppen, ByVal iAufrufArtÜbergabe As Integer, ByVal sAufrufVorgangÜbergabe As String)
        oGerät = myGerät
        oGerätegruppe = myGruppe

        iAufrufArt = iAufrufArtÜbergabe
        sAufrufVorgang = sAufrufVorgangÜbergabe

        ' In call mode 1 with a process number, the take-over tab starts prefilled. The link label
        ' switches to its clear text, which its click handler reads as the "clear" state.
        If iAufrufArt = 1 And sAufrufVorgang <> "" Then
            tb_Aktion2VorgangsNr.Text = sAufrufVorgang
            llbl_Aktion2Vorgangswahl.Text = "Auswahl leeren ..."
        End If

        aktualisiereDetailanzeigen()

        AktualisiereGridAktionUebergabeAnMonteur()
        AktualisiereDatenAktion2Uebernahme()
        AktualisiereAktion1UebergabeRechteprüfung()
        AktualisiereAktion2UebernahmeRechteprüfung()

    End Sub


    ''' <summary>
    ''' Device number and the two text lines go to the labels, then a status sentence is built.
    ''' Repair takes precedence over the issue location. AusgOrt 0 describes stock and 1 describes
    ''' an issue with date, process and employee; any other value leaves the status empty.
    ''' </summary>
    Private Sub aktualisiereDetailanzeigen()
        lbl_GeräteNummer.Text = oGerät.Geraetenummer
        lbl_Gerätetext.Text = oGerät.Geraetename & vbCrLf & oGerät.Kurztext2

        Dim sDetailStatus As String = ""
        If oGerät.inReparatur = True Then
            sDetailStatus = "Gerät in Reparatur bei " & oGerät.ReparaturKuerzel & "."

        Else
            Select Case oGerät.AusgOrt
                Case 0
                    sDetailStatus = "Das Gerät ist lagernd,"
                    If oGerät.Lagerort <> "" Then
                        sDetailStatus &= " am Lagerort: " & oGerät.Lagerort
                    Else
                        sDetailStatus &= " ein Lagerort ist nicht angegeben."
                    End If

                Case 1
                    sDetailStatus = "Das Gerät ist ausgegeben seit " & oGerät.AusgDatum.ToString("dd.MM.yyyy") & "."
                    If oGerät.AusgLagerort <> "" Then
                        sDetailStatus &= vbCrLf & "Vorgang: " & oGerät.AusgLagerort
                    Else
                        sDetailStatus &= vbCrLf & "Ein spezieller Vorgang (Baustelle etc.) ist nicht angegeben."
                    End If

                    If oGerät.AusgMitarbeiter <> "" Then
                        sDetailStatus &= vbCrLf & "Die Ausgabe erfolgte an: " & oGerät.AusgMitarbeiter & "."
                    Else
                        sDetailStatus &= vbCrLf & "Ein verantwortlicher Mitarbeiter ist nicht angegeben."
                    End If
            End Select
        End If

        lbl_DetailStatus.Text = sDetailStatus

        ' Zustand is used directly as the combo index for both actions, so each action starts with
        ' the device's current condition preselected. An invalid index makes the assignment throw,
        ' and the exception is discarded here.
        Try
            cb_Aktion1Zustand.SelectedIndex = oGerät.Zustand
            cb_Aktion2Zustand.SelectedIndex = oGerät.Zustand
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the list from scratch. Fixed = 1 keeps the header row, and Count = 1 drops all data
    ''' rows, so repeated calls do not accumulate entries.
    ''' </summary>
    Private Sub AktualisiereGridAktionUebergabeAnMonteur()
        Grid_AusgewählterMonteur.Rows.Fixed = 1 'Kopfgrid
        Grid_AusgewählterMonteur.Rows.Count = 1
        ' Tracks the index of the row just added. Rows are only appended after the header, so the
        ' first technician lands in row 1, the next in row 2, and so on.
        Dim iRowCount As Integer = 1

        Dim iFirstValidRowIndex As Integer = 1
        Dim oList As List(Of bnMOBBasis.cls_Monteur) = bnMOBBasis.clsFunctions.getMonteure
        For Each oMonteur As bnMOBBasis.cls_Monteur In oList
            ' The own entry is skipped, so a handover to oneself cannot be chosen.
            If oMonteur.PersonalNr = EigenePersNr Then Continue For
            ' With cb_NurMM checked, only technicians with a non-empty mobDeviceID are listed;
            ' unchecked, everyone except oneself is listed.
            If (oMonteur.mobDeviceID <> "" And cb_NurMM.Checked = True) Or cb_NurMM.Checked = False Then
                Dim oZeile As Row = Grid_AusgewählterMonteur.Rows.Add
                Grid_AusgewählterMonteur.SetData(iRowCount, "PersonalNr", oMonteur.PersonalNr, False)
                Grid_AusgewählterMonteur.SetData(iRowCount, "Name", oMonteur.Name, False)
                iRowCount += 1 'Erhöhung
            End If
        Next

        'Gridausgabe auf 1. Datensatz selektieren
        If Me.Grid_AusgewählterMonteur.Rows.Count >= iFirstValidRowIndex + 1 Then
            ' Preselects the first technician when at least one data row exists. With an empty
            ' list, RowSel stays on the header and the handover send shows its "no technician"
            ' message.
            Me.Grid_AusgewählterMonteur.Select(iFirstValidRowIndex, 0)
            Me.Grid_AusgewählterMonteur.Refresh()
        End If

        GridAktionÜbergebenVerfügbareMonteureErsteAktualisierungAbgeschlossen = True
    End Sub

    Private Sub AktualisiereDatenAktion2Uebernahme()
        ' Shows the own name and personnel number as the receiver on the take-over tab.
        lbl_Aktion2_EigenerName.Text = objSettings.ALVEDORMonteurName & vbCrLf & "Pers.Nr.: " & EigenePersNr.ToString
    End Sub

    ''' <summary>
    ''' Checks four conditions and colours each indicator checkbox green or red; the handover button
    ''' is enabled only when all four pass. The two online rights need a level of at least 2, the
    ''' group's effective right needs at least 2, and the device must currently be issued to the own
    ''' personnel number.
    ''' </summary>
    Private Sub AktualisiereAktion1UebergabeRechteprüfung()
        Dim allRightsOK As Boolean = True

        If objSettings.GetRight(bnMOBBasis.clsSettings.BenutzerRecht.GUMV_ALLG_SCHREIBEN) >= 2 Then
            cb_Aktion1OnlineAllg.Checked = True
            cb_Aktion1OnlineAllg.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion1OnlineAllg.Checked = False
            cb_Aktion1OnlineAllg.ForeColor = Color.DarkRed
        End If

        If objSettings.GetRight(bnMOBBasis.clsSettings.BenutzerRecht.GUMV_GERAETE_BESITZ_UMBUCHEN_AN_SCHREIBEN) >= 2 Then
            cb_Aktion1OnlineUmbuchenAn.Checked = True
            cb_Aktion1OnlineUmbuchenAn.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion1OnlineUmbuchenAn.Checked = False
            cb_Aktion1OnlineUmbuchenAn.ForeColor = Color.DarkRed
        End If

        If oGerätegruppe.RechtEffektiv >= 2 Then
            cb_Aktion1GruppenRecht.Checked = True
            cb_Aktion1GruppenRecht.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion1GruppenRecht.Checked = False
            cb_Aktion1GruppenRecht.ForeColor = Color.DarkRed
        End If

        If oGerät.AusgPersNr = EigenePersNr Then
            cb_Aktion1GerätInBesitz.Checked = True
            cb_Aktion1GerätInBesitz.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion1GerätInBesitz.Checked = False
            cb_Aktion1GerätInBesitz.ForeColor = Color.DarkRed
        End If

        If allRightsOK = True Then
            but_ÜbergabeSenden.Enabled = True
        Else
            but_ÜbergabeSenden.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the handover check, but with the "book from" right. The ownership test
    ''' inverts: the device must be held by another, positive personnel number. For example, own
    ''' number 17 and holder 23 passes; holder 0 or holder 17 fails and disables the take-over
    ''' button.
    ''' </summary>
    Private Sub AktualisiereAktion2UebernahmeRechteprüfung()
        Dim allRightsOK As Boolean = True

        If objSettings.GetRight(bnMOBBasis.clsSettings.BenutzerRecht.GUMV_ALLG_SCHREIBEN) >= 2 Then
            cb_Aktion2OnlineAllg.Checked = True
            cb_Aktion2OnlineAllg.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion2OnlineAllg.Checked = False
            cb_Aktion2OnlineAllg.ForeColor = Color.DarkRed
        End If

        If objSettings.GetRight(bnMOBBasis.clsSettings.BenutzerRecht.GUMV_GERAETE_BESITZ_UMBUCHEN_VON_SCHREIBEN) >= 2 Then
            cb_Aktion2OnlineUmbuchenVon.Checked = True
            cb_Aktion2OnlineUmbuchenVon.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion2OnlineUmbuchenVon.Checked = False
            cb_Aktion2OnlineUmbuchenVon.ForeColor = Color.DarkRed
        End If

        If oGerätegruppe.RechtEffektiv >= 2 Then
            cb_Aktion2GruppenRecht.Checked = True
            cb_Aktion2GruppenRecht.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion2GruppenRecht.Checked = False
            cb_Aktion2GruppenRecht.ForeColor = Color.DarkRed
        End If

        If oGerät.AusgPersNr <> EigenePersNr And oGerät.AusgPersNr > 0 Then
            cb_Aktion2GerätInFremdenBesitz.Checked = True
            cb_Aktion2GerätInFremdenBesitz.ForeColor = Color.DarkGreen
        Else
            allRightsOK = False
            cb_Aktion2GerätInFremdenBesitz.Checked = False
            cb_Aktion2GerätInFremdenBesitz.ForeColor = Color.DarkRed
        End If

        If allRightsOK = True Then
            but_ÜbernahmeSenden.Enabled = True
        Else
            but_ÜbernahmeSenden.Enabled = False
        End If
    End Sub

    Private Sub frmGumvGerät_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the window placement stored under this key; FormClosing writes it back under
        ' the same key.
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmGumvGerät", True)
    End Sub

    Private Sub frmGumvGerät_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmGumvGerät", True)
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hands the device from oneself to the technician selected in the grid. RowSel 0 is the header
    ''' row, so only a selection of 1 or more counts. The PersonalNr cell is parsed as an integer.
    ''' </summary>
    Private Sub but_ÜbergabeSenden_Click(sender As Object, e As EventArgs) Handles but_ÜbergabeSenden.Click
        Dim iPersNr As Integer = -1
        If Grid_AusgewählterMonteur.RowSel >= 1 Then
            iPersNr = Integer.Parse(Grid_AusgewählterMonteur.GetData(Grid_AusgewählterMonteur.RowSel, "PersonalNr").ToString)
        Else
            MessageBox.Show("Kein Monteur ausgewählt, an den die Übergabe durchgeführt werden soll.", "Bitte Monteur auswählen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim objBuchungen As New Buchungen

        ' The return step books the device back from oneself, with empty place and process. The
        ' condition is taken from the combo, or from the device's stored condition when nothing is
        ' selected (index -1).
        Dim oRueckgabe As GeraeteRueckgabeType = New GeraeteRueckgabeType
        oRueckgabe.BenutzerKuerzel = objSettings.ALVEDORUserID
        oRueckgabe.GeraeteNr = oGerät.Geraetenummer
        oRueckgabe.Ort = ""
        oRueckgabe.PersNr = EigenePersNr.ToString
        oRueckgabe.VorgangsNr = ""

        If cb_Aktion1Zustand.SelectedIndex >= 0 Then
            oRueckgabe.Zustand = cb_Aktion1Zustand.SelectedIndex.ToString
        Else
            oRueckgabe.Zustand = oGerät.Zustand.ToString
        End If

        ' The issue step books the device to the selected technician, under the process number
        ' typed or picked on the handover tab; that number may be empty.
        Dim oAusgabe As GeraeteAusgabeType = New GeraeteAusgabeType
        oAusgabe.BenutzerKuerzel = objSettings.ALVEDORUserID
        oAusgabe.GeraeteNr = oGerät.Geraetenummer
        oAusgabe.PersNr = iPersNr.ToString
        oAusgabe.VorgangsNr = tb_Aktion1VorgangsNr.Text


        ' ReDim Preserve .Items(1) makes room for exactly two entries. The return is placed first
        ' and the issue second, so the device is booked back before it is issued again.
        With objBuchungen
            ReDim Preserve .Items(1)
            .Items(0) = oRueckgabe
            .Items(1) = oAusgabe
        End With

        'Serialisieren
        Dim xml As String = ""
        Try
            Dim serializer As New System.Xml.Serialization.XmlSerializer(objBuchungen.GetType) 'root aus der Klasse
            Dim memStream As New System.IO.MemoryStream
            serializer.Serialize(memStream, objBuchungen)

            ' The serializer writes UTF-8 into the stream, so it is read back with the same
            ' encoding.
            Dim memreader As New System.IO.StreamReader(memStream, System.Text.Encoding.UTF8)
            memreader.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            xml = memreader.ReadToEnd

            'die erste Zeile entfernen (<?xml version="1.0"?>) und durch Deklaration von Zeichensatz ISO-8859-1 ersetzen
            xml = xml.Replace("<?xml version=""1.0""?>", "<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
            Exit Sub
        End Try
        ' Removes the standard xsi/xsd declarations together with the default namespace from the
        ' root element. Any remaining empty default-namespace attributes are then removed as well,
        ' so the posted XML carries no namespace attributes.
        xml = xml.Replace(" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns=""http://www.alvedor-info.de""", "") 'unerwünschten Namespace-Wert entfernen
        xml = xml.Replace(" xmlns=""""", "") 'unerwünschten Namespace-Wert entfernen

        ' Wraps the XML in the record the service accepts, stamped with the current time, the user
        ' ID and the origin value 1.
        Dim BuchungsautomatXML As New cls_BuchungsAutomatXML
        BuchungsautomatXML.BAErstelltAm = Date.Now
        BuchungsautomatXML.BAErstelltVon = objSettings.ALVEDORUserID
        BuchungsautomatXML.BAHerkunft = 1
        BuchungsautomatXML.BAXML = xml


        ' Cancel ends the handler before anything is sent, so the form stays open and unchanged.
        If MessageBox.Show("Der Befehl wird nun an das Hauptsystem übertragen und dort vom Buchungsautomaten verarbeitet. Wollen Sie den Warenkorb nun versenden ?", "Warenkorb versenden", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim oState As New MobStateInfo
        ' Starts as true and is passed to the service, which can set state and Message on this
        ' object. An exception during the call is reported separately and also leaves the form
        ' open.
        oState.state = True

        Try
            objConnector.objService.ReturnBuchungsautomatXML(objConnector.objAuth, oState, BuchungsautomatXML)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Online-Zugriff: " & ex.Message)
            Exit Sub
        End Try
        If oState.state = True Then
            ' The ID shown is read from the record after the service call. The flag is set and the
            ' form closed only when the dialog returns OK.
            If MessageBox.Show("Der Versand des Befehls für die 'Geräte-Übergabe' war erfolgreich." & vbCrLf & "Er wurde mit der ID '" & BuchungsautomatXML.ID.ToString & "' im Hauptsystem für die Weiterverarbeitung platziert." & vbCrLf & vbCrLf & "Das Fenster wird nun geschlossen.", "Versand erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                bAktionErfolgreichDurchgeführt = True
                Me.Close()
            End If
        Else
            MessageBox.Show("Der Versand des Befehls war nicht erfolgreich." & vbCrLf & vbCrLf & "Systemmeldung: " & oState.Message, "Versand nicht erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the handover: the return step books the device back from its current holder
    ''' (AusgPersNr). The issue step books it to the own personnel number, under the process number
    ''' from the take-over tab.
    ''' </summary>
    Private Sub but_ÜbernahmeSenden_Click(sender As Object, e As EventArgs) Handles but_ÜbernahmeSenden.Click
        Dim iPersNr As Integer = EigenePersNr

        Dim objBuchungen As New Buchungen

        Dim oRueckgabe As GeraeteRueckgabeType = New GeraeteRueckgabeType
        oRueckgabe.BenutzerKuerzel = objSettings.ALVEDORUserID
        oRueckgabe.GeraeteNr = oGerät.Geraetenummer
        oRueckgabe.Ort = ""
        oRueckgabe.PersNr = oGerät.AusgPersNr.ToString
        oRueckgabe.VorgangsNr = ""

        If cb_Aktion2Zustand.SelectedIndex >= 0 Then
            oRueckgabe.Zustand = cb_Aktion2Zustand.SelectedIndex.ToString
        Else
            oRueckgabe.Zustand = oGerät.Zustand.ToString
        End If


        Dim oAusgabe As GeraeteAusgabeType = New GeraeteAusgabeType
        oAusgabe.BenutzerKuerzel = objSettings.ALVEDORUserID
        oAusgabe.GeraeteNr = oGerät.Geraetenummer
        oAusgabe.PersNr = iPersNr.ToString
        oAusgabe.VorgangsNr = tb_Aktion2VorgangsNr.Text


        With objBuchungen
            ReDim Preserve .Items(1)
            .Items(0) = oRueckgabe
            .Items(1) = oAusgabe
        End With

        'Serialisieren
        Dim xml As String = ""
        Try
            Dim serializer As New System.Xml.Serialization.XmlSerializer(objBuchungen.GetType) 'root aus der Klasse
            Dim memStream As New System.IO.MemoryStream
            serializer.Serialize(memStream, objBuchungen)

            Dim memreader As New System.IO.StreamReader(memStream, System.Text.Encoding.UTF8)
            memreader.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            xml = memreader.ReadToEnd

            'die erste Zeile entfernen (<?xml version="1.0"?>) und durch Deklaration von Zeichensatz ISO-8859-1 ersetzen
            xml = xml.Replace("<?xml version=""1.0""?>", "<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
            Exit Sub
        End Try
        xml = xml.Replace(" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns=""http://www.alvedor-info.de""", "") 'unerwünschten Namespace-Wert entfernen
        xml = xml.Replace(" xmlns=""""", "") 'unerwünschten Namespace-Wert entfernen

        Dim BuchungsautomatXML As New cls_BuchungsAutomatXML
        BuchungsautomatXML.BAErstelltAm = Date.Now
        BuchungsautomatXML.BAErstelltVon = objSettings.ALVEDORUserID
        BuchungsautomatXML.BAHerkunft = 1
        BuchungsautomatXML.BAXML = xml


        If MessageBox.Show("Der Befehl wird nun an das Hauptsystem übertragen und dort vom Buchungsautomaten verarbeitet. Wollen Sie den Warenkorb nun versenden ?", "Warenkorb versenden", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim oState As New MobStateInfo
        oState.state = True

        Try
            objConnector.objService.ReturnBuchungsautomatXML(objConnector.objAuth, oState, BuchungsautomatXML)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Online-Zugriff: " & ex.Message)
            Exit Sub
        End Try
        If oState.state = True Then
            If MessageBox.Show("Der Versand des Befehls für die 'Geräte-Übergabe' war erfolgreich." & vbCrLf & "Er wurde mit der ID '" & BuchungsautomatXML.ID.ToString & "' im Hauptsystem für die Weiterverarbeitung platziert." & vbCrLf & vbCrLf & "Das Fenster wird nun geschlossen.", "Versand erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                bAktionErfolgreichDurchgeführt = True
                Me.Close()
            End If
        Else
            MessageBox.Show("Der Versand des Befehls war nicht erfolgreich." & vbCrLf & vbCrLf & "Systemmeldung: " & oState.Message, "Versand nicht erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' The label text doubles as state: when it reads "Auswahl leeren ..." a click clears the
    ''' process number, otherwise it opens the project picker. A picked project arrives through
    ''' objProjektauswahlGrid_Ausgewählt, which sets the number and switches the label back to its
    ''' clear text.
    ''' </summary>
    Private Sub llbl_Aktion1Vorgangswahl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_Aktion1Vorgangswahl.LinkClicked
        If llbl_Aktion1Vorgangswahl.Text = "Auswahl leeren ..." Then
            tb_Aktion1VorgangsNr.Text = ""
            llbl_Aktion1Vorgangswahl.Text = "Vorgang auswählen ..."
        Else

            ' The Is Nothing guard stops a second picker from starting while one is in use. After
            ' the picker returns, its items are disposed and the field is cleared, which also
            ' detaches the event handler.
            If objProjektauswahlGrid Is Nothing Then
                objProjektauswahlGrid = New clsProjektOnline
                objProjektauswahlGrid.init(objSettings, objConnector)
                objProjektauswahlGrid.ShowProjektAuswahl(clsProjektOnline.Auswahlmodus.Auto, True)
                objProjektauswahlGrid.DisposeItems()
                objProjektauswahlGrid = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as on the handover tab, acting on the take-over tab's number and label.
    ''' </summary>
    Private Sub llbl_Aktion2Vorgangswahl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_Aktion2Vorgangswahl.LinkClicked
        If llbl_Aktion2Vorgangswahl.Text = "Auswahl leeren ..." Then
            tb_Aktion2VorgangsNr.Text = ""
            llbl_Aktion2Vorgangswahl.Text = "Vorgang auswählen ..."
        Else

            If objProjektauswahlGrid Is Nothing Then
                objProjektauswahlGrid = New clsProjektOnline
                objProjektauswahlGrid.init(objSettings, objConnector)
                objProjektauswahlGrid.ShowProjektAuswahl(clsProjektOnline.Auswahlmodus.Auto, True)
                objProjektauswahlGrid.DisposeItems()
                objProjektauswahlGrid = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-filters the technician grid when the checkbox changes, but only after setValues has built
    ''' it once.
    ''' </summary>
    Private Sub cb_NurMM_CheckedChanged(sender As Object, e As EventArgs) Handles cb_NurMM.CheckedChanged
        If GridAktionÜbergebenVerfügbareMonteureErsteAktualisierungAbgeschlossen = True Then
            AktualisiereGridAktionUebergabeAnMonteur()
        End If
    End Sub

    ''' <summary>
    ''' Routes the picked project number to whichever action tab is selected: index 1 fills the
    ''' handover tab, index 2 the take-over tab, and any other tab ignores the pick.
    ''' </summary>
    Private Sub objProjektauswahlGrid_Ausgewählt(e As ProjektAuswahlOnlineEventArgs) Handles objProjektauswahlGrid.OnProjektUebernommen
        If Me.Tab_Details.SelectedIndex = 1 Then
            tb_Aktion1VorgangsNr.Text = e.ProjNr
            llbl_Aktion1Vorgangswahl.Text = "Auswahl leeren ..."
        ElseIf Me.Tab_Details.SelectedIndex = 2 Then
            tb_Aktion2VorgangsNr.Text = e.ProjNr
            llbl_Aktion2Vorgangswahl.Text = "Auswahl leeren ..."
        End If
    End Sub
End Class
