Imports System.IO
Imports System.Xml.Serialization
Imports System.Web



''' <summary>
''' Dialog that gets a partner's IDS entry URL through one of two web service clients and passes the
''' user's login to a relay service. It opens the returned HTML page in the system browser and polls
''' until a shopping basket comes back, then turns the basket positions into oArtikelliste. The
''' constructor loads the stored login, init picks the service pair and may start at once,
''' but_Start_Click sends the request and opens the page, and timer_Polling_Tick polls, converts the
''' basket and closes the form.
''' </summary>
Public Class frmIDSAufruf
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' The firm and user IDs in these settings are sent with every relay request in
    ''' but_Start_Click.
    ''' </summary>
    Friend objSettings As bnMOBBasis.clsSettings
    Friend objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' Result of the dialog. It stays Nothing until a basket has been received. Each received
    ''' basket replaces it with a new list, which may be empty, so Nothing after closing means no
    ''' basket was taken over.
    ''' </summary>
    Public oArtikelliste As List(Of bnMOBBasis.cls_ArtikelAuswahl) = Nothing
    ''' <summary>
    ''' KatZ of this catalogue is the suffix of the stored login key, the Bereich of every created
    ''' article and the prefix of its Schluessel.
    ''' </summary>
    Private AktuellerKatalog As bnMobBasis.cls_Katalog
    ''' <summary>
    ''' Set by init and sent only when the article search checkbox is ticked.
    ''' </summary>
    Private IDSSearchTerm As String = ""

    ''' <summary>
    ''' First service pair, set by the first init overload. but_Start_Click uses this pair whenever
    ''' both of its parts are set, even if the second pair is also set.
    ''' </summary>
    Private myWSKWPanw As wsanwenderindividuelleauskuenfte.AnwenderIndividuelleAuskuenfte = Nothing
    Private myKWPIDSArgument As wsanwenderindividuelleauskuenfte.GetIndividuelleAuskunft = Nothing

    ''' <summary>
    ''' Second service pair, used only when the first pair is incomplete. but_Start_Click may change
    ''' its Prozesscode and version fields during fallback retries, and those values stay for later
    ''' clicks.
    ''' </summary>
    Private myWSITEKanw As wsanwenderindividuelleauskuenfteSHKGH20.anwenderIndividuelleAuskuenfteService = Nothing
    Private myITEKIDSArgument As wsanwenderindividuelleauskuenfteSHKGH20.GetIndividuelleAuskunft = Nothing





    ''' <summary>
    ''' The relay call in but_Start_Click overwrites these defaults. A polling value of 10000 ms
    ''' becomes a countdown of 10 ticks.
    ''' </summary>
    Private myPollingMS As Integer = 10000
    Private iTimerValueSeconds As Integer = 10
    ''' <summary>
    ''' myRequestID and myRequestPass identify the pending request at the relay service in every
    ''' poll. The value -1 means no request has been issued yet.
    ''' </summary>
    Private myRequestID As Integer = -1
    Private myRequestPass As String = ""
    ''' <summary>
    ''' HTML page returned by the relay service. It is written to a temp file and opened in the
    ''' browser.
    ''' </summary>
    Private myRequestHTML As String = ""

    ''' <summary>
    ''' Shows the catalogue and fills the login fields from the settings stored for this catalogue
    ''' before init is called.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings,
                   ByRef myObjConnector As bnMOBBasis.clsConnector,
                   ByVal oKatalog As bnMOBBasis.cls_Katalog)

        MyBase.New()


        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        AktuellerKatalog = oKatalog



        lbl_Katalog.Text = oKatalog.KatZ

        ' Errors while reading the stored settings are swallowed, so the form still opens with
        ' empty or designer-default fields.
        Try

            Dim sIDSZugangsdaten As String = ""
            ' The record is stored per catalogue as "Kundennummer|Benutzername|hex-encoded
            ' password", the same format but_Start_Click writes.
            sIDSZugangsdaten = bnMOBBasis.clsFunctions.getGrdFeld("IDS-" & AktuellerKatalog.KatZ).GrdInhalt

            ' An empty record means the login was not remembered, so all fields are cleared and
            ' the remember box is unticked.
            If sIDSZugangsdaten = "" Then
                tb_Benutzername.Text = ""
                tb_Kundennummer.Text = ""
                tb_Passwort.Text = ""
                cb_ZugangsdatenMerken.Checked = False
            Else

                Dim split As String() = sIDSZugangsdaten.Split(New Char() {"|"c})

                ' A record with fewer than three parts leaves the fields as they are. Parts beyond
                ' the third are ignored.
                If split.Length < 3 Then
                Else
                    tb_Kundennummer.Text = split(0)
                    tb_Benutzername.Text = split(1)
                    ' Decoding uses the same key and the same Crypt routine as the encoding in
                    ' but_Start_Click, so both must stay in step.
                    tb_Passwort.Text = Crypt(split(2), "sIfnvdG39Df", False)
                End If

            End If

            Dim sAuto As String = ""
            ' A global flag shared by all catalogues. Only "1" ticks the checkbox; any other value
            ' leaves it as designed.
            sAuto = bnMOBBasis.clsFunctions.getGrdFeld("IDS-AufrufAuto").GrdInhalt

            If sAuto = "1" Then
                cb_AufrufAutomatik.Checked = True
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Registers the first service client and its request argument, shows the company ID and sets
    ''' the search mode. It always returns True.
    ''' </summary>
    Public Function init(ByRef oIDSService As wsanwenderindividuelleauskuenfte.AnwenderIndividuelleAuskuenfte,
                         ByVal oIDSArgument As wsanwenderindividuelleauskuenfte.GetIndividuelleAuskunft,
                         Optional ByVal SearchTerm As String = "") As Boolean

        Dim bRC As Boolean = True

        myWSKWPanw = oIDSService
        myKWPIDSArgument = oIDSArgument
        lbl_UnternehmensID.Text = oIDSArgument.UnternehmensID.ToString

        ' A non-empty search term switches to article search, which but_Start_Click sends to
        ' IDSArtikelsuche instead of the basket request.
        If SearchTerm <> "" Then
            IDSSearchTerm = SearchTerm
            lbl_IDSArtikelsucheSearchterm.Text = SearchTerm
            cb_IDSArtikelsuche.Checked = True
        Else
            IDSSearchTerm = ""
            lbl_IDSArtikelsucheSearchterm.Text = "-"
            cb_IDSArtikelsuche.Checked = False
        End If


        ' Auto start needs the checkbox, a user name or a customer number, and a password. The
        ' handler ignores its sender and event arguments, so Nothing is passed for both.
        If cb_AufrufAutomatik.Checked = True Then
            If tb_Benutzername.Text <> "" Or tb_Kundennummer.Text <> "" Then
                If tb_Passwort.Text <> "" Then
                    Me.but_Start_Click(Nothing, Nothing)
                End If
            End If
        End If


        Return bRC

    End Function

    ''' <summary>
    ''' Same as the other overload, but for the second service client. It does not clear the first
    ''' pair, so if both overloads run on one form, the first pair wins in but_Start_Click.
    ''' </summary>
    Public Function init(ByRef oIDSService As wsanwenderindividuelleauskuenfteSHKGH20.anwenderIndividuelleAuskuenfteService,
                         ByVal oIDSArgument As wsanwenderindividuelleauskuenfteSHKGH20.GetIndividuelleAuskunft,
                         Optional ByVal SearchTerm As String = "") As Boolean

        Dim bRC As Boolean = True

        myWSITEKanw = oIDSService
        myITEKIDSArgument = oIDSArgument
        lbl_UnternehmensID.Text = oIDSArgument.UnternehmensID.ToString

        If SearchTerm <> "" Then
            IDSSearchTerm = SearchTerm
            lbl_IDSArtikelsucheSearchterm.Text = SearchTerm
            cb_IDSArtikelsuche.Checked = True
        Else
            IDSSearchTerm = ""
            lbl_IDSArtikelsucheSearchterm.Text = "-"
            cb_IDSArtikelsuche.Checked = False
        End If


        If cb_AufrufAutomatik.Checked = True Then
            If tb_Benutzername.Text <> "" Or tb_Kundennummer.Text <> "" Then
                If tb_Passwort.Text <> "" Then
                    Me.but_Start_Click(Nothing, Nothing)
                End If
            End If
        End If


        Return bRC

    End Function

    ''' <summary>
    ''' Closes without touching oArtikelliste, so it stays Nothing unless a basket already arrived.
    ''' </summary>
    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Stores the login choice, asks the partner service for its IDS process URL, and registers a
    ''' basket or article search request with the relay service. It then opens the returned page and
    ''' starts polling. Every failure ends with a message box and leaves the timer stopped.
    ''' </summary>
    Private Sub but_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Start.Click

        ' The login choice is stored or cleared before any service is contacted, so it persists
        ' even if the request later fails.
        If cb_ZugangsdatenMerken.Checked = True Then

            ' With Kundennummer "123" and user "max" the record reads "123|max|" followed by the
            ' hex form of the password. Hex digits keep the third part free of the "|" separator.
            Dim sZugangsdaten As String = tb_Kundennummer.Text & "|" & tb_Benutzername.Text & "|" & Crypt(tb_Passwort.Text, "sIfnvdG39Df", True)
            bnMOBBasis.clsFunctions.setGrdFeld("IDS-" & AktuellerKatalog.KatZ, sZugangsdaten)

        Else

            bnMOBBasis.clsFunctions.setGrdFeld("IDS-" & AktuellerKatalog.KatZ, "")

        End If

        ' Stored as "1" or "0" so the constructor can read it back for the next dialog.
        If cb_AufrufAutomatik.Checked = True Then
            bnMOBBasis.clsFunctions.setGrdFeld("IDS-AufrufAuto", "1")
        Else
            bnMOBBasis.clsFunctions.setGrdFeld("IDS-AufrufAuto", "0")
        End If

        Dim iUnternehmensID As Integer = -1
        Dim sIDSURL As String = ""

        If myWSKWPanw IsNot Nothing And myKWPIDSArgument IsNot Nothing Then

            Dim oRetDat As wsanwenderindividuelleauskuenfte.GetIndividuelleAuskunftResponse = Nothing

            ' The current field values overwrite whatever login the argument held from an earlier
            ' click.
            myKWPIDSArgument.Kundennummer = tb_Kundennummer.Text
            myKWPIDSArgument.Benutzername = tb_Benutzername.Text
            myKWPIDSArgument.Passwort = tb_Passwort.Text

            ' The company ID goes to the relay service later together with the URL.
            iUnternehmensID = myKWPIDSArgument.UnternehmensID

            ' A failing service call is shown and ends the handler before the relay is contacted.
            Try
                oRetDat = myWSKWPanw.GetIndividuelleAuskunft(myKWPIDSArgument)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try

            If oRetDat IsNot Nothing Then
                ' Only the URL of the first process entry is used. An empty or missing list leaves
                ' sIDSURL empty, which ends in the "no URL" warning.
                If oRetDat.Prozessliste IsNot Nothing AndAlso oRetDat.Prozessliste.Length > 0 Then
                    sIDSURL = oRetDat.Prozessliste(0).URL
                End If
            End If


        ElseIf myWSITEKanw IsNot Nothing And myITEKIDSArgument IsNot Nothing Then

            Dim oRetDat As wsanwenderindividuelleauskuenfteSHKGH20.GetIndividuelleAuskunftResponse = Nothing

            myITEKIDSArgument.Kundennummer = tb_Kundennummer.Text
            myITEKIDSArgument.Benutzername = tb_Benutzername.Text
            myITEKIDSArgument.Passwort = tb_Passwort.Text

            iUnternehmensID = myITEKIDSArgument.UnternehmensID

            ' The basket and search branches make the same first request. They differ only in the
            ' version used for the retry.
            If cb_IDSArtikelsuche.Checked = False Then

                oRetDat = myWSITEKanw.GetIndividuelleAuskunft(myITEKIDSArgument)

                If oRetDat IsNot Nothing Then
                    If oRetDat.Prozessliste.Length > 0 Then
                        sIDSURL = oRetDat.Prozessliste(0).URL
                    Else
                        'Zweiter Versuch mit SHA 2.0
                        myITEKIDSArgument.Prozesscode = "SHA"
                        myITEKIDSArgument.Version = "2.0"
                        myITEKIDSArgument.Schnittstellenversion = "2.0"
                        oRetDat = myWSITEKanw.GetIndividuelleAuskunft(myITEKIDSArgument)

                        If oRetDat IsNot Nothing Then
                            If oRetDat.Prozessliste.Length > 0 Then
                                sIDSURL = oRetDat.Prozessliste(0).URL
                            End If
                        End If
                    End If
                End If

            ElseIf cb_IDSArtikelsuche.Checked = True Then

                oRetDat = myWSITEKanw.GetIndividuelleAuskunft(myITEKIDSArgument)

                If oRetDat IsNot Nothing Then
                    If oRetDat.Prozessliste.Length > 0 Then
                        sIDSURL = oRetDat.Prozessliste(0).URL
                    Else
                        ' The search branch retries with process code SHA, version 1.3 and
                        ' interface version 2.0.
                        myITEKIDSArgument.Prozesscode = "SHA"
                        myITEKIDSArgument.Version = "1.3"
                        myITEKIDSArgument.Schnittstellenversion = "2.0"
                        oRetDat = myWSITEKanw.GetIndividuelleAuskunft(myITEKIDSArgument)

                        If oRetDat IsNot Nothing Then
                            If oRetDat.Prozessliste.Length > 0 Then
                                sIDSURL = oRetDat.Prozessliste(0).URL
                            End If
                        End If
                    End If
                End If

            End If

        End If

        ' An empty URL here means neither service pair was set or no process entry was returned.
        If sIDSURL <> "" Then

            ' A new relay service client is created for each click.
            Dim AlvedorWS As New wsservice.Service

            If cb_IDSArtikelsuche.Checked = False Then
                ' Basket request. The firm ID gets the prefix "MM-", and the five empty strings
                ' are passed unchanged. The code reads myRequestID, myRequestHTML, myPollingMS and
                ' myRequestPass afterwards, so this call must fill them.
                If AlvedorWS.IDSGetRequestIdWKE("MM-" & objSettings.ALVEDORFirmenID,
                                                       objSettings.ALVEDORUserID,
                                                       iUnternehmensID,
                                                       tb_Kundennummer.Text,
                                                       tb_Benutzername.Text,
                                                       tb_Passwort.Text,
                                                       sIDSURL,
                                                       myRequestID,
                                                       myRequestHTML,
                                                       "", "", "", "", "",
                                                       myPollingMS,
                                                       myRequestPass) Then

                    ' Milliseconds become countdown steps, so 10000 gives 10. The Double result is
                    ' rounded on assignment to Integer: 2500 gives 2.5, which rounds to 2.
                    iTimerValueSeconds = myPollingMS / 1000

                    lbl_PollingTimer.Text = iTimerValueSeconds.ToString & " Sekunden"

                    ' The file name is fixed in the temp folder, so each request overwrites the
                    ' previous page.
                    Dim myTempFileName = System.IO.Path.Combine(System.IO.Path.GetTempPath, "idshtml.htm")
                    Try
                        File.WriteAllText(myTempFileName, myRequestHTML)
                        bnMOBBasis.modSystembrowser.Oeffnen(myTempFileName)
                        ' Polling starts only after the page was written and handed to the
                        ' browser. If either step fails, the message is shown and no polling
                        ' starts.
                        timer_Polling.Start()
                        ' The short pause and refresh redraw the form before it switches to its
                        ' second tab.
                        Threading.Thread.Sleep(300)
                        Me.Refresh()
                        tabcontrol_IDS.SelectTab(1)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Else
                    MessageBox.Show("False vom IDS Service")
                End If

            ElseIf cb_IDSArtikelsuche.Checked = True Then
                ' Article search request. It matches the basket request except that IDSSearchTerm
                ' is also sent.
                If AlvedorWS.IDSArtikelsuche("MM-" & objSettings.ALVEDORFirmenID,
                                                       objSettings.ALVEDORUserID,
                                                       iUnternehmensID,
                                                       tb_Kundennummer.Text,
                                                       tb_Benutzername.Text,
                                                       tb_Passwort.Text,
                                                       sIDSURL,
                                                       IDSSearchTerm,
                                                       myRequestID,
                                                       myRequestHTML,
                                                       "", "", "", "", "",
                                                       myPollingMS,
                                                       myRequestPass) Then

                    iTimerValueSeconds = myPollingMS / 1000

                    lbl_PollingTimer.Text = iTimerValueSeconds.ToString & " Sekunden"

                    Dim myTempFileName = System.IO.Path.Combine(System.IO.Path.GetTempPath, "idshtml.htm")
                    Try
                        File.WriteAllText(myTempFileName, myRequestHTML)
                        bnMOBBasis.modSystembrowser.Oeffnen(myTempFileName)
                        timer_Polling.Start()
                        Threading.Thread.Sleep(300)
                        Me.Refresh()
                        tabcontrol_IDS.SelectTab(1)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Else
                    MessageBox.Show("False vom IDS Service")
                End If
            End If


        Else
            ' Shown when no URL could be found; nothing is sent to the relay service.
            MessageBox.Show("Die URL zur IDS Funktion des Partners konnte nicht ermittelt werden.", "KEINE URL", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If


    End Sub

    ''' <summary>
    ''' Counts down once per tick and asks the relay service only when the counter has reached zero.
    ''' It turns a received basket into oArtikelliste and closes the form.
    ''' </summary>
    Private Sub timer_Polling_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_Polling.Tick

        ' Starting from 10, ticks one to ten lower the counter to 0, and the relay is queried on
        ' the eleventh tick.
        If iTimerValueSeconds > 0 Then
            iTimerValueSeconds -= 1
            lbl_PollingTimer.Text = iTimerValueSeconds.ToString & " Sekunden"
        Else

            Try
                Dim AlvedorWS As New wsservice.Service

                ' A not-ready answer resets the counter (see the Else branch), so the next query
                ' follows another full countdown.
                If AlvedorWS.CheckPositionsDatenReadyIDS(myRequestID, myRequestPass) Then
                    ' The timer is stopped before the basket is fetched, and nothing in this
                    ' handler restarts it, whatever the result.
                    timer_Polling.Stop()

                    Dim oWKx As wsservice.WarenkorbContainerIDS = AlvedorWS.GetPositionsDatenIDS(myRequestID, myRequestPass)

                    If oWKx IsNot Nothing Then

                        ' The version is found by searching the upper-cased XML text for 1.3, then
                        ' 2.0, then 2.5. The first match wins.
                        If oWKx.Warenkorb_Data.ToUpper.Contains("<VERSION>1.3</VERSION>") Then

                            Dim IDSWarenkorb13 As warenkorb_empfangen_13.typeWarenkorb = IDSDeSerializeWarenkorb13(oWKx.Warenkorb_Data)
                            ' The fill routines always return True, so the form closes even when
                            ' deserializing gave Nothing and the list is empty.
                            If Me.IDSFillArtikelliste13(IDSWarenkorb13) Then
                                Me.Close()
                            End If

                        ElseIf oWKx.Warenkorb_Data.ToUpper.Contains("<VERSION>2.0</VERSION>") Then

                            Dim IDSWarenkorb20 As warenkorb_empfangen_20.typeWarenkorb = IDSDeSerializeWarenkorb20(oWKx.Warenkorb_Data)
                            If Me.IDSFillArtikelliste20(IDSWarenkorb20) Then
                                Me.Close()
                            End If

                        ElseIf oWKx.Warenkorb_Data.ToUpper.Contains("<VERSION>2.5</VERSION>") Then

                            Dim IDSWarenkorb25 As warenkorb_empfangen_25.typeWarenkorb = IDSDeSerializeWarenkorb25(oWKx.Warenkorb_Data)
                            If Me.IDSFillArtikelliste25(IDSWarenkorb25) Then
                                Me.Close()
                            End If
                        Else
                            ' The timer is already stopped here, so the form stays open without
                            ' polling.
                            MessageBox.Show("Keine unterstützte IDS Version (weder 1.3, 2.0 noch 2.5) !")
                        End If

                    End If

                Else
                    iTimerValueSeconds = myPollingMS / 1000
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Symmetric XOR with a repeating key. Mode True turns each character into hex digits, and Mode
    ''' False reads hex pairs back into characters. For example, "A" (code 65) with a key character
    ''' of code 3 gives 66, which is written as "42". Decoding "42" gives 66 Xor 3 = 65, which is
    ''' "A" again. Empty input returns an empty string.
    ''' </summary>
    Public Function Crypt(ByVal Inp As String,
                          ByVal Key As String,
                          ByVal Mode As Boolean) As String

        Dim Out As String = ""
        Dim i As Integer
        Dim iPos As Integer
        Dim lInp As Long
        Dim lKey As Long
        Dim lOut As Long
        Dim Tmp As String

        ' iPos cycles through the key. With a three-character key it runs 1, 2, 3, 1, 2, and so
        ' on.
        For i = 1 To Len(Inp)
            iPos = iPos + 1
            If iPos > Len(Key) Then iPos = 1

            lKey = Asc(Mid(Key, iPos, 1))

            If Mode = True Then
                lInp = Asc(Mid(Inp, i, 1))
                lOut = lInp Xor lKey
                Tmp = Hex(lOut)
                ' Padding makes, for example, 10 come out as "0A" instead of "A", so the decoding
                ' branch can read fixed two-digit pairs.
                If Len(Tmp) < 2 Then Tmp = "0" & Tmp
                Out = Out & Tmp
            Else
                ' When decoding, the loop runs only over half the input length. For "0A42", i=1
                ' reads "0A", i=2 reads "42", and i=3 exits.
                If i > Len(Inp) / 2 Then
                    Exit For
                End If
                ' Pair i starts at character i*2-1, so pair 2 starts at character 3.
                lInp = CByte("&H" & Mid(Inp, i * 2 - 1, 2))
                lOut = lInp Xor lKey
                Out = Out & Chr(lOut)
            End If
        Next

        Crypt = Out

    End Function

    ''' <summary>
    ''' Turns version 1.3 basket XML into its serializer type. It returns Nothing for empty input or
    ''' on any error.
    ''' </summary>
    Private Function IDSDeSerializeWarenkorb13(ByVal sWarenkorbXMLData As String) As warenkorb_empfangen_13.typeWarenkorb

        Dim oRetDat As warenkorb_empfangen_13.typeWarenkorb = Nothing

        If sWarenkorbXMLData <> "" Then

            Try
                Dim x As New System.IO.MemoryStream
                ' Code page 65001 is UTF-8. Code page 28591 (ISO-8859-1) is used whenever the text
                ' mentions ISO-8859, so the bytes match the encoding named in the XML declaration
                ' that XmlSerializer reads.
                Dim sCodePage As Integer = 65001

                If sWarenkorbXMLData.Contains("ISO-8859") Then
                    sCodePage = 28591
                End If

                Dim y As New System.IO.StreamWriter(x, System.Text.Encoding.GetEncoding(sCodePage))
                y.BaseStream.Seek(0, System.IO.SeekOrigin.End)
                y.WriteLine(sWarenkorbXMLData)
                ' Closing the writer flushes the bytes and closes the MemoryStream. ToArray still
                ' works on a closed MemoryStream, so a new readable stream is built from those
                ' bytes.
                y.Close()
                x = New System.IO.MemoryStream(x.ToArray)
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(warenkorb_empfangen_13.typeWarenkorb))
                Dim z As Object = serializer.Deserialize(x)
                oRetDat = DirectCast(z, warenkorb_empfangen_13.typeWarenkorb)
                x.Close()

            Catch ex As Exception
                ' Besides the error message, this version also shows the raw XML that failed.
                MessageBox.Show("Fehler beim Deserialisieren: " & ex.Message & vbCrLf & vbCrLf & ex.InnerException.Message)

                MessageBox.Show(sWarenkorbXMLData)
                oRetDat = Nothing
            End Try

        End If

        Return oRetDat

    End Function

    ''' <summary>
    ''' Same steps as the 1.3 variant, but for version 2.0. Only the error message is shown on
    ''' failure, not the raw XML.
    ''' </summary>
    Private Function IDSDeSerializeWarenkorb20(ByVal sWarenkorbXMLData As String) As warenkorb_empfangen_20.typeWarenkorb

        Dim oRetDat As warenkorb_empfangen_20.typeWarenkorb = Nothing

        If sWarenkorbXMLData <> "" Then

            Try
                Dim x As New System.IO.MemoryStream
                Dim sCodePage As Integer = 65001

                If sWarenkorbXMLData.Contains("ISO-8859") Then
                    sCodePage = 28591
                End If

                Dim y As New System.IO.StreamWriter(x, System.Text.Encoding.GetEncoding(sCodePage))
                y.BaseStream.Seek(0, System.IO.SeekOrigin.End)
                y.WriteLine(sWarenkorbXMLData)
                y.Close()
                x = New System.IO.MemoryStream(x.ToArray)
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(warenkorb_empfangen_20.typeWarenkorb))
                Dim z As Object = serializer.Deserialize(x)
                oRetDat = DirectCast(z, warenkorb_empfangen_20.typeWarenkorb)
                x.Close()

            Catch ex As Exception
                MessageBox.Show("Fehler beim Deserialisieren: " & ex.Message & vbCrLf & vbCrLf & ex.InnerException.Message)
                oRetDat = Nothing
            End Try

        End If

        Return oRetDat

    End Function

    ''' <summary>
    ''' Same steps as the 2.0 variant, but for the version 2.5 basket type.
    ''' </summary>
    Private Function IDSDeSerializeWarenkorb25(ByVal sWarenkorbXMLData As String) As warenkorb_empfangen_25.typeWarenkorb

        Dim oRetDat As warenkorb_empfangen_25.typeWarenkorb = Nothing

        If sWarenkorbXMLData <> "" Then

            Try
                Dim x As New System.IO.MemoryStream
                Dim sCodePage As Integer = 65001

                If sWarenkorbXMLData.Contains("ISO-8859") Then
                    sCodePage = 28591
                End If

                Dim y As New System.IO.StreamWriter(x, System.Text.Encoding.GetEncoding(sCodePage))
                y.BaseStream.Seek(0, System.IO.SeekOrigin.End)
                y.WriteLine(sWarenkorbXMLData)
                y.Close()

                x = New System.IO.MemoryStream(x.ToArray)
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(warenkorb_empfangen_25.typeWarenkorb))
                Dim z As Object = serializer.Deserialize(x)
                oRetDat = DirectCast(z, warenkorb_empfangen_25.typeWarenkorb)
                x.Close()

            Catch ex As Exception
                MessageBox.Show("Fehler beim Deserialisieren: " & ex.Message & vbCrLf & vbCrLf & ex.InnerException.Message)
                oRetDat = Nothing
            End Try

        End If

        Return oRetDat

    End Function

    ''' <summary>
    ''' Turns each version 1.3 order item into an article selection for the current catalogue, with
    ''' prices per unit and a mapped unit. It always returns True.
    ''' </summary>
    Private Function IDSFillArtikelliste13(ByRef oWK As warenkorb_empfangen_13.typeWarenkorb) As Boolean

        Dim bRC As Boolean = True

        ' The list is replaced before any checks, so a Nothing basket, order or item list leaves
        ' an empty list.
        oArtikelliste = New List(Of bnMobBasis.cls_ArtikelAuswahl)

        If Not oWK Is Nothing Then
            If Not oWK.Order Is Nothing Then
                If Not oWK.Order.OrderItem Is Nothing Then
                    For Each oOrderPosition As warenkorb_empfangen_13.typeOrderItem In oWK.Order.OrderItem

                        ' QU is filled in first so the upper-casing in the unit mapping never runs
                        ' on Nothing.
                        If oOrderPosition.QU Is Nothing Then
                            oOrderPosition.QU = New warenkorb_empfangen_13.typeOrderItemQU
                        End If

                        If oOrderPosition.QU.Value Is Nothing Then
                            oOrderPosition.QU.Value = ""
                        End If

                        Dim newBestellposition As New bnMobBasis.cls_ArtikelAuswahl
                        newBestellposition.Menge = oOrderPosition.Qty

                        Dim newArtikel As New bnMobBasis.cls_Artikel
                        newArtikel.Artikelnummer = oOrderPosition.ArtNo
                        newArtikel.Bereich = AktuellerKatalog.KatZ
                        ' Every position received through IDS gets Kostenart 90.
                        newArtikel.Kostenart = 90

                        ' The short text is split into two 40-character parts. A 60-character text
                        ' gives 40 plus 20 characters. A 95-character text gives 40 plus 40, and
                        ' the last 15 are dropped.
                        If oOrderPosition.Kurztext.Length > 40 Then
                            newArtikel.Kurztext1 = oOrderPosition.Kurztext.Substring(0, 40)
                            If oOrderPosition.Kurztext.Length <= 80 Then
                                newArtikel.Kurztext2 = oOrderPosition.Kurztext.Substring(40)
                            Else
                                newArtikel.Kurztext2 = oOrderPosition.Kurztext.Substring(40, 40)
                            End If
                        Else
                            newArtikel.Kurztext1 = oOrderPosition.Kurztext
                        End If

                        newArtikel.Langtext = oOrderPosition.Langtext

                        ' Gross price per price unit: an OfferPrice of 250 with a PriceBasis of
                        ' 100 gives 2.5. A PriceBasis of 0 is treated as a price unit of 1.
                        If oOrderPosition.PriceBasis <> 0 Then
                            newArtikel.BruttoPreis = CDbl(oOrderPosition.OfferPrice / oOrderPosition.PriceBasis)
                        Else
                            newArtikel.BruttoPreis = CDbl(oOrderPosition.OfferPrice)
                        End If

                        ' Net price is divided by quantity: a NetPrice of 30 with a Qty of 3 gives
                        ' 10. With a Qty of 0, NetPrice is used as it is, or the gross price if
                        ' NetPrice is also 0.
                        If oOrderPosition.Qty <> 0 Then
                            newArtikel.NettoPreis = CDbl(oOrderPosition.NetPrice / oOrderPosition.Qty)
                        Else
                            If oOrderPosition.NetPrice <> 0 Then
                                newArtikel.NettoPreis = CDbl(oOrderPosition.NetPrice)
                            Else
                                newArtikel.NettoPreis = newArtikel.BruttoPreis
                            End If
                        End If


                        ' Known unit codes are matched case-insensitively and mapped to internal
                        ' abbreviations. Unknown codes are kept as sent, in their original case.
                        Select Case oOrderPosition.QU.Value.ToUpper
                            Case "CMQ"
                                newArtikel.Mengeneinheit = "ccm"
                            Case "CMK" ' = Quadratzentimeter (KT)
                                newArtikel.Mengeneinheit = "cm2"
                            Case "CMT"
                                newArtikel.Mengeneinheit = "cm"
                            Case "DZN"
                                newArtikel.Mengeneinheit = "dztn"
                            Case "GRM"
                                newArtikel.Mengeneinheit = "g"
                            Case "HLT"
                                newArtikel.Mengeneinheit = "Hl"
                            Case "KGM"
                                newArtikel.Mengeneinheit = "kg"
                            Case "KTM"
                                newArtikel.Mengeneinheit = "km"
                            Case "LTR"
                                newArtikel.Mengeneinheit = "ltr"
                            Case "MMT"
                                newArtikel.Mengeneinheit = "mm"
                            Case "MTK" ' = Quadratmeter (AE)
                                newArtikel.Mengeneinheit = "m2"
                            Case "MTQ" ' = Kubikmeter
                                newArtikel.Mengeneinheit = "m3"
                            Case "MTR"
                                newArtikel.Mengeneinheit = "m"
                            Case "PCE"
                                newArtikel.Mengeneinheit = "Stck"
                            Case "PR"
                                newArtikel.Mengeneinheit = "Paar"
                            Case "SET"
                                newArtikel.Mengeneinheit = "Set"
                            Case "TNE"
                                newArtikel.Mengeneinheit = "t"
                            Case Else
                                newArtikel.Mengeneinheit = oOrderPosition.QU.Value
                        End Select

                        ' For example, Bereich "ABC" and Artikelnummer "4711" give the key
                        ' "ABC4711".
                        newArtikel.Schluessel = newArtikel.Bereich & newArtikel.Artikelnummer

                        newBestellposition.Artikel = newArtikel

                        oArtikelliste.Add(newBestellposition)


                    Next
                End If
            End If
        End If

        Return bRC

    End Function


    ''' <summary>
    ''' Version 2.0 counterpart of the 1.3 routine, with the same splitting, price and unit rules.
    ''' It always returns True.
    ''' </summary>
    Private Function IDSFillArtikelliste20(ByRef oWK As warenkorb_empfangen_20.typeWarenkorb) As Boolean

        Dim bRC As Boolean = True

        ' The list is replaced before any checks, so a missing basket gives an empty list.
        oArtikelliste = New List(Of bnMobBasis.cls_ArtikelAuswahl)

        If Not oWK Is Nothing Then
            If Not oWK.Order Is Nothing Then
                If Not oWK.Order.OrderItem Is Nothing Then
                    For Each oOrderPosition As warenkorb_empfangen_20.typeOrderItem In oWK.Order.OrderItem

                        Dim newBestellposition As New bnMobBasis.cls_ArtikelAuswahl
                        newBestellposition.Menge = oOrderPosition.Qty

                        Dim newArtikel As New bnMobBasis.cls_Artikel
                        newArtikel.Artikelnummer = oOrderPosition.ArtNo
                        newArtikel.Bereich = AktuellerKatalog.KatZ
                        newArtikel.Kostenart = 90

                        ' Same 40-character split as in the 1.3 routine.
                        If oOrderPosition.Kurztext.Length > 40 Then
                            newArtikel.Kurztext1 = oOrderPosition.Kurztext.Substring(0, 40)
                            If oOrderPosition.Kurztext.Length <= 80 Then
                                newArtikel.Kurztext2 = oOrderPosition.Kurztext.Substring(40)
                            Else
                                newArtikel.Kurztext2 = oOrderPosition.Kurztext.Substring(40, 40)
                            End If
                        Else
                            newArtikel.Kurztext1 = oOrderPosition.Kurztext
                        End If

                        newArtikel.Langtext = oOrderPosition.Langtext

                        ' Same price-unit and per-quantity division rules as in the 1.3 routine.
                        If oOrderPosition.PriceBasis <> 0 Then
                            newArtikel.BruttoPreis = CDbl(oOrderPosition.OfferPrice / oOrderPosition.PriceBasis)
                        Else
                            newArtikel.BruttoPreis = CDbl(oOrderPosition.OfferPrice)
                        End If

                        If oOrderPosition.Qty <> 0 Then
                            newArtikel.NettoPreis = CDbl(oOrderPosition.NetPrice / oOrderPosition.Qty)
                        Else
                            If oOrderPosition.NetPrice <> 0 Then
                                newArtikel.NettoPreis = CDbl(oOrderPosition.NetPrice)
                            Else
                                newArtikel.NettoPreis = newArtikel.BruttoPreis
                            End If
                        End If

                        ' Here QU is filled in after the price step, which is still early enough
                        ' for the unit mapping below.
                        If oOrderPosition.QU Is Nothing Then
                            oOrderPosition.QU = New warenkorb_empfangen_20.typeOrderItemQU
                        End If

                        If oOrderPosition.QU.Value Is Nothing Then
                            oOrderPosition.QU.Value = ""
                        End If

                        ' Same unit mapping as in the 1.3 routine. Unknown codes are passed
                        ' through unchanged.
                        Select Case oOrderPosition.QU.Value.ToUpper
                            Case "CMQ"
                                newArtikel.Mengeneinheit = "ccm"
                            Case "CMK" ' = Quadratzentimeter (KT)
                                newArtikel.Mengeneinheit = "cm2"
                            Case "CMT"
                                newArtikel.Mengeneinheit = "cm"
                            Case "DZN"
                                newArtikel.Mengeneinheit = "dztn"
                            Case "GRM"
                                newArtikel.Mengeneinheit = "g"
                            Case "HLT"
                                newArtikel.Mengeneinheit = "Hl"
                            Case "KGM"
                                newArtikel.Mengeneinheit = "kg"
                            Case "KTM"
                                newArtikel.Mengeneinheit = "km"
                            Case "LTR"
                                newArtikel.Mengeneinheit = "ltr"
                            Case "MMT"
                                newArtikel.Mengeneinheit = "mm"
                            Case "MTK" ' = Quadratmeter (AE)
                                newArtikel.Mengeneinheit = "m2"
                            Case "MTQ" ' = Kubikmeter
                                newArtikel.Mengeneinheit = "m3"
                            Case "MTR"
                                newArtikel.Mengeneinheit = "m"
                            Case "PCE"
                                newArtikel.Mengeneinheit = "Stck"
                            Case "PR"
                                newArtikel.Mengeneinheit = "Paar"
                            Case "SET"
                                newArtikel.Mengeneinheit = "Set"
                            Case "TNE"
                                newArtikel.Mengeneinheit = "t"
                            Case Else
                                newArtikel.Mengeneinheit = oOrderPosition.QU.Value
                        End Select

                        ' The key joins catalogue and article number, as in the other versions.
                        newArtikel.Schluessel = newArtikel.Bereich & newArtikel.Artikelnummer

                        newBestellposition.Artikel = newArtikel

                        oArtikelliste.Add(newBestellposition)

                    Next
                End If
            End If
        End If

        Return bRC

    End Function


    ''' <summary>
    ''' Version 2.5 counterpart with the same rules. QU is filled in before any other step, and the
    ''' routine always returns True.
    ''' </summary>
    Private Function IDSFillArtikelliste25(ByRef oWK As warenkorb_empfangen_25.typeWarenkorb) As Boolean

        Dim bRC As Boolean = True

        ' The list is replaced up front, so a Nothing basket leaves an empty list.
        oArtikelliste = New List(Of bnMobBasis.cls_ArtikelAuswahl)

        If Not oWK Is Nothing Then
            If Not oWK.Order Is Nothing Then
                If Not oWK.Order.OrderItem Is Nothing Then
                    For Each oOrderPosition As warenkorb_empfangen_25.typeOrderItem In oWK.Order.OrderItem

                        If oOrderPosition.QU Is Nothing Then
                            oOrderPosition.QU = New warenkorb_empfangen_25.typeOrderItemQU
                        End If

                        If oOrderPosition.QU.Value Is Nothing Then
                            oOrderPosition.QU.Value = ""
                        End If

                        Dim newBestellposition As New bnMobBasis.cls_ArtikelAuswahl
                        newBestellposition.Menge = oOrderPosition.Qty

                        Dim newArtikel As New bnMobBasis.cls_Artikel
                        newArtikel.Artikelnummer = oOrderPosition.ArtNo
                        newArtikel.Bereich = AktuellerKatalog.KatZ
                        newArtikel.Kostenart = 90

                        If oOrderPosition.Kurztext.Length > 40 Then
                            newArtikel.Kurztext1 = oOrderPosition.Kurztext.Substring(0, 40)
                            If oOrderPosition.Kurztext.Length <= 80 Then
                                newArtikel.Kurztext2 = oOrderPosition.Kurztext.Substring(40)
                            Else
                                newArtikel.Kurztext2 = oOrderPosition.Kurztext.Substring(40, 40)
                            End If
                        Else
                            newArtikel.Kurztext1 = oOrderPosition.Kurztext
                        End If

                        newArtikel.Langtext = oOrderPosition.Langtext

                        ' Gross price per price unit. A basis of 0 is treated as 1.
                        If oOrderPosition.PriceBasis <> 0 Then
                            newArtikel.BruttoPreis = CDbl(oOrderPosition.OfferPrice / oOrderPosition.PriceBasis)
                        Else
                            newArtikel.BruttoPreis = CDbl(oOrderPosition.OfferPrice)
                        End If

                        ' Net price is divided by quantity. With a quantity of 0 it falls back to
                        ' NetPrice, then to the gross price.
                        If oOrderPosition.Qty <> 0 Then
                            newArtikel.NettoPreis = CDbl(oOrderPosition.NetPrice / oOrderPosition.Qty)
                        Else
                            If oOrderPosition.NetPrice <> 0 Then
                                newArtikel.NettoPreis = CDbl(oOrderPosition.NetPrice)
                            Else
                                newArtikel.NettoPreis = newArtikel.BruttoPreis
                            End If
                        End If


                        ' Same case-insensitive unit mapping as in the other versions.
                        Select Case oOrderPosition.QU.Value.ToUpper
                            Case "CMQ"
                                newArtikel.Mengeneinheit = "ccm"
                            Case "CMK" ' = Quadratzentimeter (KT)
                                newArtikel.Mengeneinheit = "cm2"
                            Case "CMT"
                                newArtikel.Mengeneinheit = "cm"
                            Case "DZN"
                                newArtikel.Mengeneinheit = "dztn"
                            Case "GRM"
                                newArtikel.Mengeneinheit = "g"
                            Case "HLT"
                                newArtikel.Mengeneinheit = "Hl"
                            Case "KGM"
                                newArtikel.Mengeneinheit = "kg"
                            Case "KTM"
                                newArtikel.Mengeneinheit = "km"
                            Case "LTR"
                                newArtikel.Mengeneinheit = "ltr"
                            Case "MMT"
                                newArtikel.Mengeneinheit = "mm"
                            Case "MTK" ' = Quadratmeter (AE)
                                newArtikel.Mengeneinheit = "m2"
                            Case "MTQ" ' = Kubikmeter
                                newArtikel.Mengeneinheit = "m3"
                            Case "MTR"
                                newArtikel.Mengeneinheit = "m"
                            Case "PCE"
                                newArtikel.Mengeneinheit = "Stck"
                            Case "PR"
                                newArtikel.Mengeneinheit = "Paar"
                            Case "SET"
                                newArtikel.Mengeneinheit = "Set"
                            Case "TNE"
                                newArtikel.Mengeneinheit = "t"
                            Case Else
                                newArtikel.Mengeneinheit = oOrderPosition.QU.Value
                        End Select

                        newArtikel.Schluessel = newArtikel.Bereich & newArtikel.Artikelnummer

                        newBestellposition.Artikel = newArtikel

                        oArtikelliste.Add(newBestellposition)


                    Next
                End If
            End If
        End If

        Return bRC

    End Function
End Class
