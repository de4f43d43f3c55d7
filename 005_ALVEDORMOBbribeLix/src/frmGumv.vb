' Shows the devices, device groups and upcoming inspections fetched from the web service in three
' grids, filtered by the groups the user may see and has ticked. The constructor turns the user's
' member ids into a list. loadGumvDaten fetches devices and groups, builds lookup dictionaries and
' inspection entries, and works out each group's effective right; the three aktualisiere methods
' then fill the grids from that shared state. The group grid must be filled first, because it
' produces the ticked-group list that the device and inspection grids filter on. The detail,
' action and search dialogs can report a completed action, after which the form waits and reloads
' everything.
Imports ALVEDOR.MOB.bribeLix
Imports ALVEDOR.MOB.melriTix

Namespace Global.ALVEDOR.MOB.bribeLix
Public Class frmGumv
	Private objSettings As clsSettings
	Private objConnector	As clsConnector
  ''' <summary>
  ''' Mode passed to the device query. It is 0 by default; 1 also retitles the device tab and fills
  ''' the AusgabeAn column.
  ''' </summary>
  Private iAufrufArt As Integer = 0
  ''' <summary>
  ''' Key passed with the mode to the device query. It defaults to the fitter's personnel number as
  ''' text.
  ''' </summary>
  Private sAufrufVorgang As String = ""
  ''' <summary>
  ''' True when the form is hosted as an MDI child. Then the window position is neither restored
  ''' from nor saved to the registry, and the control box settings are left as designed.
  ''' </summary>
  Private MDIAufruf As Boolean = False

  ''' <summary>
  ''' Numeric ids parsed from ALVEDORUserMemberIn; they are matched against the user ids inside each
  ''' group's Rechte string.
  ''' </summary>
  Private _lUserMemberIn As Collections.Generic.List(Of Integer) = Nothing
  ''' <summary>
  ''' Raw arrays as returned by the web service. Setting the group array to Nothing makes the next
  ''' load fetch the groups again.
  ''' </summary>
  Private GumvGerätedaten As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten() = Nothing, GumvGerätegruppen As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen() = Nothing
  ''' <summary>
  ''' All loaded devices keyed by Geraetenummer, walked in key order when the device grid is filled.
  ''' A duplicate number throws on Add.
  ''' </summary>
  Private _lGeräteAlle As Collections.Generic.SortedDictionary(Of String, ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten) = Nothing
  ''' <summary>
  ''' Ids of the groups that have at least one loaded device.
  ''' </summary>
  Private _lGeräteDistinctGruppen As Collections.Generic.List(Of Integer) = Nothing
  ''' <summary>
  ''' Every group by id, used to look up a device's group. A device whose group id is missing here
  ''' makes the grid fill throw at the lookup.
  ''' </summary>
  Private _lGruppenAlle As Collections.Generic.SortedDictionary(Of Integer, ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen) = Nothing
  ''' <summary>
  ''' Only the groups that contain devices. These are the candidates for rows in the group grid.
  ''' </summary>
  Private _lGruppenAktive As Collections.Generic.SortedDictionary(Of Integer, ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen) = Nothing
  ''' <summary>
  ''' Ids of the groups currently ticked in the group grid. The device and inspection grids show
  ''' only devices of these groups.
  ''' </summary>
  Private _lGruppenAusgewähltInGrid As Collections.Generic.List(Of Integer) = Nothing

  ''' <summary>
  ''' One due inspection of one device, taken from either the device's general date or one of its
  ''' five special dates, so that each date can be listed and counted as its own row.
  ''' </summary>
  Private Class GumvPrüfung
    Friend PrüfungsZeitpunkt As DateTime
    Friend PrüfungsBezeichnung As String = ""
    Friend PrüfungsSachbearbeiter As String = ""
    ''' <summary>
    ''' Origin is 0 for the general date and 1 to 5 for the special slots. The general date keeps
    ''' interval -1.
    ''' </summary>
    Friend PrüfungsIntervall As Integer = -1
    Friend PrüfungsHerkunft As Integer = -1
    Friend GumvGerät As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten = Nothing
  End Class
  Private _lGerätePrüfungen As Collections.Generic.List(Of GumvPrüfung) = Nothing

  ''' <summary>
  ''' GridGruppenComplete gates the group grid's AfterEdit handler, so that programmatic filling and
  ''' bulk ticking do not refill the other grids halfway through.
  ''' </summary>
  Private GridGeräteComplete As Boolean = false, GridGruppenComplete As Boolean = False, GridPrüfungenComplete As Boolean = False

  ''' <summary>
  ''' Only stores the collaborators and sets the default mode. Nothing is fetched until Load, so
  ''' setAufrufart can still change the query after construction.
  ''' </summary>
  Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, Optional ByVal bMDIAufruf As Boolean = False)

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
	  objSettings = myObjSettings
		objConnector= myObjConnector

    MDIAufruf = bMDIAufruf
    ' Outside MDI the window gets its control box and maximize button.
    If bMDIAufruf = False Then
      Me.ControlBox = True
      Me.MaximizeBox = True
    End If

    ' Parses the pipe-separated member ids and skips any token that is not an integer, so "12|x|7"
    ' gives 12 and 7. When the setting is Nothing the list stays empty, and every group with a
    ' non-empty Rechte string ends up with right 0 and is hidden.
    _lUserMemberIn = New System.Collections.Generic.List(Of Integer)
    If objSettings.ALVEDORUserMemberIn IsNot Nothing Then
      Dim sUsrMembIn() As String = objSettings.ALVEDORUserMemberIn.Split(CType("|", Char))
      If sUsrMembIn IsNot Nothing Then
        If sUsrMembIn.Length > 0 Then
          For Each sUsrId As String In sUsrMembIn
            Dim iUsrId As Integer = -1
            If Int32.TryParse(sUsrId, iUsrId) Then _lUserMemberIn.Add(iUsrId)
          Next
        End If
      End If
    End If

    iAufrufArt = 0
    sAufrufVorgang = myObjSettings.ALVEDORMonteurPersonalNr.ToString
  End Sub

  ''' <summary>
  ''' Must run before the form loads to affect the device query, because loadGumvDaten reads both
  ''' fields. The same values are later handed to the detail, action and search dialogs.
  ''' </summary>
  Public Sub setAufrufart(overrideAufrufArt As Integer, overrideAufrufVorgang As String)
    iAufrufArt = overrideAufrufArt
    sAufrufVorgang = overrideAufrufVorgang

    If iAufrufArt = 1 Then
      TabPage_Geräte.Text = "Geräte auf dieser Baustelle"
    End If
  End Sub

  ''' <summary>
  ''' Order matters: the group grid is filled first because it builds the ticked-group list that the
  ''' device and inspection grid filters read.
  ''' </summary>
  Private Sub frmGumv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If Not MDIAufruf Then
      ' Restores size and position under the same key that FormClosing writes to.
      clsRegistry.FormFromRegistry(Me, "bribeLix_frmGumvUebersicht", True)
		End If

    loadGumvDaten()
    aktualisiereGruppenGrid()
    aktualisiereGeräteGrid()
    aktualisierePrüfungenGrid()

  End Sub

  Private Sub frmGumv_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If Not MDIAufruf Then
      clsRegistry.FormToRegistry(Me, "bribeLix_frmGumvUebersicht", True)
    End If
  End Sub
  ''' <summary>
  ''' Checks access, then fetches devices and groups and rebuilds all lookup lists. If the device
  ''' call returns Nothing or clears the state flag, the lists from a previous load stay in place.
  ''' On any exception, the device and inspection lists are dropped.
  ''' </summary>
  Private Sub loadGumvDaten()
    Dim myPingerState As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
    ' The service calls can clear this flag. A result only counts when it is non-null and the flag
    ' is still True.
    myPingerState.state = True
    bnStatusProgressText = "Verbindungsaufbau - bitte warten"
    bnStatusProgress = enuStatusProgress.infinite
    Application.DoEvents()
    Dim sErrorMessage As String = ""
    ' Without access, the error text from testZugriff is shown and the form closes. The grid
    ' methods skip any list that is still Nothing.
    If Not objConnector.testZugriff(sErrorMessage) Then
      Me.Cursor = System.Windows.Forms.Cursors.Arrow
      bnStatusProgress = enuStatusProgress.none
      Application.DoEvents()
      MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sErrorMessage, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

      Me.Close()
      Exit Sub
    End If


    Try
      bnStatusProgressText = "Initialisiere Gerätedaten"
      ' Beim Neuladen nach einer Aktion auch Gruppen und Gerätelisten neu aufbauen
      GumvGerätegruppen = Nothing
    Application.DoEvents()
    ' The device query runs with its own timeout from the settings.
    objConnector.objService.Timeout = objSettings.Timeout_Geräteabruf
    ' Mode and key select which devices come back; the remaining arguments are passed as fixed
    ' values.
    GumvGerätedaten = objConnector.objService.GetGumvGeräte(objConnector.objAuth, myPingerState, 999,iAufrufArt,sAufrufVorgang, "", "")

    If (GumvGerätedaten IsNot Nothing) And myPingerState.state Then
      ' This is always true here, because the group array was reset above, so groups are refetched
      ' on every load.
      If GumvGerätegruppen Is Nothing Then
        bnStatusProgressText = "Lade Gerätegruppen"
        Application.DoEvents()

        GumvGerätegruppen = objConnector.objService.GetGumvGruppen(objConnector.objAuth, myPingerState, 999, -1, "", "", "")
        bnStatusProgressText = "Initialisiere Gruppen"
        Application.DoEvents()
        If (GumvGerätegruppen IsNot Nothing ) And myPingerState.state Then
          ' The lists are rebuilt from scratch so that a reload does not mix old and new devices.
          _lGeräteDistinctGruppen = New Generic.List(Of Integer)
          _lGeräteAlle = New Generic.SortedDictionary(Of String, ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten)
          _lGerätePrüfungen = New System.Collections.Generic.List(Of GumvPrüfung)
          For Each myGerätedaten As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten In GumvGerätedaten
            If Not _lGeräteDistinctGruppen.Contains(myGerätedaten.Geraetegruppe) Then
              _lGeräteDistinctGruppen.Add(myGerätedaten.Geraetegruppe)
            End If
            ' A repeated Geraetenummer makes Add throw and lands in the Catch below.
            _lGeräteAlle.Add(myGerätedaten.Geraetenummer, myGerätedaten)

            ' Adds up to six inspection entries for this device.
            setGumvPrüfung(myGerätedaten)

          Next


          'alle Gruppen und aktive Gruppen summieren
          _lGruppenAlle = New Generic.SortedDictionary(Of Integer, ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen)
          _lGruppenAktive = New Generic.SortedDictionary(Of Integer, ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen)
          For Each myGerätegruppe As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen In GumvGerätegruppen
            ' The effective right is -1 when Rechte is empty. It is 0 when none of its id=right
            ' pairs names one of the user's ids, and otherwise it is the highest matching right.
            ' With Rechte "5=1|7=3|9=2" and member ids 7 and 9, the scan reaches 3 at id 7 and
            ' stops. With only 9 the right is 2. With only 4 it is 0, which hides the group.
            Dim sUserMemberRights As String = myGerätegruppe.Rechte
            myGerätegruppe.RechtEffektiv = -1
            If sUserMemberRights <> "" Then
              'Rechte analysieren und Scope setzen
              myGerätegruppe.RechtEffektiv = 0
              Dim sUserMemberRightsList() As String = sUserMemberRights.Split(CType("|", Char))
              If sUserMemberRightsList IsNot Nothing Then
                For Each sUserMemberRightsItem As String In sUserMemberRightsList
                  Dim sUserMemberRightsItems() As String = sUserMemberRightsItem.Split(CType("=", Char))
                  If sUserMemberRightsItems IsNot Nothing Then
                    ' Pairs that are not exactly one id and one right, or that are not numeric,
                    ' are ignored.
                    If sUserMemberRightsItems.Length = 2 Then
                      Dim iUserId As Integer = -1, iUserRights As Integer = -1
                      If Int32.TryParse(sUserMemberRightsItems(0), iUserId) Then
                        If Int32.TryParse(sUserMemberRightsItems(1), iUserRights) Then
                          If _lUserMemberIn.Contains(iUserId) Then
                            If myGerätegruppe.RechtEffektiv < iUserRights Then
                              myGerätegruppe.RechtEffektiv = iUserRights
                              ' Reaching 3 ends the scan of this group's pairs early, so later
                              ' pairs are not checked.
                              If myGerätegruppe.RechtEffektiv = 3 Then Exit For
                            End If
                          End If
                        End If
                      End If
                    End If
                  End If
                Next
              End If
            End If

            ' A group is active only when some loaded device belongs to it. Every group goes into
            ' _lGruppenAlle regardless, and a repeated group id throws on Add.
            If _lGeräteDistinctGruppen.Contains(myGerätegruppe.Geraetegruppeid) Then
              _lGruppenAktive.Add(myGerätegruppe.Geraetegruppeid, myGerätegruppe)
            End If
            _lGruppenAlle.Add(myGerätegruppe.Geraetegruppeid, myGerätegruppe)
          Next


        End If
      End If
    End If

    Me.Cursor = System.Windows.Forms.Cursors.Arrow
    bnStatusProgress = enuStatusProgress.none
    Application.DoEvents()

    Catch ex As Exception
      ' Half-built device lists are dropped, so the grids do not look up groups that were never loaded.
      _lGeräteAlle = Nothing : _lGerätePrüfungen = Nothing
      Me.Cursor = System.Windows.Forms.Cursors.Arrow
      bnStatusProgress = enuStatusProgress.none
      Application.DoEvents()
      MessageBox.Show("Fehler beim Online-Zugriff auf die Gerätedaten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
  End Sub

  ''' <summary>
  ''' Turns each set date of the device into an entry due on the first of its month, as long as the
  ''' date falls no later than six months from today. This covers the general date and special dates
  ''' 1 to 5. Past dates are kept so that they count as overdue. A date on the 20th of a month
  ''' becomes the 1st of that month, and a date seven months ahead adds nothing.
  ''' </summary>
  Private Sub setGumvPrüfung(ByRef myGerät As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten)
    Dim myFälligkeitsdatum_Max As DateTime = DateTime.Today.AddMonths(6)

    'allgemeiner Termin
    If myGerät.Prueftermin > DateTime.MinValue AndAlso myGerät.Prueftermin <= myFälligkeitsdatum_Max Then
      Dim myPrüfungszeitpunkt As DateTime = New DateTime(myGerät.Prueftermin.Year, myGerät.Prueftermin.Month, 1)

      Dim myGumvPrüfung As New GumvPrüfung
      myGumvPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt
      ' The general date has no clerk, so "-" fills that column.
      myGumvPrüfung.PrüfungsSachbearbeiter = "-"
      myGumvPrüfung.PrüfungsHerkunft = 0
      myGumvPrüfung.PrüfungsBezeichnung = "allgemeiner Prüftermin"
      myGumvPrüfung.PrüfungsIntervall = -1
      myGumvPrüfung.GumvGerät = myGerät
      _lGerätePrüfungen.Add(myGumvPrüfung)
    End If

    'Spezialtermin 1
    If myGerät.Termin1 > DateTime.MinValue AndAlso myGerät.Termin1 <= myFälligkeitsdatum_Max Then
      Dim myPrüfungszeitpunkt As DateTime = New DateTime(myGerät.Termin1.Year, myGerät.Termin1.Month, 1)


      Dim myGumvPrüfung As New GumvPrüfung
      myGumvPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt
      myGumvPrüfung.PrüfungsSachbearbeiter = myGerät.TerminSachBearb1
      myGumvPrüfung.PrüfungsHerkunft = 1
      myGumvPrüfung.PrüfungsBezeichnung = myGerät.TerminText1
      myGumvPrüfung.PrüfungsIntervall = myGerät.TerminIntervall1
      myGumvPrüfung.GumvGerät = myGerät
      _lGerätePrüfungen.Add(myGumvPrüfung)
    End If

    'Spezialtermin 2
    If myGerät.Termin2 > DateTime.MinValue AndAlso myGerät.Termin2 <= myFälligkeitsdatum_Max Then
      Dim myPrüfungszeitpunkt As DateTime = New DateTime(myGerät.Termin2.Year, myGerät.Termin2.Month, 1)


      Dim myGumvPrüfung As New GumvPrüfung
      myGumvPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt
      myGumvPrüfung.PrüfungsSachbearbeiter = myGerät.TerminSachBearb2
      myGumvPrüfung.PrüfungsHerkunft = 2
      myGumvPrüfung.PrüfungsBezeichnung = myGerät.TerminText2
      myGumvPrüfung.PrüfungsIntervall = myGerät.TerminIntervall2
      myGumvPrüfung.GumvGerät = myGerät
      _lGerätePrüfungen.Add(myGumvPrüfung)
    End If

    'Spezialtermin 3
    If myGerät.Termin3 > DateTime.MinValue AndAlso myGerät.Termin3 <= myFälligkeitsdatum_Max Then
      Dim myPrüfungszeitpunkt As DateTime = New DateTime(myGerät.Termin3.Year, myGerät.Termin3.Month, 1)


      Dim myGumvPrüfung As New GumvPrüfung
      myGumvPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt
      myGumvPrüfung.PrüfungsSachbearbeiter = myGerät.TerminSachBearb3
      myGumvPrüfung.PrüfungsHerkunft = 3
      myGumvPrüfung.PrüfungsBezeichnung = myGerät.TerminText3
      myGumvPrüfung.PrüfungsIntervall = myGerät.TerminIntervall3
      myGumvPrüfung.GumvGerät = myGerät
      _lGerätePrüfungen.Add(myGumvPrüfung)
    End If

    'Spezialtermin 4
    If myGerät.Termin4 > DateTime.MinValue AndAlso myGerät.Termin4 <= myFälligkeitsdatum_Max Then
      Dim myPrüfungszeitpunkt As DateTime = New DateTime(myGerät.Termin4.Year, myGerät.Termin4.Month, 1)


      Dim myGumvPrüfung As New GumvPrüfung
      myGumvPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt
      myGumvPrüfung.PrüfungsSachbearbeiter = myGerät.TerminSachBearb4
      myGumvPrüfung.PrüfungsHerkunft = 4
      myGumvPrüfung.PrüfungsBezeichnung = myGerät.TerminText4
      myGumvPrüfung.PrüfungsIntervall = myGerät.TerminIntervall4
      myGumvPrüfung.GumvGerät = myGerät
      _lGerätePrüfungen.Add(myGumvPrüfung)
    End If

    'Spezialtermin 5
    If myGerät.Termin5 > DateTime.MinValue AndAlso myGerät.Termin5 <= myFälligkeitsdatum_Max Then
      Dim myPrüfungszeitpunkt As DateTime = New DateTime(myGerät.Termin5.Year, myGerät.Termin5.Month, 1)


      Dim myGumvPrüfung As New GumvPrüfung
      myGumvPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt
      myGumvPrüfung.PrüfungsSachbearbeiter = myGerät.TerminSachBearb5
      myGumvPrüfung.PrüfungsHerkunft = 5
      myGumvPrüfung.PrüfungsBezeichnung = myGerät.TerminText5
      myGumvPrüfung.PrüfungsIntervall = myGerät.TerminIntervall5
      myGumvPrüfung.GumvGerät = myGerät
      _lGerätePrüfungen.Add(myGumvPrüfung)
    End If
  End Sub


  ''' <summary>
  ''' Runs only once a grid fill has completed. It rereads the ticks, refills both dependent grids,
  ''' and flips the link label when no rows or all rows are ticked; a partial selection leaves the
  ''' label unchanged.
  ''' </summary>
  Private Sub Grid_Gruppen_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Gruppen.AfterEdit
    If GridGruppenComplete Then
      readGruppenGridAuswahl()
      aktualisiereGeräteGrid()
      aktualisierePrüfungenGrid()

      If _lGruppenAusgewähltInGrid.Count = 0 Then
        llbl_Gruppenauswahl.Text = "alle auswählen ..."
      ElseIf _lGruppenAusgewähltInGrid.Count = Grid_Gruppen.Rows.Count Then
        llbl_Gruppenauswahl.Text = "keine auswählen ..."
      End If
    End If
  End Sub

  ''' <summary>
  ''' A double-click opens the same detail dialog as the button.
  ''' </summary>
  Private Sub Grid_Geräte_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Geräte.DoubleClick
    but_Details_Click(Nothing, Nothing)
  End Sub

  Private Sub but_Schliessen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles but_Schliessen.Click
    Me.Close()

  End Sub

  ''' <summary>
  ''' Sets every row according to the label's current text. The completion flag is dropped during
  ''' the loop so that per-cell changes cannot refresh the other grids. The edit handler is then
  ''' called once to apply the new selection.
  ''' </summary>
  Private Sub llbl_Gruppenauswahl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_Gruppenauswahl.LinkClicked
    GridGruppenComplete = False
    If llbl_Gruppenauswahl.Text = "keine auswählen ..." Then
      For i As Integer = 0 To Grid_Gruppen.Rows.Count - 1
        Grid_Gruppen.SetData(i, 0, False)
      Next
      llbl_Gruppenauswahl.Text = "alle auswählen ..."

    ElseIf llbl_Gruppenauswahl.Text = "alle auswählen ..." Then
      For i As Integer = 0 To Grid_Gruppen.Rows.Count - 1
        Grid_Gruppen.SetData(i, 0, True)
      Next
      llbl_Gruppenauswahl.Text = "keine auswählen ..."
    End If
    GridGruppenComplete = True

    Grid_Gruppen_AfterEdit(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Without a selected device, nothing opens. The number read from the grid is the key into
  ''' _lGeräteAlle, and the device's group id is the key into _lGruppenAlle.
  ''' </summary>
  Private Sub but_Details_Click(sender As Object, e As EventArgs) Handles but_Details.Click
    If Grid_Geräte.RowSel > 0 Then
      Dim sGeräteNummer As String = Grid_Geräte.GetData(Grid_Geräte.RowSel, "Geraetenummer").ToString
      Using myForm As New frmGumvGerät(objSettings, objConnector)
        myForm.setValues(_lGeräteAlle(sGeräteNummer), _lGruppenAlle(_lGeräteAlle(sGeräteNummer).Geraetegruppe),iAufrufArt, sAufrufVorgang)
        myForm.ShowDialog()
        ' After a successful action, the UI thread blocks for ten seconds while the status reads
        ' waiting for processing. Then everything is refetched and all three grids are refilled.
        If myForm.bAktionErfolgreichDurchgeführt Then
          bnStatusProgressText = "warte auf Verarbeitung / neu laden"
          bnStatusProgress = enuStatusProgress.infinite
          Application.DoEvents()
          Threading.Thread.Sleep(10000)
          loadGumvDaten()
          aktualisiereGruppenGrid() : aktualisiereGeräteGrid() : aktualisierePrüfungenGrid()
        End If
      End Using
    End If

  End Sub

  ''' <summary>
  ''' Same as the detail button, but the dialog opens on its second tab.
  ''' </summary>
  Private Sub but_Aktionen_Click(sender As Object, e As EventArgs) Handles but_Aktionen.Click
    If Grid_Geräte.RowSel > 0 Then
      Dim sGeräteNummer As String = Grid_Geräte.GetData(Grid_Geräte.RowSel, "Geraetenummer").ToString
      Using myForm As New frmGumvGerät(objSettings, objConnector)
        myForm.setValues(_lGeräteAlle(sGeräteNummer), _lGruppenAlle(_lGeräteAlle(sGeräteNummer).Geraetegruppe),iAufrufArt, sAufrufVorgang)
        myForm.Tab_Details.SelectedIndex = 1
        myForm.ShowDialog()
        If myForm.bAktionErfolgreichDurchgeführt Then
          bnStatusProgressText = "warte auf Verarbeitung / neu laden"
          bnStatusProgress = enuStatusProgress.infinite
          Application.DoEvents()
          Threading.Thread.Sleep(10000)
          loadGumvDaten()
          aktualisiereGruppenGrid() : aktualisiereGeräteGrid() : aktualisierePrüfungenGrid()
        End If
      End Using
    End If
  End Sub

  ''' <summary>
  ''' The search dialog gets all groups and the user's member ids rather than a single device. A
  ''' successful action triggers the same wait and reload.
  ''' </summary>
  Private Sub but_Suche_Click(sender As Object, e As EventArgs) Handles but_Suche.Click
    Using myForm As New frmGumvSuche(objSettings, objConnector)
      myForm.setValues(_lGruppenAlle, iAufrufArt, sAufrufVorgang,_lUserMemberIn)
      myForm.ShowDialog()
      If myForm.bAktionErfolgreichDurchgeführt Then
        bnStatusProgressText = "warte auf Verarbeitung / neu laden"
        bnStatusProgress = enuStatusProgress.infinite
        Application.DoEvents()
        Threading.Thread.Sleep(10000)
        loadGumvDaten()
        aktualisiereGruppenGrid() : aktualisiereGeräteGrid() : aktualisierePrüfungenGrid()
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Refills the group grid with the active groups whose effective right is not 0, each ticked by
  ''' default, so after a load every visible group is selected. It then reads the ticks into the
  ''' selection list. Data rows start at index 0 here, unlike the other two grids.
  ''' </summary>
  Private Sub aktualisiereGruppenGrid()
    GridGruppenComplete = False
    If Grid_Gruppen.Rows.Count > 0 Then
      Grid_Gruppen.Rows.Count = 0
    End If
    Grid_Gruppen.Redraw = False

    Dim i As Integer = 0
    If _lGruppenAktive IsNot Nothing Then
      For Each myGruppe As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen In _lGruppenAktive.Values
        If myGruppe.RechtEffektiv <> 0 Then
          Dim r As C1.Win.C1FlexGrid.Row = Grid_Gruppen.Rows.Add()
          r.Height = CType(1.5 * Grid_Gruppen.Rows.DefaultSize, Integer)
          Grid_Gruppen.SetData(i, "OK", True, False)
          Grid_Gruppen.SetData(i, "Gruppe", myGruppe.Geraetegruppe, False)
          Grid_Gruppen.SetData(i, "ID", myGruppe.Geraetegruppeid, False)

          i += 1
        End If

      Next
    End If

    Grid_Gruppen.AutoSizeCols()
    ' Row order then follows column 1 rather than the id order of the dictionary.
    Grid_Gruppen.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 1)
    Grid_Gruppen.Redraw = True

    ' Runs before the flag is set, so the dependent grids see a selection that matches the fresh
    ' rows.
    readGruppenGridAuswahl()
    GridGruppenComplete = True
  End Sub

  ''' <summary>
  ''' Lists each loaded device whose group is visible (effective right not 0) and ticked. It needs
  ''' the selection list built by the group grid first.
  ''' </summary>
  Private Sub aktualisiereGeräteGrid()
    GridGeräteComplete = false
    ' Row 0 is kept; data rows are written from index 1.
    If Grid_Geräte.Rows.Count > 1 Then
      clsFunctions.ClearGrid(Grid_Geräte)
    End If
    Grid_Geräte.Redraw = False

    Dim iRow As Integer = 1
    If _lGeräteAlle IsNot Nothing Then
      For Each myGerät As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten In _lGeräteAlle.Values
        Dim myGruppe As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen = _lGruppenAlle.Item(myGerät.Geraetegruppe)
        If (myGruppe.RechtEffektiv <> 0) And _lGruppenAusgewähltInGrid.Contains(myGerät.Geraetegruppe) Then
          Dim r As C1.Win.C1FlexGrid.Row = Grid_Geräte.Rows.Add()
          r.Height = CType(1.8 * Grid_Geräte.Rows.DefaultSize, Integer)
          Grid_Geräte.SetData(iRow, "Geraetenummer", myGerät.Geraetenummer, False)
          Grid_Geräte.SetData(iRow, "Bezeichnung", myGerät.Geraetename & vbNewLine & myGerät.Kurztext2, False)
          Grid_Geräte.SetData(iRow, "Gruppe", myGerät.Geraetegruppe, False)
          Grid_Geräte.SetData(iRow, "Typ", _lGruppenAlle(myGerät.Geraetegruppe).Geraetegruppe, False)
          Dim sSeriennummer As String = myGerät.Seriennummer
          ' Serial number and licence plate share one cell, on two lines when both exist.
          If myGerät.KFZKennzeichen <> "" Then
            If sSeriennummer <> "" Then sSeriennummer &= vbNewLine
            sSeriennummer &= myGerät.KFZKennzeichen
          End If
          Grid_Geräte.SetData(iRow, "Seriennummer", sSeriennummer, False)

          If myGerät.AusgDatum > DateTime.MinValue Then
            Grid_Geräte.SetData(iRow, "Ausgabedatum", myGerät.AusgDatum, False)
            ' Counts whole days since the issue date with the time of day dropped, so a device
            ' issued ten days ago at noon gives 10.
            Dim tsDiff As TimeSpan = DateTime.Today - New DateTime(myGerät.AusgDatum.Year, myGerät.AusgDatum.Month, myGerät.AusgDatum.Day)
            Grid_Geräte.SetData(iRow, "Tage", tsDiff.Days)
          Else
            Grid_Geräte.SetData(iRow, "Ausgabedatum", Nothing, False)
          End If
          ' The issued-to column is filled only in mode 1.
          If iAufrufArt = 1 Then
            If myGerät.AusgMitarbeiter <> "" Then
              Grid_Geräte.SetData(iRow, "AusgabeAn", myGerät.AusgMitarbeiter, False)
            End If
          End If

          iRow += 1
        End If
      Next
    End If

    Grid_Geräte.AutoSizeCols()
    Grid_Geräte.Redraw = True
    GridGeräteComplete = True
  End Sub

  ''' <summary>
  ''' Rebuilds the list of ticked group ids from column 0 and the ID column. The existing list is
  ''' cleared rather than replaced, so the same instance stays in use.
  ''' </summary>
  Private Sub readGruppenGridAuswahl()
    If _lGruppenAusgewähltInGrid Is Nothing Then
      _lGruppenAusgewähltInGrid = New Generic.List(Of Integer)
    Else
      _lGruppenAusgewähltInGrid.Clear()
    End If
    For i As Integer = 0 To Grid_Gruppen.Rows.Count - 1
      If Grid_Gruppen.GetData(i, 0) = True Then
        Dim iGruppe As Integer = Integer.Parse(Grid_Gruppen.GetData(i,"ID").ToString)
        _lGruppenAusgewähltInGrid.Add(iGruppe)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Lists the inspections of visible, ticked groups and counts those before the current month, in
  ''' it, and in the next month. Entries further ahead are listed but not counted.
  ''' </summary>
  Private Sub aktualisierePrüfungenGrid()
    GridPrüfungenComplete = False
    If Grid_Prüfungen.Rows.Count > 1 Then
      clsFunctions.ClearGrid(Grid_Prüfungen)
    End If
    Grid_Prüfungen.Redraw = False

    ' Every entry is dated the 1st of its month, so comparing against the 1st of this month sorts
    ' each one into overdue, current or next month.
    Dim myPrüfungszeitpunkt_Aktuell As DateTime = New DateTime(DateTime.Today.Year, DateTime.Today.Month, 1)
    Dim iPrüfungenÜberfällig As Integer = 0, iPrüfungenImAktuellenMonat As Integer = 0, iPrüfungenImFolgeMonat As Integer = 0

    Dim iRow As Integer = 1
    If _lGerätePrüfungen IsNot Nothing Then
      For Each myPrüfung As GumvPrüfung In _lGerätePrüfungen
        Dim myGerät As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvStammdaten = myPrüfung.GumvGerät
        Dim myGruppe As ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_GumvGeraetegruppen = _lGruppenAlle.Item(myGerät.Geraetegruppe)
        If (myGruppe.RechtEffektiv <> 0) And _lGruppenAusgewähltInGrid.Contains(myGerät.Geraetegruppe) Then
          'Alle Prüfungen in den nächsten x-Monaten
          Dim r As C1.Win.C1FlexGrid.Row = Grid_Prüfungen.Rows.Add()
          r.Height = CType(1.8 * Grid_Prüfungen.Rows.DefaultSize, Integer)
          Grid_Prüfungen.SetData(iRow, "Prüfdatum", myPrüfung.PrüfungsZeitpunkt, False)
          Grid_Prüfungen.SetData(iRow, "Prüfzeitpunkt", myPrüfung.PrüfungsZeitpunkt.ToString("yyyy-MM"))
          Grid_Prüfungen.SetData(iRow, "Prüfung", myPrüfung.PrüfungsBezeichnung)
          Grid_Prüfungen.SetData(iRow, "Sachbearbeiter", myPrüfung.PrüfungsSachbearbeiter)
          Grid_Prüfungen.SetData(iRow, "Geraetenummer", myGerät.Geraetenummer, False)
          Grid_Prüfungen.SetData(iRow, "Bezeichnung", myGerät.Geraetename & vbNewLine & myGerät.Kurztext2, False)
          Grid_Prüfungen.SetData(iRow, "Gruppe", myGerät.Geraetegruppe, False)
          Grid_Prüfungen.SetData(iRow, "Typ", _lGruppenAlle(myGerät.Geraetegruppe).Geraetegruppe, False)

          If myPrüfung.PrüfungsZeitpunkt < myPrüfungszeitpunkt_Aktuell Then
            iPrüfungenÜberfällig += 1
          ElseIf myPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt_Aktuell Then
            iPrüfungenImAktuellenMonat += 1
          ElseIf myPrüfung.PrüfungsZeitpunkt = myPrüfungszeitpunkt_Aktuell.AddMonths(1) Then
            iPrüfungenImFolgeMonat += 1
          End If

          iRow += 1
        End If

      Next
    End If

    Grid_Prüfungen.AutoSizeCols()
    ' After filling, the rows are sorted ascending on column 0.
    Grid_Prüfungen.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 0)
    Grid_Prüfungen.Redraw = True

    ' The label text joins the non-zero counts with " / ", and the colour follows the most urgent
    ' count. For example, two overdue and one next month gives "2 Prüfungen überfällig / 1
    ' Prüfungen im kommenden Monat" on red.
    If iPrüfungenÜberfällig = 0 And iPrüfungenImAktuellenMonat = 0 And iPrüfungenImFolgeMonat = 0 Then
      lbl_Hinweise.Visible = False
    Else
      lbl_Hinweise.Text = ""
      lbl_Hinweise.BackColor = Color.Transparent
      lbl_Hinweise.Visible = True
      If iPrüfungenÜberfällig > 0 Then
        lbl_Hinweise.Text = iPrüfungenÜberfällig.ToString & " Prüfungen überfällig"
      End If
      If iPrüfungenImAktuellenMonat > 0 Then
        If lbl_Hinweise.Text <> "" Then lbl_Hinweise.Text &= " / "
        lbl_Hinweise.Text &= iPrüfungenImAktuellenMonat.ToString & " Prüfungen in diesem Monat"
      End If
      If iPrüfungenImFolgeMonat > 0 Then
        If lbl_Hinweise.Text <> "" Then lbl_Hinweise.Text &= " / "
        lbl_Hinweise.Text &= iPrüfungenImFolgeMonat.ToString & " Prüfungen im kommenden Monat"
      End If

      If iPrüfungenÜberfällig > 0 Then
        lbl_Hinweise.BackColor = Color.IndianRed
      ElseIf iPrüfungenImAktuellenMonat > 0 Then
        lbl_Hinweise.BackColor = Color.LightYellow
      ElseIf iPrüfungenImFolgeMonat > 0 Then
        lbl_Hinweise.BackColor = Color.LightGreen
      End If

    End If

    GridPrüfungenComplete = True
  End Sub

End Class
End Namespace
