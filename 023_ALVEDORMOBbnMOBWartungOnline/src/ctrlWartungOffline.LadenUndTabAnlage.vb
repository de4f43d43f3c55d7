' Fills the installation tab of the offline maintenance control with data fetched by installation
' number. The constructor stores the number, settings and connector. The Load handler fetches the
' installation and its contracts, enables the tab only when an installation exists, and then fills
' the fields without fetching again. clearDaten switches to a new number and drops the cached
' installation data, so the next Aktualisiere_Tab_Anlage fetches again because the installation is
' Nothing. Aktualisiere_Tab_Anlage also turns markers in the remarks into clickable label links
' and builds a contract status text from the first contract.
Imports ALVEDOR.MOB.melriTix.clsFileSystemHandler
Imports ALVEDOR.MOB.melriTix
Imports System.Data.OleDb
Imports ALVEDOR.MOB.melriTix.clsStatusLogger
Imports C1.Win.C1BarCode
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.bnMOBButtons.ctrlEnterMultilineText
Imports ALVEDOR.MOB.bnMOBAdressOnline.frmAdresseQuick
Imports ALVEDOR.MOB.melriTix.clsUmlaute
Imports ALVEDOR.MOB.bnMOBForm.frmSearchData
Imports ALVEDOR.MOB.melriTix.clsSessionContext

Partial Public Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

#Region "Constructor und Load-Proc"

#Region "Eigenschaften"
    Private AnlagenNr As String = ""                     'Enthält die Anlagennummer der aktuellen Anlage
    Private Montageauftragsnummer As String = ""         'Enthält die Montageauftragsnummer vom bestehenden MA, falls zu Grunde liegt, ansonsten empty
#End Region

#Region "New"
    ''' <summary>
    ''' Only stores its arguments; nothing is fetched until the Load event.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        AnlagenNr = sAnlagenNr
        Montageauftragsnummer = sMontageauftragsnummer

    End Sub
#End Region

#Region "Load"
    Private Sub ctrlWartungOffline_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Both results are cached in fields shared with Aktualisiere_Tab_Anlage, which reuses them
        ' instead of fetching again when passed False.
        myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
        myWartungVerträge = clsFunctions.getWartVerträge(AnlagenNr)

        If myWartungsanlage Is Nothing Then
            Tab_Wartung.Enabled = False
            but_Aktualisieren.Enabled = True
            Exit Sub
        Else
            Tab_Wartung.Enabled = True
            but_Aktualisieren.Enabled = True

            ' False shows the data just fetched as it is, so no second fetch happens.
            Aktualisiere_Tab_Anlage(False)
        End If


    End Sub
#End Region

#End Region

#Region "Event: Anlagedaten_TauschAnlagenverknuepfung"
#End Region

#Region "Sub Clear_Daten(ByVal AnlagenNr As string)"
    ''' <summary>
    ''' Resets state only; the displayed fields keep their old values until Aktualisiere_Tab_Anlage
    ''' runs.
    ''' </summary>
    Public Sub clearDaten(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String)
        AnlagenNr = sAnlagenNr
        Montageauftragsnummer = sMontageauftragsnummer

        ' myWartungsanlage is cleared as well, so a following Aktualisiere_Tab_Anlage(False) loads
        ' the installation for the new number.
        myWartungsanlage = Nothing
        myWartungAufträge = Nothing
        myWartungMessdatenEbenen = Nothing
        myWartungMessdaten = Nothing
        myWartungGeräteEbenen = Nothing
        myWartungGeräte = Nothing
        myWartungVerträge = Nothing
    End Sub
#End Region

