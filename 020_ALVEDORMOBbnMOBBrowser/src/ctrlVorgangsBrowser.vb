' Shows one job (a cls_Auftrag) in a user control: its kind, number, QR code and extra info, links
' to its addresses, and a context menu that opens matching pages in a browser. Init stores the
' settings, connector and job, docks a new address frame into gb_Adressen and calls aktAnzeige.
' aktAnzeige fetches the linked record through clsFunctions according to the job kind and passes
' it to one of the aktAdresslabels overloads. Those overloads put address keys in the link labels'
' Tag and "KIND|number" strings or address keys in the menu commands' TagString. Link clicks pass
' a Tag to the address frame, menu clicks turn a TagString into a browser target and number, and
' DisposeItems releases what Init set up.
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.melriTix

Public Class ctrlVorgangsBrowser


    Private objSettings As bnMOBBasis.clsSettings
    Private objConnector As bnMOBBasis.clsConnector

    ''' <summary>
    ''' The job on display, set by Init and cleared by DisposeItems; aktAnzeige reads its kind and
    ''' numbers, and the Liefer and Rechnungs link handlers read its contact IDs from it.
    ''' </summary>
    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' Chooses between the two lookup paths for maintenance jobs in aktAnzeige: False uses
    ''' getWartungsanlage and getWartAuftrag, True uses getW2Anlage and getRegieauftrag.
    ''' </summary>
    Private bWWv2Aktiv As Boolean = False

    ''' <summary>
    ''' Created and docked by Init, removed by DisposeItems; every link click hands an address key
    ''' to it.
    ''' </summary>
    Private myAdressControl As ctrlAdressFrameOfflineMiddlesize

    ''' <summary>
    ''' Stays Nothing between menu clicks, because Cont_Online_CommandClick creates, inits, uses and
    ''' disposes it within a single click.
    ''' </summary>
    Private myBrowser As clsBrowser = Nothing

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must run before the control is used, since the link handlers and menu handler rely on
    ''' myAuftrag, myAdressControl and the settings and connector stored here.
    ''' </summary>
    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oAuftrag As cls_Auftrag, ByVal WWv2Aktiv As Boolean)
        myAuftrag = oAuftrag
        bWWv2Aktiv = WWv2Aktiv

        objSettings = myObjSettings
        objConnector = myObjConnector

        ' Each call adds a new frame to gb_Adressen; DisposeItems clears that group box and
        ' disposes the frame.
        myAdressControl = New ctrlAdressFrameOfflineMiddlesize(objSettings, objConnector)
        Me.gb_Adressen.Controls.Add(myAdressControl)
        myAdressControl.Dock = DockStyle.Fill

        ' The address frame is already in place when the labels are filled, so a link clicked
        ' right after Init has a target.
        aktAnzeige()
    End Sub

    ''' <summary>
    ''' Fills the header labels, QR code and extra info for the current job and lets one
    ''' aktAdresslabels overload set the address labels and context menu.
    ''' </summary>
    Private Sub aktAnzeige()
        ' With no job the display is left exactly as it was.
        If Not myAuftrag Is Nothing Then
            ' What an earlier job hid or disabled is shown again; each kind below hides what it lacks.
            Me.llbl_ProjektAdr.Enabled = True
            Me.llbl_RechnungsAdr.Visible = True
            Me.llbl_BauherrnAdr.Visible = True
            Me.llbl_ArchitektenAdr.Visible = True
            Me.but_Online.Enabled = True
            gb_Adressen.Visible = True
            Separator2.Visible = Janus.Windows.UI.InheritableBoolean.True
            Adresse011.Visible = Janus.Windows.UI.InheritableBoolean.True
            Adresse021.Visible = Janus.Windows.UI.InheritableBoolean.True
            Adresse031.Visible = Janus.Windows.UI.InheritableBoolean.True
            Adresse041.Visible = Janus.Windows.UI.InheritableBoolean.True

            ' Each known kind shows its number and the QR code; SONSTIGE and unknown kinds show
            ' "-", clear and hide the QR code, and use the parameterless overload.
            Select Case myAuftrag.VorgangsArt
                Case clsVorgangsArt.REGIE
                    lbl_Vorgangsart.Text = "Regie"
                    lbl_VorgangsNr.Text = myAuftrag.VorgangsNr
                    Me.QRCode_Vorgangsnummer.Text = myAuftrag.VorgangsNr
                    Me.QRCode_Vorgangsnummer.Visible = True
                    ' The overload is picked by the variable's declared type, so a Nothing result
                    ' still reaches the Regie overload, which then changes nothing and leaves the
                    ' labels' earlier text and Tag in place.
                    Dim myRegieauftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(myAuftrag.VorgangsNr)
                    aktAdresslabels(myRegieauftrag)
                    If Not myRegieauftrag Is Nothing Then
                        ' Joins the three info fields with slashes; for Info1 "A", Info2 "B",
                        ' Info3 "C" the label reads "A / B / C".
                        lbl_Zusatzinfos.Text = myRegieauftrag.Info1 + " / " + myRegieauftrag.Info2 + " / " + myRegieauftrag.Info3
                    Else
                        lbl_Zusatzinfos.Text = "zug. Regieauftrag wurde nicht übertragen"
                    End If

                Case clsVorgangsArt.PROJEKT
                    lbl_Vorgangsart.Text = "Projekt"
                    lbl_VorgangsNr.Text = myAuftrag.VorgangsNr
                    Me.QRCode_Vorgangsnummer.Text = myAuftrag.VorgangsNr
                    Me.QRCode_Vorgangsnummer.Visible = True
                    Dim myProjekt As cls_Projekt = clsFunctions.getProjekt(myAuftrag.VorgangsNr)
                    aktAdresslabels(myProjekt)
                    If Not myProjekt Is Nothing Then
                        lbl_Zusatzinfos.Text = myProjekt.Info1 + " / " + myProjekt.Info2 + " / " + myProjekt.Info3
                    Else
                        lbl_Zusatzinfos.Text = "zug. Projekt wurde nicht übertragen"
                    End If
                Case clsVorgangsArt.WARTUNGSAUFTRAG
                    lbl_Vorgangsart.Text = "Wartungsauftrag"
                    lbl_VorgangsNr.Text = myAuftrag.VorgangsNr
                    ' Adds the plant number to the job number; job "4711" with plant "12" shows
                    ' "4711 (Anlage 12)", while the QR code keeps only the job number.
                    lbl_VorgangsNr.Text = lbl_VorgangsNr.Text + " (Anlage " + myAuftrag.WAnlagenNr + ")"
                    Me.QRCode_Vorgangsnummer.Text = myAuftrag.VorgangsNr
                    Me.QRCode_Vorgangsnummer.Visible = True
                    ' Without the flag the plant comes from getWartungsanlage and the extra info
                    ' from getWartAuftrag.
                    If Me.bWWv2Aktiv = False Then
                        Dim myWartungsanlage As cls_Wartungsanlage = clsFunctions.getWartungsanlage(myAuftrag.WAnlagenNr)
                        aktAdresslabels(myWartungsanlage)

                        Dim myWartungsauftrag As cls_WartungAuftrag = clsFunctions.getWartAuftrag(myAuftrag.VorgangsNr)
                        If Not myWartungsauftrag Is Nothing Then
                            lbl_Zusatzinfos.Text = myWartungsauftrag.Info1 + " / " + myWartungsauftrag.Info2 + " / " + myWartungsauftrag.Info3
                        Else
                            lbl_Zusatzinfos.Text = "zug. Wartungsauftrag wurde nicht übertragen"
                        End If
                    Else
                        ' With the flag the plant lookup also takes myAuftrag.Anlagenart, and the
                        ' extra info is read from getRegieauftrag under the same job number.
                        Dim myWartungsanlage As cls_W2Anlage = clsFunctions.getW2Anlage(myAuftrag.WAnlagenNr, myAuftrag.Anlagenart)
                        aktAdresslabels(myWartungsanlage)

                        Dim myWartungsauftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(myAuftrag.VorgangsNr)
                        If Not myWartungsauftrag Is Nothing Then
                            lbl_Zusatzinfos.Text = myWartungsauftrag.Info1 + " / " + myWartungsauftrag.Info2 + " / " + myWartungsauftrag.Info3
                        Else
                            lbl_Zusatzinfos.Text = "zug. Wartungsauftrag wurde nicht übertragen"
                        End If
                    End If

                Case clsVorgangsArt.SONSTIGE
                    lbl_Vorgangsart.Text = "Sonstiges"
                    lbl_VorgangsNr.Text = "-"
                    Me.QRCode_Vorgangsnummer.Text = ""
                    Me.QRCode_Vorgangsnummer.Visible = False
                    ' The parameterless overload always applies, with no record to fetch.
                    aktAdresslabels()
                    lbl_Zusatzinfos.Text = "-"
                Case Else
                    lbl_Vorgangsart.Text = "k.A."
                    lbl_VorgangsNr.Text = "-"
                    Me.QRCode_Vorgangsnummer.Text = ""
                    Me.QRCode_Vorgangsnummer.Visible = False
                    aktAdresslabels()
                    lbl_Zusatzinfos.Text = "-"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills the links from a Regie record: the delivery link carries BauHrAdr, the invoice link
    ''' ProjAdr and the commission link RechAdr, each also stored in the label's Tag for the click
    ''' handlers; the architect link is hidden.
    ''' </summary>
    Private Sub aktAdresslabels(ByVal myRegieauftrag As cls_Regieauftrag)
        If Not myRegieauftrag Is Nothing Then
            Me.llbl_ProjektAdr.Text = "Lieferadresse: " + myRegieauftrag.BauHrAdr
            Me.llbl_ProjektAdr.Tag = myRegieauftrag.BauHrAdr
            Me.llbl_RechnungsAdr.Text = "Rechnungsadresse: " + myRegieauftrag.ProjAdr
            Me.llbl_RechnungsAdr.Tag = myRegieauftrag.ProjAdr
            Me.llbl_BauherrnAdr.Text = "Kommission: " + myRegieauftrag.RechAdr
            Me.llbl_BauherrnAdr.Tag = myRegieauftrag.RechAdr
            Me.llbl_ArchitektenAdr.Visible = False

            ' Kontextmenue einrichten
            Vorgang1.Image = My.Resources.wrench
            Vorgang1.Text = "Zum Regieauftrag '" + myRegieauftrag.ProjNr + "'"
            ' The menu handler takes the text before the first "|" as the kind and the rest as the
            ' number, for example "REGIE|R100" opens the Regie detail for "R100".
            Vorgang1.TagString = "REGIE|" + myRegieauftrag.ProjNr
            ' An empty address hides its menu item; aktAnzeige makes all four visible again before
            ' the next fill, so a hidden item does not stay hidden for another job.
            If myRegieauftrag.BauHrAdr <> "" Then
                Adresse011.Text = "Zur Lieferadresse '" + myRegieauftrag.BauHrAdr + "'"
                Adresse011.TagString = myRegieauftrag.BauHrAdr
            Else
                Adresse011.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If
            If myRegieauftrag.ProjAdr <> "" Then
                Adresse021.Text = "Zur Rechnungsadresse '" + myRegieauftrag.ProjAdr + "'"
                Adresse021.TagString = myRegieauftrag.ProjAdr
            Else
                Adresse021.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If
            If myRegieauftrag.RechAdr <> "" Then
                Adresse031.Text = "Zur Kommissionsadresse '" + myRegieauftrag.RechAdr + "'"
                Adresse031.TagString = myRegieauftrag.RechAdr
            Else
                Adresse031.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If

            ' A Regie record has no fourth address, so the fourth menu item is always hidden here.
            Adresse041.Visible = Janus.Windows.UI.InheritableBoolean.False

            ' The archive and orders commands get the same "REGIE|number" tag as the job command.
            ArchivZuVorgang1.TagString = "REGIE|" + myRegieauftrag.ProjNr
            BestellungenZuVorgang1.TagString = "REGIE|" + myRegieauftrag.ProjNr
        End If
    End Sub

    ''' <summary>
    ''' Fills all four links from a project record, with label text and Tag taken from ProjAdr,
    ''' RechAdr, BauHrAdr and ArchAdr in that order, and points the menu at the project.
    ''' </summary>
    Private Sub aktAdresslabels(ByVal myProjekt As cls_Projekt)
        If Not myProjekt Is Nothing Then
            Me.llbl_ProjektAdr.Text = "Projekt/Lieferadresse: " + myProjekt.ProjAdr
            Me.llbl_ProjektAdr.Tag = myProjekt.ProjAdr
            Me.llbl_RechnungsAdr.Text = "Rechnungsadresse: " + myProjekt.RechAdr
            Me.llbl_RechnungsAdr.Tag = myProjekt.RechAdr
            Me.llbl_BauherrnAdr.Text = "Bauherrnadresse: " + myProjekt.BauHrAdr
            Me.llbl_BauherrnAdr.Tag = myProjekt.BauHrAdr
            Me.llbl_ArchitektenAdr.Text = "Architektenadresse: " + myProjekt.ArchAdr
            Me.llbl_ArchitektenAdr.Tag = myProjekt.ArchAdr

            ' Kontextmenue einrichten
            Vorgang1.Image = My.Resources.houses
            Vorgang1.Text = "Zum Projekt '" + myProjekt.ProjNr + "'"
            ' For example, project "P7" gives the tag "PROJEKT|P7", which the menu handler maps to
            ' the project detail page with number "P7".
            Vorgang1.TagString = "PROJEKT|" + myProjekt.ProjNr
            If myProjekt.ProjAdr <> "" Then
                Adresse011.Text = "Zur Projekt/Lieferadresse '" + myProjekt.ProjAdr + "'"
                Adresse011.TagString = myProjekt.ProjAdr
            Else
                Adresse011.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If
            If myProjekt.RechAdr <> "" Then
                Adresse021.Text = "Zur Rechnungsadresse '" + myProjekt.RechAdr + "'"
                Adresse021.TagString = myProjekt.RechAdr
            Else
                Adresse021.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If
            If myProjekt.BauHrAdr <> "" Then
                Adresse031.Text = "Zur Bauherrnadresse '" + myProjekt.BauHrAdr + "'"
                Adresse031.TagString = myProjekt.BauHrAdr
            Else
                Adresse031.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If
            ' As with the other three addresses, an empty architect address hides its menu item
            ' rather than offering an empty target.
            If myProjekt.ArchAdr <> "" Then
                Adresse041.Text = "Zur Architektenadresse '" + myProjekt.ArchAdr + "'"
                Adresse041.TagString = myProjekt.ArchAdr
            Else
                Adresse041.Visible = Janus.Windows.UI.InheritableBoolean.False
            End If

            ArchivZuVorgang1.TagString = "PROJEKT|" + myProjekt.ProjNr
            BestellungenZuVorgang1.TagString = "PROJEKT|" + myProjekt.ProjNr
        End If
    End Sub

    ''' <summary>
    ''' For a maintenance plant the addresses are shown elsewhere, so only the first link remains,
    ''' disabled with a hint, and all address menu items, the second separator and the address frame
    ''' are hidden.
    ''' </summary>
    Private Sub aktAdresslabels(ByVal myWartungsanlage As cls_Wartungsanlage)
        If Not myWartungsanlage Is Nothing Then

            Me.llbl_ProjektAdr.Text = "Adressen siehe Reiter 'Wartungs-Anlage'."
            Me.llbl_ProjektAdr.Enabled = False
            Me.llbl_RechnungsAdr.Visible = False
            Me.llbl_BauherrnAdr.Visible = False
            Me.llbl_ArchitektenAdr.Visible = False

            ' Kontextmenue einrichten
            Vorgang1.Image = My.Resources.houses
            Vorgang1.Text = "Zur Wartungsanlage '" + myWartungsanlage.AnlagenNr + "'"
            ' The "WANLAGE|" prefix makes the menu handler open the plant detail page with the
            ' plant number.
            Vorgang1.TagString = "WANLAGE|" + myWartungsanlage.AnlagenNr

            Adresse011.Visible = Janus.Windows.UI.InheritableBoolean.False
            Adresse021.Visible = Janus.Windows.UI.InheritableBoolean.False
            Adresse031.Visible = Janus.Windows.UI.InheritableBoolean.False
            Adresse041.Visible = Janus.Windows.UI.InheritableBoolean.False
            Separator2.Visible = Janus.Windows.UI.InheritableBoolean.False

            ArchivZuVorgang1.TagString = "WANLAGE|" + myWartungsanlage.AnlagenNr
            BestellungenZuVorgang1.TagString = "WANLAGE|" + myWartungsanlage.AnlagenNr
            ' Hiding gb_Adressen also hides the docked address frame that link clicks would
            ' otherwise update.
            gb_Adressen.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Same as the cls_Wartungsanlage overload for a plant from getW2Anlage; only the hint names a
    ''' different tab.
    ''' </summary>
    Private Sub aktAdresslabels(ByVal myWartungsanlage As cls_W2Anlage)
        If Not myWartungsanlage Is Nothing Then

            Me.llbl_ProjektAdr.Text = "Adressen siehe Reiter 'Anlagedaten'."
            Me.llbl_ProjektAdr.Enabled = False
            Me.llbl_RechnungsAdr.Visible = False
            Me.llbl_BauherrnAdr.Visible = False
            Me.llbl_ArchitektenAdr.Visible = False

            ' Kontextmenue einrichten
            Vorgang1.Image = My.Resources.houses
            Vorgang1.Text = "Zur Wartungsanlage '" + myWartungsanlage.AnlagenNr + "'"
            Vorgang1.TagString = "WANLAGE|" + myWartungsanlage.AnlagenNr

            Adresse011.Visible = Janus.Windows.UI.InheritableBoolean.False
            Adresse021.Visible = Janus.Windows.UI.InheritableBoolean.False
            Adresse031.Visible = Janus.Windows.UI.InheritableBoolean.False
            Adresse041.Visible = Janus.Windows.UI.InheritableBoolean.False
            Separator2.Visible = Janus.Windows.UI.InheritableBoolean.False

            ArchivZuVorgang1.TagString = "WANLAGE|" + myWartungsanlage.AnlagenNr
            BestellungenZuVorgang1.TagString = "WANLAGE|" + myWartungsanlage.AnlagenNr
            gb_Adressen.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' For jobs without a linked record: disables the first link with a hint, hides the other links
    ''' and the address frame, and disables but_Online; menu commands keep their earlier TagString
    ''' values.
    ''' </summary>
    Private Sub aktAdresslabels()
        Me.llbl_ProjektAdr.Text = "Kein Vorgangsbezug bei manuell angelegten Aufträgen."
        Me.llbl_ProjektAdr.Enabled = False
        Me.llbl_RechnungsAdr.Visible = False
        Me.llbl_BauherrnAdr.Visible = False
        Me.llbl_ArchitektenAdr.Visible = False
        Me.but_Online.Enabled = False
        gb_Adressen.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the address stored in the Tag in the address frame; a Nothing or empty Tag does
    ''' nothing.
    ''' </summary>
    Private Sub llbl_ProjektAdr_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_ProjektAdr.LinkClicked
        If Me.llbl_ProjektAdr.Tag IsNot Nothing Then
            If Me.llbl_ProjektAdr.Tag.ToString <> "" Then
                ' A contact ID above -1 makes the frame open the address with that contact in
                ' focus; -1 or less opens the address alone.
                If myAuftrag.fkAnsprechpartnerIDLieferAdr > -1 Then
                    myAdressControl.SetAdrKrzlFocusAnsprechpartner(Me.llbl_ProjektAdr.Tag.ToString, myAuftrag.fkAnsprechpartnerIDLieferAdr)
                Else
                    myAdressControl.SetAdrKrzl(Me.llbl_ProjektAdr.Tag.ToString)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the delivery link but takes the invoice contact ID from the job.
    ''' </summary>
    Private Sub llbl_RechnungsAdr_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_RechnungsAdr.LinkClicked
        If Me.llbl_RechnungsAdr.Tag IsNot Nothing Then
            If Me.llbl_RechnungsAdr.Tag.ToString <> "" Then
                If myAuftrag.fkAnsprechpartnerIDRechAdr > -1 Then
                    myAdressControl.SetAdrKrzlFocusAnsprechpartner(Me.llbl_RechnungsAdr.Tag.ToString, myAuftrag.fkAnsprechpartnerIDRechAdr)
                Else
                    myAdressControl.SetAdrKrzl(Me.llbl_RechnungsAdr.Tag.ToString)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bauherrn and architect links have no contact ID on the job, so they always open the plain
    ''' address.
    ''' </summary>
    Private Sub llbl_BauherrnAdr_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_BauherrnAdr.LinkClicked
        If Me.llbl_BauherrnAdr.Tag IsNot Nothing Then
            If Me.llbl_BauherrnAdr.Tag.ToString <> "" Then
                myAdressControl.SetAdrKrzl(Me.llbl_BauherrnAdr.Tag.ToString)
            End If
        End If
    End Sub

    Private Sub llbl_ArchitektenAdr_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_ArchitektenAdr.LinkClicked
        If Me.llbl_ArchitektenAdr.Tag IsNot Nothing Then
            If Me.llbl_ArchitektenAdr.Tag.ToString <> "" Then
                myAdressControl.SetAdrKrzl(Me.llbl_ArchitektenAdr.Tag.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns the clicked command into a browser target and a number, then opens a fresh browser for
    ''' that target and releases it again.
    ''' </summary>
    Private Sub Cont_Online_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Online.CommandClick
        ' The fallback target when the key matches none of the cases below; sNr then stays the
        ' full TagString.
        Dim el As clsBrowser.elogintarget = clsBrowser.elogintarget.Adressverwaltung_Uebersicht_03
        Dim sNr As String = e.Command.TagString

        ' Keys are compared in upper case, so the case of a command key does not matter.
        Select Case e.Command.Key.ToUpper
            Case "VORGANG"
                ' The prefix test is upper-case too; a tag with none of the four prefixes keeps
                ' the fallback target and the whole tag as number.
                If e.Command.TagString.ToUpper.StartsWith("PROJEKT") Then
                    el = clsBrowser.elogintarget.Projekt_Detail_07
                    ' Keeps the text after the first "|"; for "PROJEKT|P7" that is "P7", and with
                    ' no "|" IndexOf gives -1, so the whole tag is kept.
                    sNr = sNr.Substring(sNr.IndexOf("|") + 1)
                ElseIf e.Command.TagString.ToUpper.StartsWith("REGIE") Then
                    el = clsBrowser.elogintarget.Regie_Detail_08
                    sNr = sNr.Substring(sNr.IndexOf("|") + 1)
                ElseIf e.Command.TagString.ToUpper.StartsWith("WANLAGE") Then
                    el = clsBrowser.elogintarget.Wartung_Anlage_Detail_05
                    sNr = sNr.Substring(sNr.IndexOf("|") + 1)
                ElseIf e.Command.TagString.ToUpper.StartsWith("WAUFTRAG") Then
                    el = clsBrowser.elogintarget.Wartung_Auftrag_Detail_05
                    sNr = sNr.Substring(sNr.IndexOf("|") + 1)
                End If

            ' Address commands carry the bare address key in their TagString, so sNr is passed on
            ' unchanged.
            Case "ADRESSE01"
                el = clsBrowser.elogintarget.Adresse_Detail_03
            Case "ADRESSE02"
                el = clsBrowser.elogintarget.Adresse_Detail_03
            Case "ADRESSE03"
                el = clsBrowser.elogintarget.Adresse_Detail_03
            Case "ADRESSE04"
                el = clsBrowser.elogintarget.Adresse_Detail_03
            ' The archive and orders commands keep their "KIND|number" tag whole, since only the
            ' VORGANG case strips the prefix.
            Case "ARCHIVZUVORGANG"
                el = clsBrowser.elogintarget.Archiv_ZuVorgang_11
            Case "BESTELLUNGENZUVORGANG"
                el = clsBrowser.elogintarget.Bestellungen_ZuVorgang_11
            Case "AKTIVITÄTENZUVORGANG"
                el = clsBrowser.elogintarget.Aktivitaetenverwaltung_ZuVorgang_12
        End Select

        ' The browser is built on first use with the settings and connector stored by Init.
        If myBrowser Is Nothing Then
            myBrowser = New clsBrowser
            myBrowser.init(objSettings, objConnector)
        End If
        If Not myBrowser Is Nothing Then
            ' The target chosen above and the number go to the browser together; for address
            ' targets the number is the address key.
            myBrowser.openAndNavigateModal(el, sNr)
        End If
        ' Disposing and clearing the field here means each click starts with a new browser.
        myBrowser.Dispose()
        myBrowser = Nothing
        GC.Collect()
        GC.Collect()
        GC.Collect()

    End Sub

    ''' <summary>
    ''' Undoes Init: drops the job and removes and disposes the address frame, so Init must run
    ''' again before the links or menu are used.
    ''' </summary>
    Public Sub DisposeItems()
        Me.myAuftrag = Nothing

        ' Wenn ein OnlineControl geladen wurde, dieses auch wieder entfernen
        If Me.myAdressControl IsNot Nothing Then
            ' The frame is taken out of gb_Adressen before it is disposed, so the group box no
            ' longer holds the disposed control.
            Me.gb_Adressen.Controls.Clear()
            Me.myAdressControl.Dispose()
            Me.myAdressControl = Nothing
        End If
    End Sub

End Class
