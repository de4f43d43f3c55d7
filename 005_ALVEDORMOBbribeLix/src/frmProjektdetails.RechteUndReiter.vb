' Decides which tabs and panels of the project-details form the current user may use, and fills
' each tab with data the first time it is shown. AktualisiereRechte matches restriction text from
' objSettings against the user ID and project number, then enables or disables tabs, panels and
' the value columns of the supplement grid. The two SelectedIndexChanged handlers load tab
' contents lazily and record each load in a Boolean flag, so later visits only switch the view.
' The remaining handlers react to clicks: closing the form, replacing the project photo, showing
' addresses in the address frame and jumping from a supplement to the filtered service
' specification.
Imports Janus.Windows.GridEX
Imports System
Imports System.IO.Ports
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports System.Web
Imports System.Web.Services
Imports C1.Win.C1BarCode
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Math

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.bnMOBForm

Partial Public Class frmProjektdetails
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Objekte und Variablen"

    ' Allgemeine bn-Objekte

    ' Variablen zum Erkennen, für welche Tabs die Daten schon geladen wurden

#End Region 'Objekte und Variablen

#Region "Private Subs"


    ''' <summary>
    ''' Applies the per-module user restrictions to the current project. A module is only checked
    ''' when its Benutzerauswahl setting is 1. Otherwise its controls keep whatever state they
    ''' already have. The value columns of Grid_Nachträge are switched at the end. This must happen
    ''' before the Nachträge tab is first loaded, because that loader fills the value columns only
    ''' when they are visible at that moment.
    ''' </summary>
    Private Sub AktualisiereRechte()

        ' ------------------------------------------------------------------------------------------
        ' Projektauswahl für Leistungsverzeichnis
        ' ------------------------------------------------------------------------------------------
        If objSettings.PROLV_Benutzerauswahl = 1 Then
            ' Starts as denied. A user who is not listed in the restriction text, or who is listed
            ' but not for this project, leaves the tabs disabled.
            Dim mitBenutzerFreigabe As Boolean = False
            ' The restriction text holds one line per user, in the form "USERID:PROJ1;PROJ2". A
            ' line with no colon grants the user every project. For example, the text
            ' "U1:P100;P200" plus a line "U2" enables U1 on P200, U2 on any project, and no one
            ' else.
            Dim bzblock() As String = objSettings.PROLV_Benutzereinschraenkung.Split(vbLf)

            For Each zeile_bzb As String In bzblock
                ' Part 0 is the user ID. Part 1, if present, is the semicolon-separated project
                ' list.
                Dim bzb() As String = zeile_bzb.Split(":")
                If bzb.Length < 1 Then Continue For

                ' User IDs are compared case-insensitively by upper-casing both sides. Only the
                ' first matching line is evaluated, because of the Exit For below, so a later
                ' duplicate line for the same user is ignored.
                If bzb(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                    If bzb.Length > 1 Then
                        Dim bzbp() As String = bzb(1).Split(";")
                        For Each zeile_bzbp As String In bzbp
                            ' Project numbers are also compared case-insensitively. One matching
                            ' entry is enough to grant access.
                            If zeile_bzbp.ToUpper = myProjekt.ProjNr.ToUpper Then
                                mitBenutzerFreigabe = True
                                Exit For
                            End If
                        Next
                    Else
                        ' A user line without a project list grants access regardless of the
                        ' project number.
                        mitBenutzerFreigabe = True
                    End If
                    ' Leaves the loop after the first line for this user, whether or not access
                    ' was granted.
                    Exit For
                End If
            Next

            ' Both the service-specification tab and the supplements tab are controlled by the
            ' same LV restriction.
            If mitBenutzerFreigabe = False Then
                tab_LV.Enabled = False
                tab_Nachträge.Enabled = False
            Else
                tab_LV.Enabled = True
                tab_Nachträge.Enabled = True
            End If
        End If

        ' ------------------------------------------------------------------------------------------
        ' Projektauswahl für Tagesberichte - Berichte Tab
        ' ------------------------------------------------------------------------------------------
        If objSettings.PROTB_Benutzerauswahl = 1 Then
            Dim mitBenutzerFreigabe As Boolean = False
            ' Same line format and matching as the LV block. Here the result controls the
            ' daily-report action tab and its panel.
            Dim bzblock() As String = objSettings.PROTB_Benutzereinschraenkung.Split(vbLf)

            For Each zeile_bzb As String In bzblock
                Dim bzb() As String = zeile_bzb.Split(":")
                If bzb.Length < 1 Then Continue For

                If bzb(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                    If bzb.Length > 1 Then
                        Dim bzbp() As String = bzb(1).Split(";")
                        For Each zeile_bzbp As String In bzbp
                            If zeile_bzbp.ToUpper = myProjekt.ProjNr.ToUpper Then
                                mitBenutzerFreigabe = True
                                Exit For
                            End If
                        Next
                    Else
                        mitBenutzerFreigabe = True
                    End If
                    Exit For
                End If
            Next

            ' For daily reports, a denied user both loses the action tab and has the panel hidden.
            If mitBenutzerFreigabe = False Then
                TabAktion_Tagesberichte.Enabled = False
                Panel_Tagesberichte.Visible = False
            Else
                TabAktion_Tagesberichte.Enabled = True
                Panel_Tagesberichte.Visible = True
            End If
        End If

        ' ------------------------------------------------------------------------------------------
        ' Projektauswahl für Tagesberichte - Aufmass Tab
        ' ------------------------------------------------------------------------------------------
        If objSettings.PROAUFM_Benutzerauswahl = 1 Then
            Dim mitBenutzerFreigabe As Boolean = False
            ' Same line format and matching, applied to the measurement action tab and its panel.
            Dim bzblock() As String = objSettings.PROAUFM_Benutzereinschraenkung.Split(vbLf)

            For Each zeile_bzb As String In bzblock
                Dim bzb() As String = zeile_bzb.Split(":")
                If bzb.Length < 1 Then Continue For

                If bzb(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                    If bzb.Length > 1 Then
                        Dim bzbp() As String = bzb(1).Split(";")
                        For Each zeile_bzbp As String In bzbp
                            If zeile_bzbp.ToUpper = myProjekt.ProjNr.ToUpper Then
                                mitBenutzerFreigabe = True
                                Exit For
                            End If
                        Next
                    Else
                        mitBenutzerFreigabe = True
                    End If
                    Exit For
                End If
            Next

            If mitBenutzerFreigabe = False Then
                TabAktion_Aufmasse.Enabled = False
                Panel_Aufmasse.Visible = False
            Else
                TabAktion_Aufmasse.Enabled = True
                Panel_Aufmasse.Visible = True
            End If
        End If


        ' ------------------------------------------------------------------------------------------
        ' Projektauswahl für allgemeinen Montageaufträge - Dokumentation
        ' ------------------------------------------------------------------------------------------
        If objSettings.MA_Benutzerauswahl = 1 Then
            Dim mitBenutzerFreigabe As Boolean = False
            ' Unlike the other modules, this restriction is a single semicolon-separated list of
            ' user IDs with no per-project part. Listed users get the assembly-order controls on
            ' every project.
            Dim benutzerfreigabe() As String = objSettings.MA_Benutzereinschraenkung.Split(";")

            For Each zeile_bzb As String In benutzerfreigabe
                ' Case-insensitive comparison of user IDs. One match is enough.
                If zeile_bzb.ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                    mitBenutzerFreigabe = True
                    Exit For
                End If
            Next

            If mitBenutzerFreigabe = False Then
                TabAktion_Montageaufträge.Enabled = False
                Panel_MobService.Visible = False
            Else
                TabAktion_Montageaufträge.Enabled = True
                Panel_MobService.Visible = True
            End If
        End If

        ' ------------------------------------------------------------------------------------------
        ' Projektauswahl für Bedarfsmeldung - Dokumentation
        ' ------------------------------------------------------------------------------------------
        If objSettings.BM_Benutzerauswahl = 1 Then
            Dim mitBenutzerFreigabe As Boolean = False
            ' Same line format and per-project matching as the LV block, controlling the
            ' requirement-report tab and its panel.
            Dim bzblock() As String = objSettings.BM_Benutzereinschraenkung.Split(vbLf)

            For Each zeile_bzb As String In bzblock
                Dim bzb() As String = zeile_bzb.Split(":")
                If bzb.Length < 1 Then Continue For

                If bzb(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                    If bzb.Length > 1 Then
                        Dim bzbp() As String = bzb(1).Split(";")
                        For Each zeile_bzbp As String In bzbp
                            If zeile_bzbp.ToUpper = myProjekt.ProjNr.ToUpper Then
                                mitBenutzerFreigabe = True
                                Exit For
                            End If
                        Next
                    Else
                        mitBenutzerFreigabe = True
                    End If
                    Exit For
                End If
            Next

            If mitBenutzerFreigabe = False Then
                TabAktion_Bedarfsmeldung.Enabled = False
                Panel_Bedarfsmeldungen.Visible = False
            Else
                TabAktion_Bedarfsmeldung.Enabled = True
                Panel_Bedarfsmeldungen.Visible = True
            End If
        End If

        ' A PROLV_EPGP setting of 0 hides both monetary columns of the supplement grid. Any other
        ' value shows them.
        If objSettings.PROLV_EPGP = 0 Then
            Grid_Nachträge.Cols("WertAngebot").Visible = False
            Grid_Nachträge.Cols("WertAufmass").Visible = False
        Else
            Grid_Nachträge.Cols("WertAngebot").Visible = True
            Grid_Nachträge.Cols("WertAufmass").Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Loads each tab lazily on its first selection. Each bN flag is set once the tab has been
    ''' loaded, so later selections only switch the view. The flags are never reset here. The same
    ''' flags are shared with the click handlers, which check b1Adressen before acting.
    ''' </summary>
    Private Sub TabControl_Projektdetails_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl_Projektdetails.SelectedIndexChanged

        Select Case TabControl_Projektdetails.SelectedTab.Name
            Case "tab_Aktionen"
                If b0Aktionen = False Then
                    ' The actions tab is filled by a background worker. The flag is set right
                    ' after the start, so reselecting the tab while the worker runs does not start
                    ' it a second time.
                    bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()
                    b0Aktionen = True
                End If
            Case "tab_Adresse"
                If b1Adressen = False Then
                    ' Adressen ergänzen
                    Dim projektAdressen As List(Of cls_ProjektAdresse) = clsFunctions.getProjektAdressen(myProjekt.ProjNr)
                    If Not projektAdressen Is Nothing Then
                        ' This grid has its rows cleared down to 0, so data rows are indexed from
                        ' 0 and r starts at 0 to match.
                        Grid_AdressenZusatz.Rows.Count = 0
                        Dim r As Integer = 0
                        For Each p As cls_ProjektAdresse In projektAdressen
                            Dim row As Row = Grid_AdressenZusatz.Rows.Add()
                            row.Height = 1.3 * Grid_Nachträge.Rows.DefaultSize
                            ' Füllen
                            Grid_AdressenZusatz.SetData(r, "AdressId", p.AdressId)
                            Grid_AdressenZusatz.SetData(r, "Bemerkung", p.Bemerkung)
                            Grid_AdressenZusatz.SetData(r, "AdrNrGes", p.AdrNrGes)
                            r = r + 1
                        Next

                        If projektAdressen.Count = 0 Then
                            Grid_AdressenZusatz.Visible = False
                        End If
                    Else
                        Grid_AdressenZusatz.Visible = False
                    End If
                    b1Adressen = True
                End If
            Case "tab_Bemerkungen"
                ' Projektbemerkungen 
                If b2Bemerkungen = False Then
                    Dim a_string As String = ""
                    ' Fetches the project info of type "B" for the remarks tab.
                    Dim a_projektInfo As cls_ProjektInfo = clsFunctions.getProjektInfo(myProjekt.ProjNr, "B")
                    If Not a_projektInfo Is Nothing Then
                        a_string = a_projektInfo.Info
                        If a_string <> "" Then
                            ' Text beginning with the RTF header "{\rtf1" is assigned as rich
                            ' text. Anything else is shown as plain text.
                            If a_string.StartsWith("{\rtf1") Then        ' controls Rtf mit Rich-Text
                                RTF_Bemerkungen.Rtf = a_string
                            Else
                                RTF_Bemerkungen.Text = a_string
                            End If
                        Else
                            ' An empty info text and a missing info record produce the same
                            ' placeholder message.
                            RTF_Bemerkungen.Text = vbCrLf + vbCrLf + "Zu diesem Projekt sind keine Bemerkungen vorhanden. " + vbCrLf +
                                "In alvedor-ixviLin.net finden Sie die Projektbemerkungen in der Projektverwaltung, im Bereich 'Projekt-Infos' hinter dem Schalter 'Bemerkungen'."
                        End If
                    Else
                        RTF_Bemerkungen.Text = vbCrLf + vbCrLf + "Zu diesem Projekt sind keine Bemerkungen vorhanden. " + vbCrLf +
                                "In alvedor-ixviLin.net finden Sie die Projektbemerkungen in der Projektverwaltung, im Bereich 'Projekt-Infos' hinter dem Schalter 'Bemerkungen'."
                    End If
                    b2Bemerkungen = True
                End If
            Case "tab_LV"
                If b3LV = False Then
                    ' The -1 argument is passed through to getProjektPositionen unchanged. The
                    ' resulting positions are handed to the control together with the project.
                    Dim vorhandenePositionen As cls_Positionen = clsFunctions.getProjektPositionen(myProjekt.ProjNr, -1)

                    ' The control is initialized in a fixed order: connector first, then project
                    ' data, then the display.
                    Ctrl_Leistungsverzeichnis1.InitConnector(objSettings, objConnector, Me)
                    Ctrl_Leistungsverzeichnis1.InitProjekt(myProjekt, vorhandenePositionen)
                    Ctrl_Leistungsverzeichnis1.InitialisiereAnzeige()
                    b3LV = True
                End If

            Case "tab_Nachträge"
                If b4Nachträge = False Then
                    ' Projektnachträge aufrufen
                    Dim nachtraege As List(Of cls_ProjektNachtrag) = clsFunctions.getProjektNachträge(myProjekt.ProjNr)

                    If Not nachtraege Is Nothing Then
                        ' Redraw is switched off during the bulk fill and switched on again at the
                        ' end, so the grid is repainted once instead of once per row.
                        Grid_Nachträge.Redraw = False
                        ' Rows.Count = 1 keeps only the header row 0, which is why the data index
                        ' r starts at 1 here.
                        Grid_Nachträge.Rows.Count = 1
                        ' Schrift
                        Grid_Nachträge.Font = New Font(Grid_Nachträge.Font.FontFamily, objSettings.GridUebFontSize)

                        Dim r As Integer = 1
                        For Each p As cls_ProjektNachtrag In nachtraege
                            Dim row As Row = Grid_Nachträge.Rows.Add()
                            row.Height = 1.5 * Grid_Nachträge.Rows.DefaultSize
                            ' Füllen
                            Grid_Nachträge.SetData(r, "ProjNachtragID", p.ProjNachtragID)
                            Grid_Nachträge.SetData(r, "Nachtrag", p.Nachtrag)
                            Grid_Nachträge.SetData(r, "Bemerkung", p.Bemerkung)
                            Grid_Nachträge.SetData(r, "Hinweis", p.Hinweis)
                            ' The offer value is computed only when the column is visible. This
                            ' depends on the column visibility set by AktualisiereRechte.
                            If Grid_Nachträge.Cols("WertAngebot").Visible = True Then
                                Grid_Nachträge.SetData(r, "WertAngebot", NachtragWert(1, p.Nachtrag))
                            End If
                            Dim sta As String = ""
                            ' Maps the status code to its label: -1 commissioned, 0 recorded, 1
                            ' offered, 2 rejected. Any other code is shown as "Status: n". Only
                            ' commissioned supplements get a commission date and a measured value.
                            Select Case p.Status
                                Case -1
                                    sta = "beauftragt"
                                    Grid_Nachträge.SetData(r, "Beauftragt", p.Datumbeauftragt.ToString("dd.MM.yyyy"))
                                    If Grid_Nachträge.Cols("WertAufmass").Visible = True Then
                                        ' The first argument of NachtragWert selects the value: 1
                                        ' fills the offer column, 2 fills the measured-value
                                        ' column.
                                        Grid_Nachträge.SetData(r, "WertAufmass", NachtragWert(2, p.Nachtrag))
                                    End If
                                Case 0
                                    sta = "erfasst"
                                Case 1
                                    sta = "angeboten"
                                Case 2
                                    sta = "abgelehnt"
                                Case Else
                                    sta = "Status: " & p.Status.ToString
                            End Select
                            Grid_Nachträge.SetData(r, "Status", sta)
                            ' The recorded column combines the date and the recording user. For
                            ' example, a supplement recorded by U1 shows "05.03.2024 (U1)".
                            Grid_Nachträge.SetData(r, "Erfasst", p.DatumErfasst.ToString("dd.MM.yyyy") & " (" & p.UserErfasst & ")")

                            r = r + 1
                        Next
                    End If
                    ' More than one row means at least one supplement row exists below the header.
                    If Grid_Nachträge.Rows.Count > 1 Then
                        lbl_NachtragErklärungen.Text = "Doppelklick auf einen Nachtrag um dessen Leistungsverzeichnis zu sehen"
                    Else
                        lbl_NachtragErklärungen.Text = "Es sind keine Nachträge vorhanden"
                    End If

                    ' Automatic column and row sizing is applied only when the matching grid
                    ' setting is 1.
                    If objSettings.GridUebAutoSizeCol = 1 Then Grid_Nachträge.AutoSizeCols()
                    If objSettings.GridUebAutoSizeRow = 1 Then Grid_Nachträge.AutoSizeRows()
                    Grid_Nachträge.Redraw = True
                    b4Nachträge = True
                End If
            Case "tab_Baustellenlager"
                If b5Baustellenlager = False Then
                    ' Shows a wait cursor and a busy status, and calls DoEvents so they are
                    ' painted before the synchronous load blocks the UI thread.
                    Me.Cursor = Cursors.WaitCursor
                    Me.bnStatusProgressText = "Lade Baustellenlager"
                    Me.bnStatusProgress = enuStatusProgress.enuProgressInUse
                    Application.DoEvents()
                    ' The warehouse bookings are loaded before the control is initialized, then
                    ' passed to it through InitProjekt.
                    Dim baustellenlagerbuchungen As List(Of cls_ProjektBstLagerBuchungUndBeleg) = clsFunctions.getProjektBstLagerBuchungUndBeleg(myProjekt.ProjNr)

                    Ctrl_Baustellenlager1.InitConnector(objSettings, objConnector, Me)
                    Ctrl_Baustellenlager1.InitProjekt(myProjekt, baustellenlagerbuchungen)
                    Ctrl_Baustellenlager1.InitialisiereAnzeige()
                    b5Baustellenlager = True

                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = enuStatusProgress.enuProgressDone
                    Application.DoEvents()
                End If
            Case "tab_Pinnwand"
                If b6Pinnwand = False Then
                    'Pinwand initialisieren
                    Ctrl_Pinnwand1.InitConnector(objSettings, objConnector, Me)
                    Ctrl_Pinnwand1.InitVorgangProjekt(myProjekt)

                    Me.Cursor = Cursors.WaitCursor
                    Me.bnStatusProgressText = "Pinnwand online"
                    Me.bnStatusProgress = enuStatusProgress.enuProgressInUse
                    Application.DoEvents()

                    Ctrl_Pinnwand1.aktualisiereBuboKopfOnline()

                    b6Pinnwand = True

                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = enuStatusProgress.enuProgressDone
                    Application.DoEvents()
                End If
            Case "tab_Projektstand"
                If b7Projektstand = False Then

                    Me.Cursor = Cursors.WaitCursor
                    Me.bnStatusProgressText = "Lade Projektstand"
                    Me.bnStatusProgress = enuStatusProgress.enuProgressInUse
                    Application.DoEvents()

                    ' wurde übernommen aus meinProjekt_NachPositionÜbernehmen
                    CtrlProjektBegleitkalkulationZeit1.InitConnector(objSettings, objConnector)
                    ' The time-tracking control receives both the project and
                    ' myProjektAustauschinfo before its overview is refreshed.
                    CtrlProjektBegleitkalkulationZeit1.InitProjekt(myProjekt, myProjektAustauschinfo)
                    CtrlProjektBegleitkalkulationZeit1.AktualisiereZeitÜbersicht()

                    b7Projektstand = True

                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = enuStatusProgress.enuProgressDone
                    Application.DoEvents()
                End If
            Case "tab_Projektmappe"
                If b8Projektmappe = False Then
                    ' Nothing is loaded for this tab. The flag only records that it has been
                    ' visited.
                    b8Projektmappe = True
                End If

            Case "tab_Projekt"
                If b9Projekt = False Then
                    ' Nichts zu tun! Das Tab ist bereits initialisiert

                    b9Projekt = True
                End If
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Lazily loads the measurement overview of the inner project-status tab control on its first
    ''' selection. The overview sub-tab needs no action here because it is filled when the outer
    ''' tab_Projektstand is first shown.
    ''' </summary>
    Private Sub TabControl_Projektstand_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl_Projektstand.SelectedIndexChanged

        Select Case TabControl_Projektstand.SelectedTab.Name
            Case "TabProjektstand_Übersicht"
            Case "TabProjektstand_Aufmasse"
                ' Initialisieren
                If b7ProjektstandTab2Aufmasse = False Then
                    Me.Cursor = Cursors.WaitCursor
                    Me.bnStatusProgressText = "Lade Aufmass-Übersicht"
                    Me.bnStatusProgress = enuStatusProgress.enuProgressInUse
                    Application.DoEvents()
                    CtrlProjektBegleitkalkulationAufmassÜbersicht1.InitConnector(objSettings, objConnector)
                    CtrlProjektBegleitkalkulationAufmassÜbersicht1.InitProjekt(myProjekt, myProjektAustauschinfo)

                    CtrlProjektBegleitkalkulationAufmassÜbersicht1.aktualisiereAufmassÜbersicht()

                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = enuStatusProgress.enuProgressDone
                    Application.DoEvents()

                    ' The flag is set only after a successful load. If the refresh throws, the
                    ' next selection tries again.
                    b7ProjektstandTab2Aufmasse = True
                End If
            Case Else
        End Select

    End Sub


    ''' <summary>
    ''' Closes the form, then reopens the project overview for the same project when the form was
    ''' opened with the parameter flag checked below.
    ''' </summary>
    Private Sub but_Schliessen_Click(sender As Object, e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()

        ' ist dieses Projekt aus der Projektübersicht aufgerufen worden?
        If Not Param1 Is Nothing Then
            ' The check is case-insensitive because Param1 is upper-cased before Contains. The
            ' flag may appear anywhere in Param1.
            If Param1.ToUpper.Contains("PROJEKTUEB=TRUE") Then
                frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmProjektuebersicht, myProjekt.ProjNr, "", -1, -1)
            End If
        End If

    End Sub

    Private Sub pb_ProjektBild_DoubleClick(sender As Object, e As System.EventArgs) Handles pb_ProjektBild.DoubleClick
        ' The Using block disposes the capture dialog after it closes. Nothing changes unless a
        ' photo was actually taken.
        Using f As New frmPhotoCapture(objSettings, objConnector, 0)
            f.ShowDialog()
            If f.PhotoShot Then
                ' reset image
                pb_ProjektBild.Image = Nothing

                Application.DoEvents()
                System.Threading.Thread.Sleep(250)

                clsFunctions.setProjektBild(myProjekt.ProjNr, f.PhotoFile)
                Application.DoEvents()
                pb_ProjektBild.Image = clsFunctions.getProjektBild(myProjekt.ProjNr)
            End If
        End Using
    End Sub


    Private Sub lbl_Datenstand_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbl_Datenstand.LinkClicked
        ' Reuses the refresh button handler and passes Nothing for sender and e, so that handler
        ' must not depend on its arguments.
        but_ProjektAktualisieren_Click(Nothing, Nothing)
    End Sub


    Private Sub llbl_ProjAdr_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_ProjAdr.LinkClicked
        ' Each address link passes the matching address short code of the project to the shared
        ' address frame.
        ctrlAdressframe.SetAdrKrzl(myProjekt.ProjAdr)
    End Sub

    Private Sub llbl_RechAdr_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_RechAdr.LinkClicked
        ctrlAdressframe.SetAdrKrzl(myProjekt.RechAdr)
    End Sub

    Private Sub llbl_Bauherr_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_Bauherr.LinkClicked
        ctrlAdressframe.SetAdrKrzl(myProjekt.BauHrAdr)
    End Sub

    Private Sub llbl_Architekt_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_Architekt.LinkClicked
        ctrlAdressframe.SetAdrKrzl(myProjekt.ArchAdr)
    End Sub

    Private Sub Grid_AdressenZusatz_Click(sender As Object, e As System.EventArgs) Handles Grid_AdressenZusatz.Click
        ' Adresse übertragen
        If b1Adressen = False Then Return
        If Grid_AdressenZusatz.RowSel >= 0 Then
            ' The grid stores the full address number in AdrNrGes, and that value is passed to the
            ' address frame as the short code.
            Dim krzl As String = Grid_AdressenZusatz.GetData(Grid_AdressenZusatz.RowSel, "AdrNrGes").ToString
            ctrlAdressframe.SetAdrKrzl(krzl)
        End If
    End Sub

    Private Sub Grid_Nachträge_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid_Nachträge.DoubleClick
        ' Auswahl eines Nachtrags
        If Grid_Nachträge.RowSel > 0 Then
            Dim an As Integer = -1
            an = Integer.Parse(Grid_Nachträge.GetData(Grid_Nachträge.RowSel, "Nachtrag").ToString)

            If an > 0 Then
                ' Only supplement numbers above 0 trigger the jump. The tab at index 3 is selected
                ' and DoEvents lets the tab change be processed before the filter for this
                ' supplement is set on the service-specification control.
                TabControl_Projektdetails.SelectedIndex = 3
                Application.DoEvents()

                Ctrl_Leistungsverzeichnis1.SetFilterNachtrag(an)
            End If
        End If
    End Sub


#End Region 'Private Subs

End Class
