' Creates a new mobile measurement (Aufmass) for a project as an order of type 4, together with
' its header rows. The constructor stores the settings, connector and project, then calls
' AktualisiereAnzeige, which proposes the next free number through setNextAufmassNr and fills the
' display from myProjekt. but_Anlegen_Click writes the order, a log entry and two header rows,
' then exposes the new ID and number in iNewAufmassID and iNewAufmassNr for the caller. The
' project can be swapped through a project search that is created on first use, whose event
' reloads the project and refreshes the display. The window layout is restored on load and saved
' on closing.
Imports System.Windows.Forms

Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsRegistry

Public Class frmAufmassNeu

    Dim objSettings As bnMOBBasis.clsSettings
    Dim objConnector As bnMOBBasis.clsConnector

    Dim Param1 As String

    Dim bKopierModusAktiv As Boolean = False
    Dim myProjekt As bnMOBBasis.cls_Projekt

    ''' <summary>
    ''' Results for the caller. Both stay -1 unless but_Anlegen_Click stored the order, for example
    ''' when the form is cancelled.
    ''' </summary>
    Public iNewAufmassID As Integer = -1
    Public iNewAufmassNr As Integer = -1


    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, sParam1 As String, objProjekt As bnMOBBasis.cls_Projekt, Optional bKopierModus As Boolean = False)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        objSettings = myObjSettings
        objConnector = myObjConnector
        Param1 = sParam1
        myProjekt = objProjekt

        bKopierModusAktiv = bKopierModus

        ' objProjekt must not be null here, because the display reads its project number,
        ' department and clerk.
        AktualisiereAnzeige()

    End Sub

    Private Sub frmAufmassNeu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Restores the layout that FormToRegistry saves under the same key when the form closes.
        FormFromRegistry(Me, "bribeLix_frmAufmassNeu", True)

    End Sub

    Private Sub frmAufmassNeu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        FormToRegistry(Me, "bribeLix_frmAufmassNeu", True)

    End Sub


    Private Sub AktualisiereAnzeige()

        setNextAufmassNr()

        ' The subject line is built from the proposed number and today's date. It later becomes
        ' the order's Betreff and the text of the header row.
        tb_Betreff1.Text = "Mobiles Aufmass #" & num_AufmassNr.Value.ToString & " vom " & Date.Today.ToString("dd.MM.yyyy") & " "

        tb_VorgangsNr.Text = myProjekt.ProjNr
        tb_AbtNr.Text = myProjekt.AbtNr.ToString
        tb_Sachbearbeiter.Text = myProjekt.SachBearb


        If bKopierModusAktiv Then
            Me.Text = "Neues Aufmass anlegen als KOPIE eines bestehenden Aufmasses"
            lbl_KopierHinweis.Visible = True
            ' The note is appended with &=, so any remark text already present is kept.
            tb_Bemerkungen.Text &= "aus KOPIE eines vorh. Aufmasses angelegt"
        End If

    End Sub


    ''' <summary>
    ''' Proposes one more than the highest number below 10000 found among the project's stored
    ''' measurements and its pending measurement and transfer orders. For orders, the number is held
    ''' in PlanStunden. Example: the numbers 3, 7 and 12000 give 7, so 8 is proposed. With no
    ''' numbers at all, 1 is proposed.
    ''' </summary>
    Private Sub setNextAufmassNr()
        Dim iAufmassNrMin As Integer = 10000
        Dim iAufmassNrMax As Integer = 0
        Dim iLastNr As Integer = 0

        'Aufmasse prüfen
        Dim oAufmasse As bnMOBBasis.cls_ProjektAufmasse = bnMOBBasis.clsFunctions.getProjektAufmasse(myProjekt.ProjNr)
        If oAufmasse IsNot Nothing Then
            For Each oAufmass As bnMOBBasis.cls_ProjektAufmass In oAufmasse.oAufmasszeilen
                If oAufmass.Nummer > iLastNr Then iLastNr = oAufmass.Nummer
                ' A value counts only if it lies between the running maximum and 10000, so the
                ' maximum always stays below the limit.
                If oAufmass.Nummer < iAufmassNrMin And oAufmass.Nummer > iAufmassNrMax Then iAufmassNrMax = oAufmass.Nummer
            Next
        End If

        'neue Aufmasse prüfen
        Dim oNeueAufmasse As List(Of bnMOBBasis.cls_Auftrag) = bnMOBBasis.clsFunctions.getAuftraege(4, 0, 1, myProjekt.ProjNr, 0)
        If oNeueAufmasse IsNot Nothing Then
            For Each oAufmass As bnMOBBasis.cls_Auftrag In oNeueAufmasse
                If oAufmass.PlanStunden > iLastNr Then iLastNr = CInt(oAufmass.PlanStunden)
                If oAufmass.PlanStunden < iAufmassNrMin And oAufmass.PlanStunden > iAufmassNrMax Then iAufmassNrMax = CInt(oAufmass.PlanStunden)
            Next
        End If

        'neue Umbuchungen prüfen
        Dim oNeueUmbuchungen As List(Of bnMOBBasis.cls_Auftrag) = bnMOBBasis.clsFunctions.getAuftraege(4, 0, 1, myProjekt.ProjNr, 1)
        If oNeueUmbuchungen IsNot Nothing Then
            For Each oAufmass As bnMOBBasis.cls_Auftrag In oNeueUmbuchungen
                If oAufmass.PlanStunden > iLastNr Then iLastNr = CInt(oAufmass.PlanStunden)
                If oAufmass.PlanStunden < iAufmassNrMin And oAufmass.PlanStunden > iAufmassNrMax Then iAufmassNrMax = CInt(oAufmass.PlanStunden)
            Next
        End If

        Dim iAufmassNo As Object = iAufmassNrMax + 1


        ' The proposal reaches 10000 only when 9999 is already used. The field is then unlocked
        ' for manual entry and keeps its current value instead of a proposal.
        If iAufmassNo >= iAufmassNrMin Then
            num_AufmassNr.ReadOnly = False
            num_AufmassNr.Enabled = True
        Else
            num_AufmassNr.Value = CDec(iAufmassNo)
        End If

    End Sub


    Private Sub but_Anlegen_Click(sender As Object, e As EventArgs) Handles but_Anlegen.Click

        Dim myAuftrag As New bnMOBBasis.cls_Auftrag

        Dim sUnicode As String = objSettings.ALVEDORUserID
        ' At most two characters of the user ID are kept for the order number.
        If sUnicode.Length > 2 Then sUnicode = sUnicode.Substring(0, 2)

        ' The order number is "~", then a 12-digit timestamp down to the second, then those
        ' user-ID characters. The same value is stored later as PosKey of the header row.
        myAuftrag.Montageauftragsnummer = "~" & Date.Now.ToString("yyMMddHHmmss") & sUnicode
        myAuftrag.VorgangsArt = 1
        myAuftrag.VorgangsNr = tb_VorgangsNr.Text
        myAuftrag.AbtNr = myProjekt.AbtNr
        ' Apostrophes are stripped from the subject and the remarks before storing. The two
        ' subject lines are joined with a line break.
        myAuftrag.Betreff = tb_Betreff1.Text.Replace("'", "") & vbNewLine & tb_Betreff2.Text.Replace("'", "")
        myAuftrag.Bemerkung = tb_Bemerkungen.Text.Replace("'", "")
        myAuftrag.AdrNrGes = myProjekt.ProjAdr
        ' PlanStunden carries the measurement number, which is where setNextAufmassNr reads it
        ' back from orders.
        myAuftrag.PlanStunden = Convert.ToDouble(num_AufmassNr.Value)
        myAuftrag.Wiedervorlage = Date.Today
        myAuftrag.Status = 41
        myAuftrag.CreateDate = Date.Now
        myAuftrag.CreateUser = objSettings.ALVEDORUserID

        myAuftrag.MOBStatus = 0
        myAuftrag.MontageauftragsART = 4

        If insertAuftrag(myAuftrag, 0) Then
            iNewAufmassID = -1
            ' The new ID is read back as the highest ID of type-4 orders right after the insert,
            ' not taken from insertAuftrag.
            iNewAufmassID = getAuftragMaxID(4, 0)

            iNewAufmassNr = CInt(myAuftrag.PlanStunden)

            insertAuftragLog(iNewAufmassID, 1, -1, myAuftrag.CreateUser, False, 4, 0, "", "")

            'Aufmass Header-Daten (Datum und Uhrzeit) anlegen
            Dim myAufmassNeu As New bnMOBBasis.cls_ProjektAufmass
            myAufmassNeu.fk_MontAuftragID = iNewAufmassID
            myAufmassNeu.AufmassKey = getAuftragAufmassKey(myAuftrag.VorgangsNr, CInt(myAuftrag.PlanStunden), -1, -1, -1)
            myAufmassNeu.ProjektNr = myAuftrag.VorgangsNr
            myAufmassNeu.Nummer = CInt(myAuftrag.PlanStunden)
            myAufmassNeu.Blatt = 0                                          'Aufmass-Seite 0
            myAufmassNeu.ZwBlatt = 0
            myAufmassNeu.Menge = 0
            myAufmassNeu.Ergebnis = 0
            myAufmassNeu.ErstDatum = Date.Today
            myAufmassNeu.Zeile = "0"
            myAufmassNeu.ZeileInt = 0                                       'Aufmass-Zeile 0 (= Header-Daten)
            myAufmassNeu.HeaderMK = "H"
            myAufmassNeu.Text = myAuftrag.Betreff
            myAufmassNeu.PosKey = myAuftrag.Montageauftragsnummer

            ' The page-1 header, which has no text, is written only if the main header was stored.
            If insertAuftragAufmass(iNewAufmassID, myAufmassNeu, 4, 0) Then

                Dim myAufmassNeuSeitenKopf As New bnMOBBasis.cls_ProjektAufmass
                myAufmassNeuSeitenKopf.fk_MontAuftragID = iNewAufmassID
                myAufmassNeuSeitenKopf.AufmassKey = getAuftragAufmassKey(myAuftrag.VorgangsNr, CInt(myAuftrag.PlanStunden), 1, -1, -1)
                myAufmassNeuSeitenKopf.ProjektNr = myAuftrag.VorgangsNr
                myAufmassNeuSeitenKopf.Nummer = CInt(myAuftrag.PlanStunden)
                myAufmassNeuSeitenKopf.Blatt = 1
                myAufmassNeuSeitenKopf.ZwBlatt = 0
                myAufmassNeuSeitenKopf.Menge = 0
                myAufmassNeuSeitenKopf.Ergebnis = 0
                myAufmassNeuSeitenKopf.ErstDatum = Date.Today
                myAufmassNeuSeitenKopf.Zeile = "0"
                myAufmassNeuSeitenKopf.ZeileInt = 0
                myAufmassNeuSeitenKopf.HeaderMK = "H"

                insertAuftragAufmass(iNewAufmassID, myAufmassNeuSeitenKopf, 4, 0)

            End If

            ' The form closes in either case, leaving iNewAufmassID and iNewAufmassNr set for the
            ' caller. A failed header insert is not reported.
            Me.Close()

        Else

            MessageBox.Show("Das Aufmass konnte nicht angelegt werden.", "Fehler beim Anlegen des Aufmasses", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End If

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Me.Close()
    End Sub

    ' Projektsuche (Teil 021): das gewählte Projekt wird übernommen und die Anzeige neu aufgebaut.
    Private WithEvents objProjektauswahl As ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline = Nothing

    ''' <summary>
    ''' The search object is created and initialised on the first click and reused after that. It is
    ''' released in FormClosed.
    ''' </summary>
    Private Sub but_ProjektRecherche_Click(sender As Object, e As EventArgs) Handles but_ProjektRecherche.Click
        If objProjektauswahl Is Nothing Then
            objProjektauswahl = New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
            objProjektauswahl.init(objSettings, objConnector)
        End If
        objProjektauswahl.ShowProjektAuswahl(ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline.Auswahlmodus.kein_Filter, True)
    End Sub

    Private Sub objProjektauswahl_OnProjektUebernommen(e As ALVEDOR.MOB.bnMOBProjektOnline.ProjektAuswahlOnlineEventArgs) Handles objProjektauswahl.OnProjektUebernommen
        ' An unknown project number leaves the current project and the display unchanged.
        Dim oProjekt As bnMOBBasis.cls_Projekt = getProjekt(e.ProjNr)
        If oProjekt Is Nothing Then Exit Sub
        myProjekt = oProjekt
        ' Recomputes the proposed number for the chosen project and re-enables creation, which
        ' but_ProjektAnzeigeLeeren_Click disables.
        AktualisiereAnzeige()
        but_ProjektAnzeigeLeeren.Enabled = True
        but_Anlegen.Enabled = True
    End Sub

    Private Sub but_ProjektAnzeigeLeeren_Click(sender As Object, e As EventArgs) Handles but_ProjektAnzeigeLeeren.Click
        ' Ohne Projekt kann kein Aufmass angelegt werden, bis über die Suche ein neues gewählt ist.
        myProjekt = Nothing
        tb_VorgangsNr.Text = ""
        tb_AbtNr.Text = ""
        tb_Sachbearbeiter.Text = ""
        but_Anlegen.Enabled = False
        but_ProjektRecherche.Enabled = True
    End Sub

    Private Sub frmAufmassNeu_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' DisposeItems runs only if the search was opened at least once.
        If objProjektauswahl IsNot Nothing Then objProjektauswahl.DisposeItems()
    End Sub
End Class
