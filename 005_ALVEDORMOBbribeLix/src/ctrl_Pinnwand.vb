Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.bubo

''' <summary>
''' Pinnwand (mobil | online) eines Vorgangs (Projekt, Regieauftrag, Wartungsanlage) über den
''' BuBoService: Kopf der Pinnwand, ihre letzten Einträge, eine neue Textnachricht, die Abonnenten
''' (frmPinAktiveUser) und das Anlegen einer Pinnwand, die es für den Vorgang noch nicht gibt.
''' Eingebettet in frmPinÜbersicht, frmAuftragsbearbeitung und frmProjektdetails: zuerst
''' InitConnector, dann InitVorgang... und aktualisiereBuboKopfOnline oder ResetBuBo.
''' </summary>
Public Class ctrl_Pinnwand
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Supplies the company ID, user name and user ID that are stamped on every new board and
    ''' entry; stays Nothing until InitConnector is called.
    ''' </summary>
    Private objSettings As clsSettings
    ''' <summary>
    ''' Provides objServiceBuBo and objAuthBuBo for every service call; without InitConnector each
    ''' call throws, and the surrounding Try blocks turn that into an error text.
    ''' </summary>
    Private objConnector As clsConnector
    ''' <summary>
    ''' Owner window of the modal subscriber dialog opened by but_Abonnenten.
    ''' </summary>
    Private objParentForm As Form

    ''' <summary>
    ''' -1 and an empty number mean that no Vorgang is set yet; with an empty number
    ''' setAnzeigeOhneBuBo keeps Aktualisieren disabled.
    ''' </summary>
    Private iVorgangsArt As Integer = -1
    Private sVorgangsNr As String = ""
    Private sBezeichnung As String = ""
    Private sAdrNrGes As String = ""

    ''' <summary>
    ''' The board on display; Nothing switches Aktualisieren from reloading entries to looking the
    ''' board up by Vorgang, and disables Senden and Abonnenten.
    ''' </summary>
    Private myBuBo As BuBo = Nothing
    ''' <summary>
    ''' Result of the last load in aktualisiereAnzeige; setAnzeigeOhneBuBo clears it, and its length
    ''' feeds the entry count in lbl_Info.
    ''' </summary>
    Private myEinträge As BuBoEintrag() = Nothing
    Private myAbos As BuBoUserAboAktiv() = Nothing

    ''' <summary>So viele der letzten Einträge holt getBuboEintraege.</summary>
    Private Const iAnzahlLetzte As Integer = 50

    Friend WithEvents lbl_Kopf As Label
    Friend WithEvents lbl_Info As Label
    Friend WithEvents lv_Einträge As ListView
    Friend WithEvents tb_Nachricht As TextBox
    Friend WithEvents but_Senden As Button
    Friend WithEvents but_Aktualisieren As Button
    Friend WithEvents but_Abonnenten As Button
    Friend WithEvents but_Anlegen As Button

    Public Sub New()
        InitializeComponent()
        ' Starts in the no-board state: with no Vorgangsnummer yet, every button and the message
        ' box are disabled until a Vorgang is set and loaded.
        setAnzeigeOhneBuBo("")
    End Sub

    Private Sub InitializeComponent()
        lbl_Kopf = New Label With {.Dock = DockStyle.Top, .Height = 26, .Font = New Font(Font, FontStyle.Bold), .Text = "Pinnwand", .TextAlign = ContentAlignment.MiddleLeft}
        lbl_Info = New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft}
        lv_Einträge = New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        lv_Einträge.Columns.Add("Datum", 120)
        lv_Einträge.Columns.Add("Von", 90)
        lv_Einträge.Columns.Add("Nachricht", 400)

        Dim pan_Unten As New Panel With {.Dock = DockStyle.Bottom, .Height = 70}
        tb_Nachricht = New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
        Dim pan_Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Right, .Width = 250, .FlowDirection = FlowDirection.LeftToRight}
        but_Senden = New Button With {.Text = "Senden", .Width = 115, .Height = 30}
        but_Aktualisieren = New Button With {.Text = "Aktualisieren", .Width = 115, .Height = 30}
        but_Abonnenten = New Button With {.Text = "Abonnenten ...", .Width = 115, .Height = 30}
        but_Anlegen = New Button With {.Text = "Pinnwand anlegen", .Width = 115, .Height = 30}
        pan_Buttons.Controls.AddRange(New Control() {but_Senden, but_Aktualisieren, but_Abonnenten, but_Anlegen})
        pan_Unten.Controls.Add(tb_Nachricht)
        pan_Unten.Controls.Add(pan_Buttons)

        Controls.Add(lv_Einträge)
        Controls.Add(pan_Unten)
        Controls.Add(lbl_Info)
        Controls.Add(lbl_Kopf)
        Name = "ctrl_Pinnwand"
        Size = New Size(500, 350)
    End Sub

#Region "Init"
    ''' <summary>
    ''' Settings and connector for the service calls; the parent form owns the subscriber dialog.
    ''' </summary>
    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal myParentForm As Form)
        objSettings = myObjSettings
        objConnector = myObjConnector
        ' Only stores the references; no service call happens until aktualisiereBuboKopfOnline,
        ' ResetBuBo or a button.
        objParentForm = myParentForm
    End Sub

    Public Sub InitVorgangProjekt(ByVal objProjekt As cls_Projekt)
        ' Projekt and Regieauftrag read the same ProjNr/ProjBezeichnung/ProjAdr members and differ
        ' only in the Vorgangsart code.
        setVorgang(Vorgangsart.Projekt, objProjekt.ProjNr, objProjekt.ProjBezeichnung, objProjekt.ProjAdr)
    End Sub

    Public Sub InitVorgangRegie(ByVal objRegie As cls_Regieauftrag)
        setVorgang(Vorgangsart.Regieauftrag, objRegie.ProjNr, objRegie.ProjBezeichnung, objRegie.ProjAdr)
    End Sub

    Public Sub InitVorgangWAnlage(ByVal objWartung As cls_Wartungsanlage)
        setVorgang(Vorgangsart.Anlage, objWartung.AnlagenNr, objWartung.Bezeichnung, objWartung.AnlagenAdr)
    End Sub

    ''' <summary>
    ''' Clears myBuBo so that Aktualisieren looks up the new Vorgang's board instead of reloading
    ''' the old one; display and buttons are left as they are, so the caller must follow with
    ''' aktualisiereBuboKopfOnline.
    ''' </summary>
    Private Sub setVorgang(ByVal iArt As Integer, ByVal sNr As String, ByVal sBez As String, ByVal sAdr As String)
        iVorgangsArt = iArt
        sVorgangsNr = sNr
        sBezeichnung = sBez
        sAdrNrGes = sAdr
        myBuBo = Nothing
    End Sub
#End Region

#Region "Online"
    ''' <summary>
    ''' Looks up the board of the Vorgang set by InitVorgang...; without one, the board can be
    ''' created with "Pinnwand anlegen".
    ''' </summary>
    Public Sub aktualisiereBuboKopfOnline()
        ' The flag starts True and is read after the call; a False flag is handled like a missing
        ' board.
        Dim myState As New MobStateInfo : myState.state = True
        Try
            myBuBo = objConnector.objServiceBuBo.getBuboByVorgang(objConnector.objAuthBuBo, myState, iVorgangsArt, sVorgangsNr)
        Catch ex As Exception
            ' On an exception the control falls back to the no-board state, with the exception
            ' text as the hint.
            myBuBo = Nothing
            setAnzeigeOhneBuBo("Fehler beim Online-Zugriff auf die Pinnwand: " & ex.Message)
            Exit Sub
        End Try
        ' Example: no board for Projekt 4711 gives the hint "Für Projekt 4711 gibt es noch keine
        ' Pinnwand.".
        If myBuBo Is Nothing OrElse Not myState.state Then
            myBuBo = Nothing
            setAnzeigeOhneBuBo("Für " & getVorgangText(iVorgangsArt, sVorgangsNr) & " gibt es noch keine Pinnwand.")
            ' Must come after setAnzeigeOhneBuBo, which always disables Anlegen; here it is
            ' enabled only when a Vorgangsnummer exists to create the board for.
            but_Anlegen.Enabled = (objConnector IsNot Nothing AndAlso sVorgangsNr <> "")
        Else
            aktualisiereAnzeige()
        End If
    End Sub

    ''' <summary>
    ''' Shows the given board (as chosen in frmPinÜbersicht) with its entries.
    ''' </summary>
    Public Sub ResetBuBo(ByRef oBubo As BuBo)
        ' With Nothing the Vorgang fields keep their earlier values, so Aktualisieren then looks
        ' up the previous Vorgang again.
        myBuBo = oBubo
        If oBubo Is Nothing Then
            setAnzeigeOhneBuBo("")
            Exit Sub
        End If
        ' Takes the Vorgang from the board itself, so later Aktualisieren and Anlegen refer to
        ' this board's Vorgang.
        iVorgangsArt = oBubo.VorgangsArt
        sVorgangsNr = oBubo.VorgangsNr
        sBezeichnung = oBubo.Bezeichnung
        sAdrNrGes = oBubo.AdrNrGes
        aktualisiereAnzeige()
    End Sub

    Private Sub aktualisiereAnzeige()
        ' The header comes from the board's own fields, e.g. "Pinnwand Projekt 4711 - Neubau", or
        ' without " - …" when the Bezeichnung is empty.
        lbl_Kopf.Text = "Pinnwand " & getVorgangText(myBuBo.VorgangsArt, myBuBo.VorgangsNr) & If(myBuBo.Bezeichnung <> "", " - " & myBuBo.Bezeichnung, "")
        but_Anlegen.Enabled = False
        but_Senden.Enabled = True
        but_Aktualisieren.Enabled = True
        but_Abonnenten.Enabled = True
        tb_Nachricht.Enabled = True

        ' The list is cleared before loading, so after a failed call it stays empty; EndUpdate in
        ' the Catch is needed to resume drawing.
        Dim myState As New MobStateInfo : myState.state = True
        lv_Einträge.BeginUpdate()
        lv_Einträge.Items.Clear()
        Try
            myEinträge = objConnector.objServiceBuBo.getBuboEintraege(objConnector.objAuthBuBo, myState, myBuBo.ID, iAnzahlLetzte, Date.Now)
            ' Resets the flag so the subscriber call starts from True, like the entry call before
            ' it.
            myState.state = True
            myAbos = objConnector.objServiceBuBo.getBuboUserAbosByBuBo(objConnector.objAuthBuBo, myState, myBuBo.ID)
        Catch ex As Exception
            lv_Einträge.EndUpdate()
            lbl_Info.Text = "Fehler beim Online-Zugriff auf die Pinnwand: " & ex.Message
            Exit Sub
        End Try

        If myEinträge IsNot Nothing Then
            ' Sorted newest first on the client, whatever order the service returns.
            For Each myEintrag As BuBoEintrag In myEinträge.OrderByDescending(Function(x) x.ErstelltAm)
                Dim sText As String = myEintrag.NachrichtenText
                ' Example: FileName "plan.pdf" with text "Stand" shows "[Datei] plan.pdf - Stand";
                ' without text only "[Datei] plan.pdf".
                If myEintrag.FileName <> "" Then sText = "[Datei] " & myEintrag.FileName & If(sText <> "", " - " & sText, "")
                Dim lvi As New ListViewItem(myEintrag.ErstelltAm.ToString("dd.MM.yyyy HH:mm"))
                ' Prefers the short user code and falls back to the full creator name.
                lvi.SubItems.Add(If(myEintrag.ErstelltVonKZ <> "", myEintrag.ErstelltVonKZ, myEintrag.ErstelltVon))
                lvi.SubItems.Add(sText)
                lvi.Tag = myEintrag
                lv_Einträge.Items.Add(lvi)
            Next
        End If
        lv_Einträge.EndUpdate()

        ' Counts what this load returned, not necessarily every entry of the board.
        Dim iEinträge As Integer = If(myEinträge Is Nothing, 0, myEinträge.Length)
        Dim iAbos As Integer = If(myAbos Is Nothing, 0, myAbos.Length)
        ' Example: "Adresse 10023 | 12 Einträge | 3 Abonnenten"; the address part is dropped when
        ' AdrNrGes is empty.
        lbl_Info.Text = If(myBuBo.AdrNrGes <> "", "Adresse " & myBuBo.AdrNrGes & " | ", "") & iEinträge.ToString & " Einträge | " & iAbos.ToString & " Abonnenten"
    End Sub

    ''' <summary>
    ''' Aktualisieren stays usable when a Vorgangsnummer is known, so the lookup can be retried;
    ''' aktualisiereBuboKopfOnline enables Anlegen afterwards where that applies.
    ''' </summary>
    Private Sub setAnzeigeOhneBuBo(ByVal sHinweis As String)
        lbl_Kopf.Text = "Pinnwand"
        lbl_Info.Text = sHinweis
        lv_Einträge.Items.Clear()
        myEinträge = Nothing
        myAbos = Nothing
        but_Senden.Enabled = False
        but_Abonnenten.Enabled = False
        but_Aktualisieren.Enabled = (sVorgangsNr <> "")
        but_Anlegen.Enabled = False
        tb_Nachricht.Enabled = False
    End Sub

    Private Shared Function getVorgangText(ByVal iArt As Integer, ByVal sNr As String) As String
        Select Case iArt
            Case Vorgangsart.Projekt : Return "Projekt " & sNr
            Case Vorgangsart.Regieauftrag : Return "Regieauftrag " & sNr
            Case Vorgangsart.Anlage : Return "Anlage " & sNr
            ' Unknown codes fall back to "Vorgang <Nr>", or to "allgemein" when the number is
            ' empty.
            Case Else : Return If(sNr <> "", "Vorgang " & sNr, "allgemein")
        End Select
    End Function
