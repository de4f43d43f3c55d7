Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.clsConstants
Imports ALVEDOR.MOB.melriTix.clsFunctions

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBBrowser

Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

    Private AnlagenNr As String = "" '////Wichtig, da über die Anlagennummer für dieses Modul verlinkt wird
    Private Montageauftragsnummer As String = ""
    Private AnlagenArt As Integer = 2

    Private AdressZusatzGridComplete As Boolean = False

    Private AdressFrameAktuell As String = ""
    Private AdressAPAktuell As Integer = -1
    Private GeräteGridComplete As Boolean = False
    Private AuftragshistorieGridComplete As Boolean = False
    Private IntervalleGridComplete As Boolean = False

    '////Neu WArbeitsmodus und strukturierung der Messdaten

    Private onl_AdrNrGes As String = "" '////Wichtig, da für die aufrufende AdressNr gerade der Browser geöffnet und nochmehen Verlinkungs-Navigationen aufgebaut worden sind!
    Private onl_VorgangsArt As Integer = -1 '//// die letzte Vorgangsart, für die dieseUC aufgerufen worden ist. Die Wartung W2 kommt als AuftragsArt daher und wird an den ALE-Browser als solche zurückgegeben!
    Private onl_VorgangsNr As String = "" '//// die letzte Vorgangsnummer, für die dieseUC aufgerufen worden ist. Entweder RechnungsNr bei ArtRE, freie Serviceauftragsnummer SG 20045-xx-xxxx oder Raahmen 3000700...
    Private onl_WAnlagenNr As String = "" '//// die letzte Anlagennummer des strukturierten Auftrags, ArtWartung gugs
    Private onl_MontAuftragsNr As String = "" '//// die letzte Montageauftragsnummer des strukturierten Auftrags, ArtWartung gugs

    '////Event für die Rückgabe der Interventionen an den Browser und Neu-Aufruf einer Anlage

    ''' <summary>
    ''' The order and interval lookup runs here, before Load, so the tab markings are already set
    ''' when the panel first shows.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector,
                   ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String, ByVal iAnlagenArt As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector

        AnlagenNr = sAnlagenNr
        Montageauftragsnummer = sMontageauftragsnummer
        AnlagenArt = iAnlagenArt

        '////prüft ob es einen speziellen Wartungsauftag gibt. Sollte das gelten, wird ein neues Tab eingeblendet, in dem der 
        '////Monteur dann die Wartungsartikel zuordnen kann. Hitri-Preis-SM übergeben
        myMontageauftrag = getAuftrag(sMontageauftragsnummer, Nothing, Nothing)
        If myMontageauftrag IsNot Nothing Then
            If myMontageauftrag.VorgangsNr <> "" Then
                myWartungsauftrag = getRegieauftrag(myMontageauftrag.VorgangsNr)
                ' Herkunftsart 1 with a positive HerkunftId marks the order as tied to a
                ' maintenance interval. HerkunftId is then the interval id used to fetch its
                ' devices.
                If myWartungsauftrag.Herkunftsart = 1 And myWartungsauftrag.HerkunftId > 0 Then
                    TabPage_Intervalle.Text = "Intervalle (* 1)"
                    lbl_IntervalleVerknüpft.Text = "(*) Dieser Auftrag ist einem speziellen Wartungsintervall zugeordnet."
                    '////////////////////////////////////////////////////////////////////////
                    '////2016-08-18 / Selber Monteur, keine Neuzuweisung, 
                    '////der Monteur behält seine Intervalle, oder löscht diese: cb_IntervalleNichtVerwenden.Visible = True
                    cb_IntervallZuordnung.Visible = True
                    '////////////////////////////////////////////////////////////////////////

                    '////Na, dann wollen wird hier doch im Sinne der Wartung mal die Geraetedaten verknuepfen
                    myWartungsintervallGeraete = getW2IntervalleGeraete(myWartungsauftrag.HerkunftId)
                    If myWartungsintervallGeraete IsNot Nothing Then
                        If myWartungsintervallGeraete.Count > 0 Then
                            ' The tab title carries the device count, e.g. 3 linked devices give
                            ' "Gerätedaten (* 3)".
                            TabPage_Geraetedaten.Text = "Gerätedaten (* " & myWartungsintervallGeraete.Count.ToString & ")"
                            '////Um hier nicht jedesmal eine Trauerarbeit mit der Var ans Werk zu gehen, übergeb ich den reinen intArray
                            cb_GerätedatenZuordnung.Visible = True
                            ' A plain id list of the linked devices. It stays Nothing when there
                            ' is no interval link or no devices, so readers have to check for
                            ' Nothing.
                            myWartungsintervallGeraeteInts = New List(Of Integer)
                            For Each WGerät As cls_W2IntervalleGeraete In myWartungsintervallGeraete
                                myWartungsintervallGeraeteInts.Add(WGerät.fkGeraeteId)
                            Next
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub ctrlWartungOffline_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load reads from the AnlagenNr and AnlagenArt fields, which the constructor or clearDaten
        ' have set.
        myWartungsanlage = getW2Anlage(AnlagenNr, AnlagenArt)

        myWartungVerträge = getW2Verträge(AnlagenNr)

        '////Anlage aus der Datenbank lesen und Editmodus/WartungsArt sowie Fertigungsart merken, für den Auftrags-Update
        '////weitere Unterfunktionen zeigen an, ob Adresse geänder ist und so weiter
        If oWW2Settings Is Nothing Then
            Dim sWW2SettingObj As String = getGrdFeld("WW2Settings").GrdInhalt
            ' With an empty settings field, oWW2Settings stays Nothing and no message is shown.
            If sWW2SettingObj <> "" Then
                Dim ferrVoladen As Boolean = True
                Dim ferrMessage As String = ""
                If sWW2SettingObj.Contains(Chr(34) & "Farbe" & Chr(34) & ":null") Then
                    ' A "Farbe":null entry is rewritten to 255 before deserializing, so the
                    ' settings load with 255 there. Only the exact form without spaces is matched.
                    sWW2SettingObj = sWW2SettingObj.Replace(Chr(34) & "Farbe" & Chr(34) & ":null", Chr(34) & "Farbe" & Chr(34) & ":255")
                End If
                oWW2Settings = jsonDeserializeWW2Setting(sWW2SettingObj, ferrVoladen, ferrMessage)
                ' A failed load only shows a message. The panel still continues loading with
                ' whatever the deserializer returned.
                If ferrVoladen = False Then
                    MessageBox.Show("Grundeinstellungen zur Anlagenverwaltung/Wartungswesen sind noch nicht geladen oder konnten nicht verarbeitet werden: " & vbNewLine & vbNewLine & ferrMessage, "Fehler WW2Settings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

        '////Anpassung erstes Laden wenn AnlArt <> Wartung
        If AnlagenArt = 1 Then
            '-- Einsatzinfos nicht notwendig
            but_EditEinsatzinfos.Visible = False
            but_AnlagenOrt.Visible = False
            tb_AnlagenOrt.Visible = False
            lbl_AnlagenOrt.Visible = False

            ' Device and measurement tabs are hidden only for AnlagenArt 1. The field default of 2
            ' is always overwritten by the constructor.
            TabPage_Geraetedaten.TabVisible = False
            TabPage_Messdaten.TabVisible = False
        End If

        ' Without an installation the tabs are disabled, but the refresh button stays enabled in
        ' both branches so the user can retry.
        If myWartungsanlage Is Nothing Then
            Tab_Wartung.Enabled = False
            but_Aktualisieren.Enabled = True
        Else
            Tab_Wartung.Enabled = True
            but_Aktualisieren.Enabled = True

            ' The installation tab is filled only when an installation was found.
            Aktualisiere_Tab_Anlage(False)
        End If

    End Sub

    ''' <summary>
    ''' This only swaps the numbers and clears cached data. It reloads nothing by itself.
    ''' </summary>
    Public Sub clearDaten(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String)
        AnlagenNr = sAnlagenNr
        Montageauftragsnummer = sMontageauftragsnummer

        ' Only contracts and address assignments are dropped here. Resetting
        ' AdressZusatzGridComplete makes the address grid rebuild. The other grid flags,
        ' AnlagenArt, the installation and the interval data set in the constructor are left
        ' unchanged.
        myWartungVerträge = Nothing
        myWartungAdresszuordnungen = Nothing
        AdressZusatzGridComplete = False

    End Sub

End Class
