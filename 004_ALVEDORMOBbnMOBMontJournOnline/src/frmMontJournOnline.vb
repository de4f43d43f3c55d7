Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsRegistry
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

''' <summary>
''' Arbeitsvorrat (online): zeigt die Aufträge, die im Hauptsystem im Arbeitsvorrat des Benutzers
''' liegen, und übernimmt die markierten über clsMontJournOnline.doNurAufträgeDelegierenAnMich.
''' bUebernahmeDurchgefuehrt sagt dem Aufrufer, dass danach ein Download folgen soll.
''' </summary>
Public Class frmMontJournOnline

    ''' <summary>
    ''' Both fields are set once in the constructor and handed to every clsMontJournOnline object
    ''' that neuesAbgleichObjekt builds.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector

    ''' <summary>
    ''' Status der Aufträge im Arbeitsvorrat: nicht abgeschlossen ins Hauptsystem zurückübertragen
    ''' (frmAuftragsuebersicht "ABGLEICH_MARKIERT" ruft doNurAuftragDelegieren mit 10).
    ''' </summary>
    Private Const iStatusArbeitsvorrat As Integer = 10

    ''' <summary>Status nach der Übernahme: delegiert (wie in frmAuftragDelegieren, 41).</summary>
    Private Const iStatusDelegiert As Integer = 41

    ''' <summary>
    ''' This becomes True only after a transfer in but_Uebernehmen_Click and is never set back to
    ''' False, so it stays True for the rest of this form's life.
    ''' </summary>
    Public bUebernahmeDurchgefuehrt As Boolean = False

    ''' <summary>
    ''' This holds the container from the last successful load. The grid's "Index" column stores
    ''' positions in its item array, so the grid rows and this container must always be replaced
    ''' together.
    ''' </summary>
    Private oMobAufträgeContainer As MobAufträgeContainer = Nothing

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector

    End Sub

    ''' <summary>
    ''' Each call builds and initialises a new object bound to this form, so its
    ''' bUebernahmeDurchgeführt flag starts fresh for every action.
    ''' </summary>
    Private Function neuesAbgleichObjekt() As clsMontJournOnline
        Dim objJou As New clsMontJournOnline
        objJou.init(objSettings, objConnector)
        objJou.initForm(Me)
        Return objJou
    End Function

    ''' <summary>
    ''' Holt den Arbeitsvorrat aus dem Hauptsystem und füllt das Grid; die Spalte "Index" verweist
    ''' auf den Auftrag im Container.
    ''' </summary>
    Public Sub AktualisiereArbeitsvorrat()

        ' Setting the row count to the fixed count removes all data rows but keeps the header
        ' rows. Clearing the container at the same time keeps old row indexes from pointing into a
        ' stale array.
        Grid_Arbeitsvorrat.Rows.Count = Grid_Arbeitsvorrat.Rows.Fixed
        oMobAufträgeContainer = Nothing

        Dim oContainer As MobAufträgeContainer = Nothing
        Try
            ' If the query returns False, the method leaves the grid empty and
            ' oMobAufträgeContainer stays Nothing.
            If Not neuesAbgleichObjekt().getAufträgeOnlineByStatus(False, iStatusArbeitsvorrat, 0, "", oContainer) Then Return
        Catch ex As Exception
            bnStatusProgress = enuStatusProgress.Nichts
            MessageBox.Show("Der Arbeitsvorrat konnte nicht geladen werden: " & ex.Message, "Arbeitsvorrat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End Try
        oMobAufträgeContainer = oContainer

        ' A missing container or item array leaves the grid empty, and the label then reports 0
        ' orders.
        If oContainer IsNot Nothing AndAlso oContainer.MobAuftragContainerItemsContainer IsNot Nothing Then
            For i As Integer = 0 To oContainer.MobAuftragContainerItemsContainer.Length - 1
                Dim oAuftrag As MobAuftrag = oContainer.MobAuftragContainerItemsContainer(i).myAuftrag
                Dim r = Grid_Arbeitsvorrat.Rows.Add()
                Grid_Arbeitsvorrat.SetData(r.Index, "Auswahl", False)
                Grid_Arbeitsvorrat.SetData(r.Index, "Index", i)
                Grid_Arbeitsvorrat.SetData(r.Index, "AuftrNr", oAuftrag.Montageauftragsnummer)
                ' A Termin on or before 1960-01-01 counts as unset. For example, a default Date of
                ' 0001-01-01 leaves the cell empty.
                If oAuftrag.Termin > New Date(1960, 1, 1) Then Grid_Arbeitsvorrat.SetData(r.Index, "Termin", oAuftrag.Termin)
                Grid_Arbeitsvorrat.SetData(r.Index, "Betreff", oAuftrag.Betreff)
                ' Trim drops the joining space when one part is empty. For example, Name "X" with
                ' an empty Vorname gives "X".
                Grid_Arbeitsvorrat.SetData(r.Index, "Kunde", Trim(oAuftrag.Name & " " & oAuftrag.Vorname))
                Grid_Arbeitsvorrat.SetData(r.Index, "Ort", Trim(oAuftrag.PLZ & " " & oAuftrag.Ort))
            Next
        End If

        lbl_Anzahl.Text = (Grid_Arbeitsvorrat.Rows.Count - Grid_Arbeitsvorrat.Rows.Fixed).ToString & " Aufträge im Arbeitsvorrat"

    End Sub

    ''' <summary>
    ''' Die markierten Aufträge; ohne Markierung der ausgewählte.
    ''' </summary>
    Private Function getAusgewählteAufträge() As List(Of MobAuftragContainer)

        Dim oListe As New List(Of MobAuftragContainer)
        If oMobAufträgeContainer Is Nothing OrElse oMobAufträgeContainer.MobAuftragContainerItemsContainer Is Nothing Then Return oListe

        ' Only data rows are scanned. Each checked row's "Index" value picks its order from the
        ' container.
        For r As Integer = Grid_Arbeitsvorrat.Rows.Fixed To Grid_Arbeitsvorrat.Rows.Count - 1
            If CBool(Grid_Arbeitsvorrat.GetData(r, "Auswahl")) Then
                oListe.Add(oMobAufträgeContainer.MobAuftragContainerItemsContainer(CInt(Grid_Arbeitsvorrat.GetData(r, "Index"))))
            End If
        Next
        ' If nothing is checked, the cursor row is used instead. RowSel must be at or past
        ' Rows.Fixed, so a header row or no selection adds nothing.
        If oListe.Count = 0 AndAlso Grid_Arbeitsvorrat.RowSel >= Grid_Arbeitsvorrat.Rows.Fixed Then
            oListe.Add(oMobAufträgeContainer.MobAuftragContainerItemsContainer(CInt(Grid_Arbeitsvorrat.GetData(Grid_Arbeitsvorrat.RowSel, "Index"))))
        End If

        Return oListe

    End Function

    Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click

        Dim oListe As List(Of MobAuftragContainer) = getAusgewählteAufträge()
        If oListe.Count = 0 Then
            MessageBox.Show("Bitte markieren Sie die Aufträge, die Sie übernehmen möchten.", "Kein Auftrag ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim objJou As clsMontJournOnline = neuesAbgleichObjekt()
        Dim sMessage As String = ""
        ' A single order goes through the single-order method and several go through the list
        ' method. The list call fills sMessage, but this handler does not read it.
        If oListe.Count = 1 Then
            objJou.doNurAuftragDelegierenAnMich(oListe(0), iStatusDelegiert)
        Else
            objJou.doNurAufträgeDelegierenAnMich(oListe, iStatusDelegiert, sMessage)
        End If

        ' The grid is reloaded from the service only after a transfer was carried out.
        If objJou.bUebernahmeDurchgeführt Then
            bUebernahmeDurchgefuehrt = True
            AktualisiereArbeitsvorrat()
        End If

    End Sub

    Private Sub but_Aktualisieren_Click(sender As Object, e As EventArgs) Handles but_Aktualisieren.Click
        AktualisiereArbeitsvorrat()
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    Private Sub frmMontJournOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load and FormClosing use the same key string, so both calls must be changed together.
        FormFromRegistry(Me, "bnMOBMontJournOnline_frmMontJournOnline", True)
    End Sub

    Private Sub frmMontJournOnline_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Shown fires after the form is first displayed, so the window is visible before the
        ' service call starts.
        AktualisiereArbeitsvorrat()
    End Sub

    Private Sub frmMontJournOnline_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        FormToRegistry(Me, "bnMOBMontJournOnline_frmMontJournOnline", True)
    End Sub

End Class