#End Region

#Region "Buttons"
    Private Sub but_Aktualisieren_Click(sender As Object, e As EventArgs) Handles but_Aktualisieren.Click
        If myBuBo IsNot Nothing Then
            aktualisiereAnzeige()
        Else
            aktualisiereBuboKopfOnline()
        End If
    End Sub

    Private Sub but_Anlegen_Click(sender As Object, e As EventArgs) Handles but_Anlegen.Click
        ' After a successful insert the board is looked up again by Vorgang, so the control then
        ' shows the service's copy and not oBuBo.
        Dim oBuBo As New BuBo
        oBuBo.ID = Guid.NewGuid
        oBuBo.Firmen_ID = objSettings.ALVEDORFirmenID
        oBuBo.VorgangsArt = iVorgangsArt
        oBuBo.VorgangsNr = sVorgangsNr
        oBuBo.Bezeichnung = sBezeichnung
        oBuBo.AdrNrGes = sAdrNrGes
        oBuBo.ErstelltAm = Date.Now
        oBuBo.ErstelltVon = objSettings.Benutzername
        oBuBo.ErstelltVonKZ = objSettings.ALVEDORUserID

        Dim myState As New MobStateInfo : myState.state = True
        Dim ok As Boolean = False
        Try
            ' ok stays False when the call throws; the exception text is put into myState.Message
            ' so that the same message box reports both kinds of failure.
            ok = objConnector.objServiceBuBo.insertBuBo(objConnector.objAuthBuBo, myState, oBuBo)
        Catch ex As Exception
            myState.Message = ex.Message
        End Try
        If Not ok Then
            MessageBox.Show("Die Pinnwand konnte nicht angelegt werden: " & myState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        aktualisiereBuboKopfOnline()
    End Sub

    Private Sub but_Senden_Click(sender As Object, e As EventArgs) Handles but_Senden.Click
        ' Whitespace-only input is ignored, and the trimmed text is what gets sent.
        If myBuBo Is Nothing OrElse tb_Nachricht.Text.Trim = "" Then Exit Sub

        Dim oEintrag As New BuBoEintrag
        oEintrag.ID = Guid.NewGuid
        oEintrag.fk_BuBoID = myBuBo.ID
        ' The company ID comes from the board, not from objSettings.
        oEintrag.Firmen_ID = myBuBo.Firmen_ID
        oEintrag.Type = 0
        oEintrag.NachrichtenText = tb_Nachricht.Text.Trim
        oEintrag.ErstelltAm = Date.Now
        oEintrag.ErstelltVon = objSettings.Benutzername
        oEintrag.ErstelltVonKZ = objSettings.ALVEDORUserID

        Dim myState As New MobStateInfo : myState.state = True
        Dim ok As Boolean = False
        Try
            ok = objConnector.objServiceBuBo.insertBuBoEintragTextnachricht(objConnector.objAuthBuBo, myState, oEintrag)
        Catch ex As Exception
            myState.Message = ex.Message
        End Try
        If Not ok Then
            MessageBox.Show("Die Nachricht konnte nicht gesendet werden: " & myState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The text box is cleared only on success, so a failed message stays there for another
        ' attempt.
        tb_Nachricht.Text = ""
        aktualisiereAnzeige()
    End Sub

    Private Sub but_Abonnenten_Click(sender As Object, e As EventArgs) Handles but_Abonnenten.Click
        If myBuBo Is Nothing Then Exit Sub
        ' Modal over the parent form; afterwards the entries and subscriber count are reloaded to
        ' show whatever the dialog left on the service.
        Using myForm As New frmPinAktiveUser(objSettings, objConnector, myBuBo)
            myForm.ShowDialog(objParentForm)
        End Using
        aktualisiereAnzeige()
    End Sub
#End Region

End Class