#Region "Sub Aktualisiere_Tab_Anlage"
    ''' <summary>
    ''' With True the installation and contracts are fetched anew; with False they are fetched only
    ''' when no installation is cached. If the installation is still Nothing afterwards, the fields
    ''' are left unchanged.
    ''' </summary>
    Public Sub Aktualisiere_Tab_Anlage(ByVal VorherNeuLaden As Boolean)

        If VorherNeuLaden Then
            myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
            myWartungVerträge = clsFunctions.getWartVerträge(AnlagenNr)
        End If

        If myWartungsanlage Is Nothing Then
            myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
            myWartungVerträge = clsFunctions.getWartVerträge(AnlagenNr)
        End If

        If myWartungsanlage Is Nothing = False Then
            tb_AnlagenNr.Text = myWartungsanlage.AnlagenNr
            tb_AnlagenBezeichnung.Text = myWartungsanlage.Bezeichnung
            tb_AnlagenSelekt.Text = myWartungsanlage.Selekt
            tb_AnlagenArt.Text = myWartungsanlage.Brennstoffart
            ' Line feeds become CR LF so the multiline text boxes show the breaks.
            tb_AnlagenOrt.Text = myWartungsanlage.AnlagenOrt.Replace(vbLf, vbCrLf)
            tb_AnlagenBemerkungen.Text = myWartungsanlage.Bemerkungen.Replace(vbLf, vbCrLf)

            Try
                ' The label is reset first so links from a previous installation do not remain
                ' when the new remarks have none.
                llbl_AnlagenbemerkungLinks.Links.Clear()
                llbl_AnlagenbemerkungLinks.Text = ""
                llbl_AnlagenbemerkungLinks.Enabled = False

                Dim sAnlagenBemerkung As String = myWartungsanlage.Bemerkungen
                If sAnlagenBemerkung.Contains("{@HTML:") Then
                    Dim i As Integer = 0
                    ' i is the scan position. Each pass moves it past either a closing brace or
                    ' the seven-character marker, so the loop ends.
                    While sAnlagenBemerkung.Substring(i).Contains("{@HTML:")
                        Dim istartHtml As Integer = sAnlagenBemerkung.IndexOf("{@HTML:", i)
                        ' The closing brace is searched from the marker, so a "}" before the
                        ' marker is not taken as its end.
                        Dim iEndHtml As Integer = sAnlagenBemerkung.IndexOf("}", istartHtml)

                        ' IndexOf returns -1 when no brace follows, which fails this test; then
                        ' only the marker is skipped.
                        If iEndHtml > istartHtml Then
                            Dim sHtml As String = sAnlagenBemerkung.Substring(istartHtml, iEndHtml - istartHtml + 1)
                            ' Drops the seven-character marker and the closing brace, e.g.
                            ' '{@HTML:xxxx=Plan|yyyy=doc}' yields 'xxxx=Plan|yyyy=doc'.
                            Dim sHtmlValue As String = sHtml.Substring(7, sHtml.Length - 8)
                            If sHtmlValue.Contains("|") Then
                                ' Only the first two fields are used; any further '|' parts are
                                ' ignored.
                                Dim sUrlFields() As String = sHtmlValue.Split("|"c)

                                Dim sFeldName As String = sUrlFields(0)
                                Dim sLink As String = sUrlFields(1)
                                If sFeldName.Contains("=") And sLink.Contains("=") Then
                                    ' The first five characters of each field are skipped, so
                                    ' 'xxxx=Plan' gives 'Plan' and 'yyyy=doc' gives 'doc'. A field
                                    ' shorter than five characters throws and lands in the Catch.
                                    Dim sName As String = sFeldName.Substring(5)
                                    Dim sUrl As String = sLink.Substring(5)

                                    ' Link ranges are character offsets into the label text. For
                                    ' example, with 'Plan' already shown, a second name 'Foto'
                                    ' starts at 4 + 3 = 7, after the ' / ' separator.
                                    Dim iStartLink As Integer = llbl_AnlagenbemerkungLinks.Text.Length
                                    If llbl_AnlagenbemerkungLinks.Text.Length > 0 Then
                                        llbl_AnlagenbemerkungLinks.Text &= " / "
                                        iStartLink += 3
                                    End If
                                    llbl_AnlagenbemerkungLinks.Text &= sName
                                    ' The part after the name is stored as the link's data; only
                                    ' the name is visible.
                                    llbl_AnlagenbemerkungLinks.Links.Add(iStartLink, sName.Length, sUrl)
                                End If
                            End If
                            i = iEndHtml + 1
                        Else
                            i = istartHtml + 7
                        End If
                    End While

                    ' Markers without '|' or '=' add no link, so the label is cleared when none
                    ' was valid.
                    If llbl_AnlagenbemerkungLinks.Links.Count > 0 Then
                        llbl_AnlagenbemerkungLinks.Enabled = True
                    Else
                        llbl_AnlagenbemerkungLinks.Text = ""
                        llbl_AnlagenbemerkungLinks.Enabled = False
                    End If
                Else
                    llbl_AnlagenbemerkungLinks.Links.Clear()
                    llbl_AnlagenbemerkungLinks.Text = ""
                    llbl_AnlagenbemerkungLinks.Enabled = False
                End If

            Catch ex As Exception
                ' A parsing failure is shown as the label text, and the remaining fields are still
                ' filled.
                llbl_AnlagenbemerkungLinks.Text = ex.Message
                llbl_AnlagenbemerkungLinks.Enabled = False
            End Try

            Dim sVertragsstatus As String = "kein Vertrag vorhanden"
            If myWartungVerträge Is Nothing = False Then
                If myWartungVerträge.Count > 0 Then
                    sVertragsstatus = "Vertrag vorhanden."

                    ' Only the first contract in the list decides the status.
                    If myWartungVerträge.Item(0).VertragZurueck = 1 Then
                        ' The comparison is strict, so a contract beginning today counts as not
                        ' yet started.
                        If myWartungVerträge.Item(0).Beginn < Date.Today Then
                            ' Date.MinValue as the end date is treated as open-ended.
                            If myWartungVerträge.Item(0).Ende = Date.MinValue Or myWartungVerträge.Item(0).Ende > Date.Today Then
                                sVertragsstatus = "Vertrag vorhanden und aktiv, (Nr.: " & myWartungVerträge.Item(0).Nummer & " mit Beginn " & myWartungVerträge.Item(0).Beginn.ToString("dd.MM.yyyy") & ")."
                            Else
                                sVertragsstatus = "Vertrag beendet, (Nr.: " & myWartungVerträge.Item(0).Nummer & " mit Beginn " & myWartungVerträge.Item(0).Beginn.ToString("dd.MM.yyyy") & " und Ende " & myWartungVerträge.Item(0).Ende.ToString("dd.MM.yyyy") & ")."
                            End If
                        Else
                            sVertragsstatus = "Vertrag angeboten und beauftragt, Vertragsbeginn noch nicht erreicht (Nr.: " & myWartungVerträge.Item(0).Nummer & " mit Beginn " & myWartungVerträge.Item(0).Beginn.ToString("dd.MM.yyyy") & ")."
                        End If
                    Else
                        ' Whether or not the begin date has passed, the same
                        ' offered-but-not-returned text is used.
                        If myWartungVerträge.Item(0).Beginn < Date.Today Then
                            sVertragsstatus = "Vertrag angeboten (Nr.: " & myWartungVerträge.Item(0).Nummer & " mit Beginn " & myWartungVerträge.Item(0).Beginn.ToString("dd.MM.yyyy") & ") aber noch nicht zurück."
                        Else
                            sVertragsstatus = "Vertrag angeboten (Nr.: " & myWartungVerträge.Item(0).Nummer & " mit Beginn " & myWartungVerträge.Item(0).Beginn.ToString("dd.MM.yyyy") & ") aber noch nicht zurück."
                        End If
                    End If
                End If
            End If
            ' With no contract list or an empty one, the default text remains.
            tb_AnlagenVertragsstatus.Text = sVertragsstatus
        End If
    End Sub
#End Region

End Class
