' Copies the selected online article catalogs, with their article and long-text records, into
' local catalogs, and works out which articles are needed locally. UebertrageKataloge first checks
' that the transfer channel chosen by the radio buttons is reachable. It then loops over the
' chosen catalogs: it deletes and recreates each local catalog, reads record counts, and pages
' through the source tables batch by batch until the counts are reached. ermittleNötigeArtikel
' fills the shared field dArtikelNotwendig, which maps a four-character catalog key to its article
' numbers. Long loops call Application.DoEvents so the status bar repaints and a closed form can
' stop the transfer.
Imports Janus.Windows.GridEX
Imports System
Imports C1.Win.C1FlexGrid
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Threading
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmKatalogspflege
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Collects every article number the local data refers to, grouped by catalog key, from three
    ''' sources in order: article directory details, references, then flat-rate articles. Returns
    ''' False if the directory load fails or the reference list is Nothing; each later stage runs
    ''' only while the result is still True.
    ''' </summary>
    Private Function ermittleNötigeArtikel() As Boolean
        Dim bResult As Boolean = True

        ' The field is replaced on every call, so entries from an earlier run are discarded.
        dArtikelNotwendig = New Dictionary(Of String, List(Of String))

        Me.bnStatusProgressText = "Ermittle Artikel aus Favoriten/Struktur"
        Me.bnStatusProgress = enuStatusProgress.Marquee
        ' The work runs on the UI thread, so DoEvents is needed for the new status text to appear
        ' before the load blocks.
        Application.DoEvents()

        Dim lATVDE As New List(Of cls_ArtVzDetails)
        ' The list is scanned even if the load reports failure, so any entries it did return are
        ' still recorded.
        bResult = bnMOBBasis.clsFunctions.loadArtVzDetailsAlleEinzelartikel(lATVDE)

        If Not lATVDE Is Nothing Then
            For Each oATVDE As cls_ArtVzDetails In lATVDE
                ' Keys are created on first sight, and the Contains check keeps each article
                ' number once per catalog, so duplicates across sources add nothing.
                If Not dArtikelNotwendig.ContainsKey(oATVDE.BezugsKatalog) Then
                    dArtikelNotwendig.Add(oATVDE.BezugsKatalog, New List(Of String))
                End If
                If Not dArtikelNotwendig(oATVDE.BezugsKatalog).Contains(oATVDE.Bezugsnummer) Then
                    dArtikelNotwendig(oATVDE.BezugsKatalog).Add(oATVDE.Bezugsnummer)
                End If
            Next
        End If

        If bResult Then
            'Nochmal aufgrund der Referenzen
            Me.bnStatusProgressText = "Ermittle Artikel aus Lager/Referenzen"
            Me.bnStatusProgress = enuStatusProgress.Marquee
            Application.DoEvents()
            Dim lReferenzen As New List(Of cls_Referenzen)
            lReferenzen = bnMOBBasis.clsFunctions.getReferenzenAlle
            If Not lReferenzen Is Nothing Then
                For Each oRef As cls_Referenzen In lReferenzen
                    ' Numbers beginning with four @ signs carry no catalog prefix and are skipped,
                    ' as are numbers of four characters or fewer, which have no article part.
                    If Not oRef.Nummer.StartsWith("@@@@") Then
                        If oRef.Nummer.Length > 4 Then
                            ' The first four characters are the catalog key and the rest is the
                            ' article number, e.g. "ABCD12345" gives key "ABCD" and article
                            ' "12345".
                            Dim sUKat As String = oRef.Nummer.Substring(0, 4)
                            Dim sArtnr As String = oRef.Nummer.Substring(4)
                            If Not dArtikelNotwendig.ContainsKey(sUKat) Then
                                dArtikelNotwendig.Add(sUKat, New List(Of String))
                            End If
                            If Not dArtikelNotwendig(sUKat).Contains(sArtnr) Then
                                dArtikelNotwendig(sUKat).Add(sArtnr)
                            End If
                        End If
                    End If
                Next
            Else
                ' A Nothing reference list counts as failure, which also skips the flat-rate
                ' stage.
                bResult = False
            End If
        End If

        If bResult Then
            Me.bnStatusProgressText = "Ermittle Artikel aus Pauschalartikeln"
            Me.bnStatusProgress = enuStatusProgress.Marquee
            Application.DoEvents()
            ' A Nothing flat-rate list is not an error; bResult keeps its value.
            Dim lPauschalartikel As List(Of clsMOBPauschalartikel) = Me.objSettings.PSCPauschalartikelliste.lPauschalartikel
            If Not lPauschalartikel Is Nothing Then
                For Each oPausch As clsMOBPauschalartikel In lPauschalartikel
                    ' Same four-character split as the references, with no @@@@ exclusion.
                    If oPausch.sArtikelnr.Length > 4 Then
                        Dim sUKat As String = oPausch.sArtikelnr.Substring(0, 4)
                        Dim sArtnr As String = oPausch.sArtikelnr.Substring(4)
                        If Not dArtikelNotwendig.ContainsKey(sUKat) Then
                            dArtikelNotwendig.Add(sUKat, New List(Of String))
                        End If
                        If Not dArtikelNotwendig(sUKat).Contains(sArtnr) Then
                            dArtikelNotwendig(sUKat).Add(sArtnr)
                        End If
                    End If
                Next
            End If
        End If

        ' Err is the progress state this file sets whenever work ends, whether or not it
        ' succeeded.
        Me.bnStatusProgress = enuStatusProgress.Err
        Application.DoEvents()

        Return bResult

    End Function

    ''' <summary>
    ''' Rebuilds the article search index only when the preceding step succeeded and catalog
    ''' transfer is not set to manual; state is only read here.
    ''' </summary>
    Public Sub doNeuaufbauArtikelsucheKomplett(ByRef state As Boolean)
        If state = True And Me.objSettings.KatUebertragungManuell = False Then
            'Hier erfolgt die Artikelindexerstellung:
            Dim fArtsuchAufbauI As New frmArtikelsucheAufbau(Me.objSettings, Me.objConnector, False)
            ' The helper form is used only as a worker and is disposed straight after, so its
            ' resources are not held.
            fArtsuchAufbauI.doNeuaufbauArtikelsuche(Me, Nothing)
            If Not fArtsuchAufbauI Is Nothing Then
                fArtsuchAufbauI.DisposeItems()
                fArtsuchAufbauI.Dispose()
                fArtsuchAufbauI = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Transfers the catalogs, either the one named in sOverrideGridNurKatalog or every row ticked
    ''' in the grid, and returns the list of processed catalog keys. It returns Nothing when no grid
    ''' row was left unticked or when the override was used. On connection or delete failures it
    ''' sets state to False and returns early with the list built so far.
    ''' </summary>
    Private Function UebertrageKataloge(ByRef state As Boolean _
                        , Optional ByVal sOverrideGridNurKatalog As String = "") As List(Of String)

        Dim lUebertragungsliste As New List(Of String)


        ' The end time is appended at the very end; early returns leave only the start time here.
        lbl_Status.Text = "Beginn: " & Date.Now.ToString

        Me.Cursor = Cursors.WaitCursor

        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = enuStatusProgress.Marquee
        Application.DoEvents()

        'Für die Übertragung notwendige Zugriffsparameter ermitteln

        'Übertragungs-Modus:
        '	1	INET
        '	2	LAN-Service auf lokalen Server
        '	3	Lokaler SQL-Server

        Dim iUebMode As Integer = 0
        Dim sLANService As String = ""

        ' With no radio button checked the mode stays 0: no connection test runs, no batch branch
        ' fetches data, and each batch loop ends after one empty pass.
        If Me.rb_UebertragungWAN.Checked = True Then
            iUebMode = 1
        ElseIf Me.rb_UebertragungLAN.Checked = True Then
            iUebMode = 2
        ElseIf Me.rb_UebertragungLANSQL.Checked = True Then
            iUebMode = 3
        End If

        'Test: Kann mit dem Datendienst gearbeitet werden?
        If iUebMode = 2 Or iUebMode = 3 Then

            'Testzugriff
            Dim MobState As New de.velvoro.mob.MobStateInfo
            MobState.Message = ""
            MobState.state = True

            'Zugriffsparameter für lokalen Datendienst ermitteln:
            Try
                ' Modes 2 and 3 both require the LAN data service to answer, even though mode 3
                ' later reads the source database over a direct SQL connection.
                sLANService = Me.objSettings.LANDataserviceURI
                objConnector.objServiceLocalData.Url = sLANService

                If MobState.state = False Then
                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = enuStatusProgress.Err
                    Application.DoEvents()

                    MessageBox.Show("Meldung vom Webservice: " & MobState.Message & vbNewLine & vbNewLine _
                                    & "Die Katalogsübertragung kann nicht durchgeführt werden." _
                                    , "Abbruch des Webservices", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    state = False
                    Return lUebertragungsliste
                Else

                    ' The reachability test decides whether the transfer may go on; on failure the
                    ' cursor and progress are reset before the message so the form does not stay
                    ' busy.
                    If Not objConnector.testZugriffLocalDataservice(sLANService) Then
                        Me.Cursor = Cursors.Arrow
                        Me.bnStatusProgress = enuStatusProgress.Err
                        Application.DoEvents()

                        MessageBox.Show("Der Zugriff auf den lokalen Datendienst (via LAN) war nicht erfolgreich." _
                                        , "Kein Datendienst-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                        state = False
                        Return lUebertragungsliste
                    End If

                End If

                'Lokaler Datendienst ist erreichbar:
                objConnector.objServiceLocalData.Url = sLANService

            Catch ex As Exception
                ' Any exception while setting up or testing the LAN service aborts the whole
                ' transfer before any catalog is touched.
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.Err
                Application.DoEvents()
                MessageBox.Show("Zugriffsfehler - Prüfen und Zugriff auf lokalen Datendienst (LAN): " & ex.Message)
                state = False
                Return lUebertragungsliste
            End Try


        ElseIf iUebMode = 1 Then

            'INET-Modus sichern.
            Dim sErr = ""
            ' In internet mode the web service connection is tested; sErr receives the reason,
            ' which is shown to the user.
            If Me.objConnector.testZugriff(sErr) = False Then
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.Err
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sErr _
                                , "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                state = False
                Return lUebertragungsliste
            End If

        End If

        'Liste mit auszulesenden Katalogen erstellen:
        Dim lKatalogZuUebertragen As New List(Of String)

        ' Set when any grid row is unticked; it decides at the end whether the returned list or
        ' Nothing goes back to the caller.
        Dim bOneMoreNotSelected As Boolean = False

        ' An override transfers exactly that catalog and ignores the grid selection.
        If Not sOverrideGridNurKatalog = "" Then
            lKatalogZuUebertragen.Add(sOverrideGridNurKatalog)
        Else

            ' Row 0 is the grid's header row, so data rows start at 1.
            For i As Integer = 1 To Me.Grid_OnlineKataloge.Rows.Count - 1

                ' The cell value is parsed from its text form; an empty cell counts as not
                ' selected.
                If Not Me.Grid_OnlineKataloge.GetData(i, "Auswahl") Is Nothing _
                    AndAlso Boolean.Parse(CType(Me.Grid_OnlineKataloge.GetData(i, "Auswahl"), String)) = True Then

                    Dim sAusgewaehlterKatalog As String = Me.Grid_OnlineKataloge.GetData(i, "KatZ")

                    lKatalogZuUebertragen.Add(sAusgewaehlterKatalog)
                Else
                    bOneMoreNotSelected = True
                End If

            Next

        End If


        'Für jeden Katalog mit Auswahl-Flag:

        For Each sKatalog As String In lKatalogZuUebertragen

            Dim sKatZ As String = sKatalog
            Dim sKatB As String = ""

            'Parameter bereitllegen:
            If Not bnMOBBasis.clsFunctions.getKatalog(sKatZ).KatZ = "" Then
                'Katalog ist bereits bekannt.
                'Mach platz:
                state = bnMOBBasis.clsFunctions.deleteKatalog(bnMOBBasis.clsFunctions.getKatalog(sKatZ), True)
                ' state is overwritten by each delete and by each insertKatalog below, so after
                ' the loop it holds whatever was assigned last, including False set by the catch.
                If state = False Then
                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = enuStatusProgress.Err
                    Application.DoEvents()
                    MessageBox.Show("Der lokale Katalog " & sKatZ & " konnte nicht gelöscht werden." _
                                    , "Katalogsübertragung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    ' A failed delete stops the whole run; later catalogs are not processed and
                    ' the local catalog list is not refreshed.
                    Return lUebertragungsliste
                End If
            End If

            Try
                Me.bnStatusProgressText = sKatZ & ": Übertragung vorbereiten"
                Application.DoEvents()

                'Metadaten des Katalogs abfragen:
                'Hierzu ist der Webservice notwendig!!!
                Dim ob As New de.velvoro.mob.MobStateInfo
                ob.Message = ""
                ob.state = True
                ' Catalog metadata always comes from the web service, whatever transfer mode is
                ' used for the data.
                Dim oKatalogXY As de.velvoro.mob.MobArtikelKataloge = _
                        Me.objConnector.objService.GetArtikelkataloge(Me.objConnector.objAuth, ob)

                Dim oKatXY As New de.velvoro.mob.MobArtikelKatalog

                ' If no online catalog matches sKatZ, oKatXY stays a new empty object and the
                ' local catalog is created from its empty fields.
                For Each oKatX As de.velvoro.mob.MobArtikelKatalog In oKatalogXY.ItemsContainer
                    If oKatX.KatZ = sKatZ Then
                        oKatXY = oKatX
                        sKatB = oKatX.KatB
                        Exit For
                    End If
                Next

                'Katalog lokal anlegen.
                'Zunächst muss die Datenquelle ausgelesen werden und die Struktur festgestellt
                'werden:
                Me.bnStatusProgressText = sKatZ & ": Lokale Vorbereitungen"
                Application.DoEvents()

                Dim oKat As New cls_Katalog
                oKat.KatZ = oKatXY.KatZ
                oKat.KatB = oKatXY.KatB
                oKat.Adresse = oKatXY.KatAdr

                ' The service delivers OCI as a number; 0 means off and any other value means on.
                If oKatXY.OCI = 0 Then
                    oKat.OCI = False
                Else
                    oKat.OCI = True
                End If

                oKat.OCIBenutzer = oKatXY.OCIUSERName
                oKat.OCIPasswort = oKatXY.OCIPasswort
                oKat.OCIKdNr = oKatXY.OCIKDNummer
                oKat.OCIKennung = oKatXY.OCIKennung
                oKat.OCIParameter = ""
                oKat.Kataloggruppe = oKatXY.KatalogGruppe

                'Ein leerer Katalog wird angelegt:
                state = bnMOBBasis.clsFunctions.insertKatalog(oKat, True)

                'Erstmal abrufen, ob lokaler Katalog vorhanden:

                Dim sKat_Username As String = ""
                Dim sKat_Datenquelle As String = ""
                Dim sKat_Dbname As String = ""
                Dim sKat_Passwd As String = ""

                ' Fills the source server, database name, user and password through ByRef
                ' arguments; every later query runs against that source.
                Me.objConnector.getArtKatalogPfadDetailsByPfad(oKatXY.Pfad, sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)

                'Aktuelle Anzahl der Artikel zum Katalog feststellen und für Prozessbecken aufnehmen:
                Dim sQry As String = "SELECT COUNT(Schluessel) AS Anzahl FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Bereich = '" & Replace(oKatXY.KatZ, "'", "''") & "'"
                ' The article count filters ARTSATZA on Bereich, while long texts are matched by a
                ' LangtextNr prefix equal to the catalog key.
                Dim sQry2 As String = "SELECT COUNT(LangtextNr) As Anzahl FROM dbo.LANGTEXT WHERE dbo.LANGTEXT.LangtextNr LIKE '" & Replace(oKatXY.KatZ, "'", "''") & "%'"

                Dim iAnzahlZuLadendeSaetze As Integer = 0
                Dim iAnzahlZuLadendeSaetze2 As Integer = 0

                'Über Webservice (Soll aufgrund von Userrechten so laufen):
                Dim dsAnzahlZuLadendeSaetze As DataSet = _
                        Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, ob, sQry, "", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)
                Dim dsAnzahlZuLadendeSaetze2 As DataSet = _
                        Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, ob, sQry2, "", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)

                ' A missing table, a missing row or a DBNull count leaves the count at 0, which
                ' skips the matching transfer stage.
                If dsAnzahlZuLadendeSaetze.Tables.Count > 0 Then
                    If dsAnzahlZuLadendeSaetze.Tables(0).Rows.Count > 0 Then
                        Dim oRow As DataRow = dsAnzahlZuLadendeSaetze.Tables(0).Rows(0)
                        If Not oRow("Anzahl") Is DBNull.Value Then
                            iAnzahlZuLadendeSaetze = Integer.Parse(oRow("Anzahl").ToString)
                        End If
                    End If
                End If

                If dsAnzahlZuLadendeSaetze2.Tables.Count > 0 Then
                    If dsAnzahlZuLadendeSaetze2.Tables(0).Rows.Count > 0 Then
                        Dim oRow As DataRow = dsAnzahlZuLadendeSaetze2.Tables(0).Rows(0)
                        If Not oRow("Anzahl") Is DBNull.Value Then
                            iAnzahlZuLadendeSaetze2 = Integer.Parse(oRow("Anzahl").ToString)
                        End If
                    End If
                End If

                ' With no articles the article stage is skipped entirely, including the
                ' compaction, but long texts are still transferred.
                If Not iAnzahlZuLadendeSaetze > 0 Then
                    'Kein Artikel zu laden, aber Langtext überträgen

                Else

                    Me.bnStatusProgressText = sKatZ & ": " & iAnzahlZuLadendeSaetze.ToString & " Artikel zu laden"

                    Application.DoEvents()

                    'Virtueller SCHLUESSEL:
                    Dim sSchluessel As String = ""
                    ' Paging cursor: each query asks for Schluessel greater than the catalog key
                    ' plus the last Artikelnummer received. The first pass, with an empty cursor,
                    ' compares against the bare key, e.g. "ABCD".
                    Dim iDatensaetzeSoFar As Integer = 0

                    'Paketgröße für Download bereitstllen
                    Dim iPaketSize As Integer = Me.objSettings.KatUeb_Paketgroesse_HTTPWAN

                    ' Batch size depends on the channel: the WAN setting for internet mode, the
                    ' HTTP-LAN setting for mode 2 and the SQL-LAN setting for mode 3.
                    If iUebMode = 2 Then
                        iPaketSize = Me.objSettings.KatUeb_Paketgroesse_HTTPLAN
                    ElseIf iUebMode = 3 Then
                        iPaketSize = Me.objSettings.KatUeb_Paketgroesse_SQLLAN
                    End If

                    Dim sSelectArtikelA As String = ""
                    Dim sSelectArtikelB As String = ""
                    Dim bFertigArtikel As Boolean = False

                    While bFertigArtikel = False

                        'Abfragen zusammenstellen:
                        sSelectArtikelA = "SELECT TOP " & iPaketSize.ToString & " dbo.ARTSATZA.* FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Schluessel > '" _
                                & Replace(oKatXY.KatZ & sSchluessel, "'", "''") & "'" _
                                & " AND dbo.ARTSATZA.Bereich = '" & Replace(oKatXY.KatZ, "'", "''") & "'" _
                                & " ORDER BY dbo.ARTSATZA.Schluessel ASC"

                        ' ARTSATZB has no Bereich filter, so the B rows that do not belong to
                        ' this batch's A keys are dropped before they are inserted.
                        sSelectArtikelB = "SELECT TOP " & iPaketSize.ToString & " dbo.ARTSATZB.* FROM dbo.ARTSATZB WHERE dbo.ARTSATZB.Schluessel > '" _
                                & Replace(oKatXY.KatZ & sSchluessel, "'", "''") & "'" _
                                & " ORDER BY dbo.ARTSATZB.Schluessel ASC"


                        Dim dsQry1Result As New DataSet
                        Dim dsQry2Result As New DataSet


                        ' The timeout is set on the web service proxy before every batch, because
                        ' large batches can take longer than ordinary calls.
                        Me.objConnector.objService.Timeout = objSettings.Timeout_Katalogsuebertragung

                        ' All three branches fill the same two DataSets, so the code that follows
                        ' does not depend on the mode.
                        If iUebMode = 1 Then

                            dsQry1Result = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, ob, sSelectArtikelA, "", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)
                            dsQry2Result = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, ob, sSelectArtikelB, "", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)

                        ElseIf iUebMode = 2 Then

                            Dim bReturnValueAvailable As Boolean = True
                            Dim sReturnValuessName As String = ""

                            ' The local data service takes the query and connection parameters
                            ' directly, without the web service authentication object.
                            dsQry1Result = Me.objConnector.objServiceLocalData.QueryDBSelectForDataSet(sSelectArtikelA, bReturnValueAvailable, sReturnValuessName, "<DATASERVICE-KEY>", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)
                            dsQry2Result = Me.objConnector.objServiceLocalData.QueryDBSelectForDataSet(sSelectArtikelB, bReturnValueAvailable, sReturnValuessName, "<DATASERVICE-KEY>", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)

                        ElseIf iUebMode = 3 Then

                            'Lokaler SQL-Zugriff

                            Using oSCon As New SqlConnection
                                ' The connection string is built from the source parameters
                                ' returned by getArtKatalogPfadDetailsByPfad.
                                oSCon.ConnectionString = "Data Source = " & sKat_Datenquelle & ";" _
                                    & "Initial Catalog = " & sKat_Dbname & ";" _
                                    & "uid = " & sKat_Username & ";" _
                                    & "pwd = " & sKat_Passwd & ";"

                                Try
                                    oSCon.Open()
                                    If oSCon.State = ConnectionState.Open Then

                                        Dim oSCmdQry1 As New SqlCommand(sSelectArtikelA, oSCon)
                                        Dim oSCmdQry2 As New SqlCommand(sSelectArtikelB, oSCon)

                                        Dim dataAdapter As New SqlDataAdapter(oSCmdQry1)
                                        dataAdapter.Fill(dsQry1Result)
                                        Dim dataAdapter2 As New SqlDataAdapter(oSCmdQry2)
                                        dataAdapter2.Fill(dsQry2Result)

                                    End If
                                Catch ex As Exception
                                    ' SQL errors are shown but not rethrown, so the DataSets stay
                                    ' empty and the loop below ends the stage.
                                    MessageBox.Show("Fehler beim direkten Zugriff auf den SQL-Server: " & ex.Message.ToString)
                                Finally
                                    oSCon.Close()
                                End Try
                            End Using

                        End If

                        'Rückgabewert auswerten:
                        If dsQry1Result.Tables.Count > 0 Then
                            If dsQry1Result.Tables(0).Rows.Count > 0 Then

                                'Datensätze einfügen:
                                Dim oDataRowColl As DataRowCollection = dsQry1Result.Tables(0).Rows
                                ' A rows are inserted first; the B rows that follow are kept only
                                ' if a matching Schluessel exists in this batch of A.
                                bnMOBBasis.clsFunctions.insertArtikelARTSATZA(oDataRowColl, oKat)

                                Dim oDataRowColl2 As DataRowCollection = dsQry2Result.Tables(0).Rows
                                ' Rows are walked from the end so that RemoveAt does not shift the
                                ' indexes still to be visited.
                                For iB As Integer = oDataRowColl2.Count - 1 To 0 Step -1
                                    If dsQry1Result.Tables(0).Select("Schluessel = '" & Replace(oDataRowColl2(iB)("Schluessel").ToString, "'", "''") & "'").Length = 0 Then oDataRowColl2.RemoveAt(iB)
                                Next
                                bnMOBBasis.clsFunctions.insertArtikelARTSATZB(oDataRowColl2, oKat)

                                'Und anzeigen ...

                                If Not dsQry1Result.Tables(0).Rows(dsQry1Result.Tables(0).Rows.Count - 1)("Artikelnummer") Is DBNull.Value Then
                                    ' The last row's Artikelnummer becomes the next cursor;
                                    ' because the query is sorted by Schluessel ascending, the
                                    ' last row is the highest one.
                                    sSchluessel = dsQry1Result.Tables(0).Rows(dsQry1Result.Tables(0).Rows.Count - 1)("Artikelnummer").ToString
                                End If

                                iDatensaetzeSoFar += dsQry1Result.Tables(0).Rows.Count

                                Me.bnStatusProgressText = sKatZ & ": " & iDatensaetzeSoFar.ToString & " von " & iAnzahlZuLadendeSaetze.ToString _
                                    & " Artikeldatensätzen übertragen."

                                Application.DoEvents()

                                ' Shrinks the last batch to exactly the remainder. Example with
                                ' 2500 records and a batch size of 1000: after 2000 records 500
                                ' remain, which is not more than 1000, so the next query asks for
                                ' TOP 500.
                                If iAnzahlZuLadendeSaetze - iDatensaetzeSoFar > iPaketSize Then
                                    'Gut, das geht
                                Else
                                    iPaketSize = iAnzahlZuLadendeSaetze - iDatensaetzeSoFar
                                End If


                                ' The stage also stops when the form is hidden, so closing the
                                ' window ends a running transfer at the next batch.
                                If iDatensaetzeSoFar >= iAnzahlZuLadendeSaetze Or Me.Visible = False Then
                                    'Fertig
                                    bFertigArtikel = True

                                    Me.bnStatusProgressText = sKatZ & ": Es wurden " & iDatensaetzeSoFar.ToString _
                                        & " Artikel geladen."
                                    Application.DoEvents()

                                End If

                            Else
                                '... keine Daten zum Einfügen mehr ...
                                bFertigArtikel = True
                            End If

                        Else
                            bFertigArtikel = True
                        End If

                    End While


                    'Am Ende den Katalog neu schreiben, damit keine verwaisten Datensätze verloren gehen:

                    Me.bnStatusProgressText = sKatZ & ": Komprimie Artikel-Datenbank"
                    Application.DoEvents()

                    ' The local Access database of the catalog is compacted after all article
                    ' batches have been inserted.
                    CompressAccessDataBase(clsFunctions.Path2App_Data & oKat.PfadA)

                End If

                'Und ebenso alle Langtext übertragen

                If Not iAnzahlZuLadendeSaetze2 > 0 Then
                    'Kein Text. Also kein Problem

                Else
                    Me.bnStatusProgressText = sKatZ & ": " & iAnzahlZuLadendeSaetze2.ToString & " Langtexte zu laden"
                    Application.DoEvents()

                    'Virtueller SCHLUESSEL:
                    Dim sSchluessel As String = ""
                    ' Long texts use the same batching, but the cursor is the last LangtextNr
                    ' itself, with no catalog-key prefix.
                    Dim iDatensaetzeSoFar As Integer = 0

                    'Paketgröße für Download bereitstllen
                    Dim iPaketSize As Integer = Me.objSettings.KatUeb_Paketgroesse_HTTPWAN

                    If iUebMode = 2 Then
                        iPaketSize = Me.objSettings.KatUeb_Paketgroesse_HTTPLAN
                    ElseIf iUebMode = 3 Then
                        iPaketSize = Me.objSettings.KatUeb_Paketgroesse_SQLLAN
                    End If

                    ' An empty cursor on the first pass matches every LangtextNr that starts with
                    ' the catalog key.
                    Dim sSelect = ""
                    Dim bFertig As Boolean = False

                    While bFertig = False

                        'Abfragen zusammenstellen:
                        sSelect = "SELECT TOP " & iPaketSize.ToString & " dbo.LANGTEXT.* FROM dbo.LANGTEXT WHERE dbo.LANGTEXT.LangtextNr > '" _
                                & Replace(sSchluessel, "'", "''") & "'" _
                                & " AND dbo.LANGTEXT.LangtextNr LIKE '" & Replace(oKatXY.KatZ, "'", "''") & "%'" _
                                & " ORDER BY dbo.LANGTEXT.LangtextNr ASC"

                        Dim dsQryResult As New DataSet


                        Me.objConnector.objService.Timeout = objSettings.Timeout_Katalogsuebertragung

                        If iUebMode = 1 Then

                            dsQryResult = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, ob, sSelect, "", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)


                        ElseIf iUebMode = 2 Then

                            Dim bReturnValueAvailable As Boolean = True
                            Dim sReturnValuessName As String = ""

                            dsQryResult = Me.objConnector.objServiceLocalData.QueryDBSelectForDataSet(sSelect, bReturnValueAvailable, sReturnValuessName, "<DATASERVICE-KEY>", sKat_Datenquelle, sKat_Dbname, sKat_Username, sKat_Passwd)


                        ElseIf iUebMode = 3 Then

                            'Lokaler SQL-Zugriff

                            Using oSCon As New SqlConnection
                                oSCon.ConnectionString = "Data Source = " & sKat_Datenquelle & ";" _
                                    & "Initial Catalog = " & sKat_Dbname & ";" _
                                    & "uid = " & sKat_Username & ";" _
                                    & "pwd = " & sKat_Passwd & ";"

                                Try
                                    oSCon.Open()
                                    If oSCon.State = ConnectionState.Open Then

                                        Dim oSCmdQry As New SqlCommand(sSelect, oSCon)

                                        Dim dataAdapter As New SqlDataAdapter(oSCmdQry)
                                        dataAdapter.Fill(dsQryResult)

                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Fehler beim direkten Zugriff auf den SQL-Server: " & ex.Message.ToString)
                                Finally
                                    oSCon.Close()
                                End Try
                            End Using

                        End If

                        'Rückgabewert auswerten:
                        If dsQryResult.Tables.Count > 0 Then
                            If dsQryResult.Tables(0).Rows.Count > 0 Then

                                'Datensätze einfügen:
                                Dim oDataRowColl As DataRowCollection = dsQryResult.Tables(0).Rows

                                ' Long-text rows are inserted as received; unlike ARTSATZB they
                                ' are already limited to this catalog by the LIKE filter.
                                bnMOBBasis.clsFunctions.insertArtikelLANGTEXT(oDataRowColl, oKat)

                                'Und anzeigen ...

                                If Not dsQryResult.Tables(0).Rows(dsQryResult.Tables(0).Rows.Count - 1)("LangtextNr") Is DBNull.Value Then
                                    sSchluessel = dsQryResult.Tables(0).Rows(dsQryResult.Tables(0).Rows.Count - 1)("LangtextNr").ToString
                                End If

                                iDatensaetzeSoFar += dsQryResult.Tables(0).Rows.Count

                                Me.bnStatusProgressText = sKatZ & ": " & iDatensaetzeSoFar.ToString & " von " & iAnzahlZuLadendeSaetze2.ToString _
                                    & " Langtexten übertragen."

                                Application.DoEvents()

                                If iAnzahlZuLadendeSaetze2 - iDatensaetzeSoFar > iPaketSize Then
                                    'Gut, das geht
                                Else
                                    iPaketSize = iAnzahlZuLadendeSaetze2 - iDatensaetzeSoFar
                                End If

                                ' Same end conditions as the article stage: count reached, form
                                ' hidden, or an empty result.
                                If iDatensaetzeSoFar >= iAnzahlZuLadendeSaetze2 Or Me.Visible = False Then
                                    'Fertig

                                    bFertig = True

                                    Me.bnStatusProgressText = sKatZ & ": Es wurden " & iDatensaetzeSoFar.ToString _
                                        & " Langtexte geladen."
                                    Application.DoEvents()

                                End If

                            Else
                                '... keine Daten zum Einfügen mehr ...
                                bFertig = True
                            End If

                        Else
                            bFertig = True
                        End If

                    End While

                End If

            Catch ex As Exception
                ' An error ends only this catalog; the loop moves on to the next one.
                state = False
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.Err
                Application.DoEvents()
                MessageBox.Show(ex.Message)
            End Try

            ' The key is added even when the catalog's transfer failed in the catch above.
            lUebertragungsliste.Add(sKatZ)


        Next

        If state Then
            ' The timestamp of the last catalog update is stored only when state is still True
            ' after the loop.
            bnMOBBasis.clsFunctions.setGrdFeld("MobLKatalogAkt", Date.Now.ToString)
        End If


        ' Status wieder auf Web setzen ..:
        If state Then
            Try
                Me.bnStatusProgressText = "Katalogsübertragung abschliessen"
                Application.DoEvents()

                Dim ob As New de.velvoro.mob.MobStateInfo
                ob.Message = ""
                ob.state = True

                ' The local sync status is sent to the web service, and the object it returns is
                ' stored as the web-side status; any failure here is ignored.
                ob.oStatusAbgleich = bnMOBBasis.clsFunctions.getStatusAbgleichObjektLokal(Me.objSettings)

                objConnector.objService.SetStatus(objConnector.objAuth, ob)

                bnMOBBasis.clsFunctions.setStatusAbgleichObjektWeb(ob.oStatusAbgleich)

            Catch ex As Exception
            End Try
        End If

        ' Nothing tells the caller that every catalog was transferred, rather than just the listed
        ' subset.
        If bOneMoreNotSelected = False Then
            'Alle Kataloge wurden übertragen,
            '-> Liste auf NULL setzen:
            lUebertragungsliste = Nothing
        End If

        ' The UI is reset and the local catalog list is refreshed on the normal path only; the
        ' early returns skip this step.
        Me.Cursor = Cursors.Arrow
        Me.bnStatusProgress = enuStatusProgress.Err
        Application.DoEvents()

        'Jetzt Liste der lokalen Kataloge schreiben:
        AktualisiereLokaleKataloge(True)

        lbl_Status.Text &= "/ " & "Ende: " & Date.Now.ToString


        ' Either the processed catalog keys or Nothing, as decided above.
        Return lUebertragungsliste

    End Function


End Class
