' A test form that sends requests to a remote mob service, using the user name and password typed
' into the form plus a fixed keyphrase. One button checks access by showing the service's data
' version. Another button loads the article catalogues into a combo box and reveals the count and
' download buttons. Counting and downloading both fetch the catalogues again, pick the one whose
' KatZ matches the selected entry, split its Pfad into connection values and send SQL through
' QueryDBSelectForDataSet. The download then reads articles in pages of up to 500 rows ordered by
' Schluessel and shows its progress in a label.
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Public Class frmTest
#Region "Memberdeklarationen für Klasseneigenschaften (Get /Set)"
    '  Klasseninterne Member für Klasseneigenschaften (Get/Set)

    Private objSettings As bnMOBBasis.clsSettings

#End Region

#Region "Konstruktoren /Destruktoren"
    ''' <summary>
    ''' The settings object is kept as given in objSettings, so the form shares the caller's
    ''' instance.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
    End Sub
#End Region

    ''' <summary>
    ''' Sent as the Keyphrase in every credential set that the click handlers build, together with
    ''' the user name and password from the text boxes.
    ''' </summary>
    Private Const QuerySecurity As String = "<KEYPHRASE>"

    ''' <summary>
    ''' Each click fetches the catalogue list again and clears the combo box first, so entries from
    ''' an earlier load never remain.
    ''' </summary>
    Private Sub but_LadeArtikelkataloge_Click(sender As Object, e As EventArgs) Handles but_LadeArtikelkataloge.Click
        Dim myService As New bnMOBBasis.de.velvoro.mob.MobService2
        Dim myCredentials As New MobCredentials
        myCredentials.Username = tb_user.Text
        myCredentials.Password = tb_pw.Text
        myCredentials.Keyphrase = QuerySecurity
        ' Each handler creates a fresh state object with an empty message and state True and
        ' passes it with every service call; the handlers never read it afterwards.
        Dim myState As New MobStateInfo
        myState.Message = ""
        myState.state = True
        Try
            Dim myCont As MobArtikelKataloge
            myCont = myService.GetArtikelkataloge(myCredentials, myState)

            cb_Kataloge.Items.Clear()
            For Each myKat As bnMOBBasis.de.velvoro.mob.MobArtikelKatalog In myCont.ItemsContainer
                ' Each entry is KatZ, a space, then KatB, so "ABCD Text" becomes the item; the
                ' count and download handlers read the key back from its first four characters.
                cb_Kataloge.Items.Add(myKat.KatZ & " " & myKat.KatB)
            Next
            ' The dependent controls become visible only when at least one catalogue came back, so
            ' the count and download handlers normally start with a selected entry.
            If cb_Kataloge.Items.Count > 0 Then
                cb_Kataloge.SelectedIndex = 0
                cb_Kataloge.Visible = True
                but_AnzArtikel.Visible = True
                but_ArtLaden.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub but_Zugriffstest_Click(sender As Object, e As EventArgs) Handles but_Zugriffstest.Click
        Dim myService As New bnMOBBasis.de.velvoro.mob.MobService2
        Dim myCredentials As New MobCredentials
        myCredentials.Username = tb_user.Text
        myCredentials.Password = tb_pw.Text
        myCredentials.Keyphrase = QuerySecurity
        Dim myState As New MobStateInfo
        myState.Message = ""
        myState.state = True
        ' A service exception is caught here and its message is shown.
        Try
            lbl_Zugriffstest.Text = myService.DataServiceVersion(myCredentials, myState)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub but_AnzArtikel_Click(sender As Object, e As EventArgs) Handles but_AnzArtikel.Click
        Dim myService As New bnMOBBasis.de.velvoro.mob.MobService2
        Dim myCredentials As New MobCredentials
        myCredentials.Username = tb_user.Text
        myCredentials.Password = tb_pw.Text
        myCredentials.Keyphrase = QuerySecurity
        Dim myState As New MobStateInfo
        myState.Message = ""
        myState.state = True
        Try
            Dim myCont As MobArtikelKataloge
            myCont = myService.GetArtikelkataloge(myCredentials, myState)
            Dim myKat As New MobArtikelKatalog
            ' The first four characters of the selected entry serve as the catalogue key, which
            ' assumes every KatZ is exactly four characters long.
            Dim myKatZ As String = cb_Kataloge.SelectedItem.ToString.Substring(0, 4)
            For Each myK As bnMOBBasis.de.velvoro.mob.MobArtikelKatalog In myCont.ItemsContainer
                If myK.KatZ = myKatZ Then
                    myKat = myK
                    Exit For
                End If
            Next

            Dim dbPath As String = ""
            Dim bereich As String = ""
            Dim mandant As String = ""
            Dim dbbenannt As String = ""
            ' Pfad is split on "|". Positions 1, 2, 4 and 5 fill dbPath, bereich, mandant and
            ' dbbenannt; positions 0, 3 and any beyond 5 are ignored. For example "a|P|B|c|M|D"
            ' yields P, B, M and D, and a shorter Pfad leaves the later values empty.
            Dim myLastPathCode As String() = myKat.Pfad.Split("|"c)
            Dim i As Integer = 0
            For Each strcode As String In myLastPathCode
                Select Case i
                    Case 0
                        '0 = dbg
                    Case 1
                        dbPath = strcode
                    Case 2
                        bereich = strcode
                    Case 3
                        '3 = Dateipfad - unbedeutend
                    Case 4
                        mandant = strcode
                    Case 5
                        dbbenannt = strcode
                End Select
                i += 1
            Next

            Dim sQuery As String
            ' Single quotes in KatZ are doubled so the value stays inside the SQL string literal.
            sQuery = "SELECT COUNT(Schluessel) AS Anzahl FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Bereich = '" & myKat.KatZ.Replace("'", "''") & "'"

            Dim ds As DataSet
            ' The query, an empty argument and the four Pfad values go to the service, which
            ' returns the result as a DataSet.
            ds = myService.QueryDBSelectForDataSet(myCredentials, myState, sQuery, "", dbPath, bereich, mandant, dbbenannt)
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    With ds.Tables(0).Rows(0)
                        ' A null count leaves the label showing its previous text.
                        If Not (.Item("Anzahl") Is DBNull.Value) Then
                            lbl_AnzArtikel.Text = .Item("Anzahl").ToString
                        End If
                    End With
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub but_ArtLaden_Click(sender As Object, e As EventArgs) Handles but_ArtLaden.Click
        Dim myService As New bnMOBBasis.de.velvoro.mob.MobService2
        Dim myCredentials As New MobCredentials
        myCredentials.Username = tb_user.Text
        myCredentials.Password = tb_pw.Text
        myCredentials.Keyphrase = QuerySecurity
        Dim myState As New MobStateInfo
        myState.Message = ""
        myState.state = True

        ' The button stays disabled while pages load, because DoEvents below lets further clicks
        ' through; the Finally block enables it again even after an error.
        but_ArtLaden.Enabled = False
        Try
            Dim myCont As MobArtikelKataloge
            myCont = myService.GetArtikelkataloge(myCredentials, myState)
            Dim myKat As New MobArtikelKatalog
            Dim myKatZ As String = cb_Kataloge.SelectedItem.ToString.Substring(0, 4)
            For Each myK As bnMOBBasis.de.velvoro.mob.MobArtikelKatalog In myCont.ItemsContainer
                If myK.KatZ = myKatZ Then
                    myKat = myK
                    Exit For
                End If
            Next

            Dim dbPath As String = ""
            Dim bereich As String = ""
            Dim mandant As String = ""
            Dim dbbenannt As String = ""
            Dim myLastPathCode As String() = myKat.Pfad.Split("|"c)
            Dim i As Integer = 0
            For Each strcode As String In myLastPathCode
                Select Case i
                    Case 0
                        '0 = dbg
                    Case 1
                        dbPath = strcode
                    Case 2
                        bereich = strcode
                    Case 3
                        '3 = Dateipfad - unbedeutend
                    Case 4
                        mandant = strcode
                    Case 5
                        dbbenannt = strcode
                End Select
                i += 1
            Next

            Dim sQuery As String
            sQuery = "SELECT COUNT(Schluessel) AS Anzahl FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Bereich = '" & myKat.KatZ.Replace("'", "''") & "'"

            ' anz stays 0 when the count query returns no table, no row or a null, and the handler
            ' then shows the zero message instead of downloading.
            Dim anz As Integer = 0
            Dim ds As DataSet
            ds = myService.QueryDBSelectForDataSet(myCredentials, myState, sQuery, "", dbPath, bereich, mandant, dbbenannt)
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    With ds.Tables(0).Rows(0)
                        If Not (.Item("Anzahl") Is DBNull.Value) Then
                            anz = Integer.Parse(.Item("Anzahl").ToString)
                        End If
                    End With
                End If
            End If
            If anz > 0 Then
                MessageBox.Show("Es werden " & anz.ToString & " Artikel heruntergeladen.")
                Dim ArtNr As String = ""
                Dim lCnt As Integer = 0
                ' Page size for the loop below; it shrinks to the remaining count near the end.
                Dim lMax As Integer = 500
                Dim sqlStr As String = ""
                Dim fertig As Boolean = False

                Do Until fertig
                    ' Each page asks for rows whose Schluessel sorts after KatZ joined with the
                    ' last Artikelnummer read, in ascending order. The first page therefore starts
                    ' right after KatZ itself, and later pages resume after the previous page only
                    ' where Schluessel equals KatZ followed by Artikelnummer.
                    sqlStr = "SELECT TOP " & lMax.ToString & " dbo.ARTSATZA.* FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Schluessel > '" & (myKat.KatZ & ArtNr).Replace("'", "''") & "' ORDER BY dbo.ARTSATZA.Schluessel ASC"
                    Dim ds1 As DataSet
                    ds1 = myService.QueryDBSelectForDataSet(myCredentials, myState, sqlStr, "", dbPath, bereich, mandant, dbbenannt)
                    If ds1.Tables.Count > 0 Then
                        If ds1.Tables(0).Rows.Count > 0 Then
                            For Each myrow As DataRow In ds1.Tables(0).Rows
                                If Not (myrow("Artikelnummer") Is DBNull.Value) Then
                                    ' ArtNr ends as the last non-null Artikelnummer of the page,
                                    ' which sets where the next page starts.
                                    ArtNr = myrow("Artikelnummer").ToString
                                End If
                                lCnt += 1
                                ' DoEvents lets the form repaint the progress label while the loop
                                ' keeps the UI thread busy.
                                Application.DoEvents()
                                lbl_ArtLadenProgress.Text = lCnt.ToString & " von " & anz.ToString & " geladen."
                                Application.DoEvents()
                            Next
                            ' With anz 1200, pages of 500 and 500 leave 200, so lMax becomes 200
                            ' for the last page; after that page lCnt equals anz and lMax drops to
                            ' 0.
                            If anz - lCnt <= lMax Then
                                lMax = anz - lCnt
                            End If
                            ' The loop ends when the rows read equal the count taken
                            ' beforehand, or when a page returns no rows.
                            If lCnt = anz Then fertig = True
                        Else
                            fertig = True
                        End If
                    Else
                        fertig = True
                    End If
                Loop
            Else
                MessageBox.Show("Anzahl Artikel: 0")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            but_ArtLaden.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Dispose follows Close, so the form and its controls are released as soon as the button is
    ''' clicked.
    ''' </summary>
    Private Sub but_schliessen_Click(sender As Object, e As EventArgs) Handles but_schliessen.Click
        Me.Close()
        Me.Dispose(True)
    End Sub
End Class
