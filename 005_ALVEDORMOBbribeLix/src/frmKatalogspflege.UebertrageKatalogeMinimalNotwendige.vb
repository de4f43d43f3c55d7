' Copies article data for a set of required catalogues from a remote article database into local
' storage, one catalogue at a time. UebertrageKatalogeMinimalNotwendige picks a transfer route
' from three radio buttons: the web service over the internet, a local data service over the LAN,
' or a direct SQL Server connection. It checks that the route can be reached, then walks the
' form's dArtikelNotwendig dictionary, whose keys are catalogue codes and whose values are lists
' of strings appended to those codes. For each catalogue found in the web service's catalogue
' list, it registers the catalogue locally and fetches ARTSATZA, ARTSATZB and LANGTEXT rows in
' batches of up to 500 keys for the bnMOBBasis.clsFunctions insert routines. The ByRef state flag
' and the form's status bar, cursor and progress text carry the outcome; a successful run stores a
' timestamp and reports the sync status to the web service.
#Region "Imports"
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBCustomClasses
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
#End Region

Partial Public Class frmKatalogspflege
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Returns Nothing with state False when there is no dictionary to work from, and returns the
    ''' still empty list when the chosen route cannot be reached. Two catalogue codes can be passed
    ''' in to be skipped even when they are found. state is only written on the paths shown here, so
    ''' it keeps the caller's value if no catalogue reaches the local insert.
    ''' </summary>
    Private Function UebertrageKatalogeMinimalNotwendige(ByRef state As Boolean, ByVal sKatalogAuslassen1 As String, ByVal sKatalogAuslassen2 As String) As List(Of String)
        If Me.dArtikelNotwendig Is Nothing Then
            state = False
            Return Nothing
        End If
        Dim lStatusUeberNoetig As New List(Of String)
        ' The start time goes into the label here, and the end time is appended to it at the end
        ' of the method.
        lbl_Status.Text = "Beginn: " & DateTime.Now.ToString
        Me.Cursor = Cursors.WaitCursor
        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.start
        ' The method runs on the UI thread, so DoEvents lets the status text repaint; it also
        ' processes user input, which is why the batch loops below check Me.Visible.
        Application.DoEvents()
        ' Stays 0 when no radio button is checked; then neither reachability test runs and no
        ' batch query is issued. The key batches are still walked until they run out, and nothing
        ' is inserted.
        Dim iUebertragungsart As Integer = 0
        Dim sURI_LocalDataserice As String = ""
        If rb_UebertragungWAN.Checked Then
            iUebertragungsart = 1
        ElseIf rb_UebertragungLAN.Checked Then
            iUebertragungsart = 2
        ElseIf rb_UebertragungLANSQL.Checked Then
            iUebertragungsart = 3
        End If
        'iUebertragungsart:   1 - INET  2 - LAN  3 - LAN via SQL
        If iUebertragungsart = 2 Or iUebertragungsart = 3 Then
            Dim objState As New MobStateInfo
            objState.Message = ""
            objState.state = True
            Try
                ' The LAN data service address comes from the settings and is set on the local
                ' data client before it is tested.
                sURI_LocalDataserice = objSettings.LANDataserviceURI
                Me.objConnector.objServiceLocalData.Url = sURI_LocalDataserice
                If (Not objState.state) Then
                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.stop
                    Application.DoEvents()
                    MessageBox.Show("Meldung vom Webservice: " & objState.Message & vbCrLf & vbCrLf & "Die Katalogsübertragung kann nicht durchgeführt werden.", "Abbruch des Webservices", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return lStatusUeberNoetig
                End If

                ' This test also runs for mode 3, so a direct SQL transfer still needs the LAN
                ' data service to answer.
                If Not (objConnector.testZugriffLocalDataservice(sURI_LocalDataserice)) Then
                    Me.Cursor = Cursors.Arrow
                    Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.stop
                    Application.DoEvents()
                    MessageBox.Show("Der Zugriff auf den lokalen Datendienst (via LAN) war nicht erfolgreich.", "Kein Datendienst-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return lStatusUeberNoetig
                Else

                    Me.objConnector.objServiceLocalData.Url = sURI_LocalDataserice
                End If

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.stop
                Application.DoEvents()
                MessageBox.Show("Zugriffsfehler - Prüfen und Zugriff auf lokalen Datendienst (LAN): " & ex.Message)
                Return lStatusUeberNoetig
            End Try
        ElseIf iUebertragungsart = 1 Then
            Dim sZugriffsMeldung As String = ""
            ' Only the internet route is tested through objConnector.testZugriff, and the message
            ' it supplies is appended to the error dialog.
            If Not (Me.objConnector.testZugriff(sZugriffsMeldung)) Then
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.stop
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sZugriffsMeldung, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return lStatusUeberNoetig
            End If
        End If
        Dim isAborted As Boolean = False
        Dim bKatalogFehler As Boolean = False
        ' One iteration per catalogue code. A failure inside the Try is reported and the loop
        ' moves on to the next catalogue instead of aborting.
        For Each oKeyValue As KeyValuePair(Of String, List(Of String)) In Me.dArtikelNotwendig
            Dim sArtBereichKatalog As String = oKeyValue.Key
            Dim sOriginalArtBereichKatalog As String = oKeyValue.Key
            Try
                Me.bnStatusProgressText = sArtBereichKatalog & ": Übertragung vorbereiten"
                Application.DoEvents()
                Dim objState As New MobStateInfo
                objState.Message = ""
                objState.state = True
                ' The full catalogue list is requested from the web service again for each
                ' dictionary entry, whatever the transfer mode.
                Dim objArtikelKataloge As MobArtikelKataloge = Me.objConnector.objService.GetArtikelkataloge(Me.objConnector.objAuth, objState)
                Dim objArtikelKatalog As New MobArtikelKatalog
                Dim itemfound As Boolean = False
                For Each oItem As [MobArtikelKatalog] In objArtikelKataloge.ItemsContainer
                    ' Entries are matched on KatZ, and the first match wins.
                    If oItem.KatZ = sArtBereichKatalog Then
                        objArtikelKatalog = oItem
                        sOriginalArtBereichKatalog = oItem.KatB
                        itemfound = True
                        Exit For
                    End If
                Next
                ' Catalogues that are not found and the two excluded codes are both skipped. Only
                ' a missing catalogue shows a message, held for two seconds, so that it can be
                ' read.
                If Not (itemfound) Or objArtikelKatalog.KatZ = sKatalogAuslassen1 Or objArtikelKatalog.KatZ = sKatalogAuslassen2 Then
                    If Not (itemfound) Then
                        Me.bnStatusProgressText = sArtBereichKatalog & ": KEIN SQL KATALOG"
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(2000)
                        Application.DoEvents()
                    End If
                Else
                    Me.bnStatusProgressText = sArtBereichKatalog & ": Lokale Vorbereitungen"
                    Application.DoEvents()

                    Dim objKatalog As New cls_Katalog
                    objKatalog.KatZ = objArtikelKatalog.KatZ
                    objKatalog.KatB = objArtikelKatalog.KatB
                    objKatalog.Adresse = objArtikelKatalog.KatAdr
                    ' The service reports OCI as a number: 0 maps to False and any other value
                    ' maps to True.
                    If objArtikelKatalog.OCI = 0 Then
                        objKatalog.OCI = False
                    Else
                        objKatalog.OCI = True
                    End If
                    objKatalog.OCIBenutzer = objArtikelKatalog.OCIUSERName
                    objKatalog.OCIPasswort = objArtikelKatalog.OCIPasswort
                    objKatalog.OCIKdNr = objArtikelKatalog.OCIKDNummer
                    objKatalog.OCIKennung = objArtikelKatalog.OCIKennung
                    objKatalog.OCIParameter = ""
                    objKatalog.Kataloggruppe = objArtikelKatalog.KatalogGruppe
                    ' state is reassigned for every catalogue that gets this far, but an earlier
                    ' False set in the Catch is kept.
                    state = bnMOBBasis.clsFunctions.insertKatalog(objKatalog, True) And Not bKatalogFehler
                    Dim sArtikelDB_Pfad As String = ""
                    Dim sArtikelDB_Server As String = ""
                    Dim sArtikelDB_DB As String = ""
                    Dim sArtikelDB_User As String = ""

                    ' The path, server, database and user strings filled here are passed unchanged
                    ' to every count and batch query for this catalogue.
                    Me.objConnector.getArtKatalogPfadDetailsByPfad(objArtikelKatalog.Pfad, sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)

                    ' Counts every long text whose number starts with the catalogue code, not only
                    ' the requested keys, so the result can exceed the number of entries in the
                    ' list. For example, KatZ O'K becomes the pattern 'O''K%' because single
                    ' quotes are doubled.
                    Dim sSelectLangtextAnzahl As String = "SELECT COUNT(LangtextNr) As Anzahl FROM dbo.LANGTEXT WHERE dbo.LANGTEXT.LangtextNr LIKE '" & Replace(objArtikelKatalog.KatZ, "'", "''") & "%'"
                    Dim iArtikelAnzahl As Integer = oKeyValue.Value.Count
                    Dim iArtikelAbzurufen As Integer = 0
                    ' This count always goes through the internet web service, even when the
                    ' batches themselves use the LAN or direct SQL route.
                    Dim dsAnzahlen As DataSet = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, objState, sSelectLangtextAnzahl, "", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                    If dsAnzahlen.Tables.Count > 0 Then
                        If dsAnzahlen.Tables(0).Rows.Count > 0 Then
                            Dim rwCount As DataRow = dsAnzahlen.Tables(0).Rows(0)
                            If Not (rwCount.Item("Anzahl") Is DBNull.Value) Then
                                ' A NULL count leaves iArtikelAbzurufen at 0, which skips the long
                                ' text section below.
                                iArtikelAbzurufen = Integer.Parse(rwCount.Item("Anzahl").ToString)
                            End If
                        End If
                    End If

                    ' The article section runs only when the dictionary entry has at least one
                    ' key; the long text section further down is decided separately.
                    If iArtikelAnzahl > 0 Then
                        Me.bnStatusProgressText = sArtBereichKatalog & ": " & iArtikelAnzahl.ToString & " Artikel zu laden"
                        Application.DoEvents()
                        Dim sLastIdent As String = ""
                        Dim iAnzahlGeladen As Integer = 0
                        Dim iPaketgroesse As Integer = objSettings.KatUeb_Paketgroesse_HTTPWAN
                        If iUebertragungsart = 2 Then
                            iPaketgroesse = objSettings.KatUeb_Paketgroesse_HTTPLAN
                        End If
                        If iUebertragungsart = 3 Then
                            iPaketgroesse = objSettings.KatUeb_Paketgroesse_SQLLAN
                        End If
                        Dim sSelectArtikelSettings As String = ""
                        Dim sSelectParamsSettings As String = ""
                        Dim bfillDicArtikelFinished As Boolean = False
                        ' iPaketgroesse1 caps each batch at 500 keys, and iPaketgroesse2 is the
                        ' index of the next key to send, carried over between batches. With 1200
                        ' keys the batches are indexes 0 to 499, 500 to 999 and 1000 to 1199.
                        Dim iPaketgroesse1 As Integer = 500
                        Dim iPaketgroesse2 As Integer = 0
                        Do Until bfillDicArtikelFinished
                            Dim iPaketgroesse1Istzustand As Integer = iPaketgroesse1
                            Dim sSchluesselListe As String = "("
                            ' Each pass starts at the first unsent key and stops after 500 keys or
                            ' at the end of the list, whichever comes first.
                            For index As Integer = iPaketgroesse2 To oKeyValue.Value.Count - 1
                                If Not (sSchluesselListe = "(") Then
                                    sSchluesselListe = sSchluesselListe & ", "
                                End If
                                ' The database key is the catalogue code followed by the list
                                ' entry, with quotes doubled. For code AB and entries 1 and 2, the
                                ' list becomes ('AB1', 'AB2').
                                sSchluesselListe = sSchluesselListe & "'" & Replace(oKeyValue.Key & oKeyValue.Value.Item(index), "'", "''") & "'"
                                iPaketgroesse2 = iPaketgroesse2 + 1
                                iPaketgroesse1Istzustand = iPaketgroesse1Istzustand - 1
                                If iPaketgroesse1Istzustand = 0 Then
                                    Exit For
                                End If
                            Next
                            sSchluesselListe = sSchluesselListe & ")"
                            ' The flag is set as soon as the last key is queued, so this final
                            ' batch is still queried and stored before Do Until ends the loop.
                            If iPaketgroesse2 >= oKeyValue.Value.Count Then
                                bfillDicArtikelFinished = True
                            End If
                            ' Article rows are filtered both by the key list and by Bereich equal
                            ' to the catalogue code; the parameter rows in the next query are
                            ' filtered by key only.
                            sSelectArtikelSettings = "SELECT dbo.ARTSATZA.* FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Schluessel IN " & sSchluesselListe & " AND dbo.ARTSATZA.Bereich = '" & Replace(objArtikelKatalog.KatZ, "'", "''") & "' ORDER BY dbo.ARTSATZA.Schluessel ASC"
                            sSelectParamsSettings = "SELECT dbo.ARTSATZB.* FROM dbo.ARTSATZB WHERE dbo.ARTSATZB.Schluessel IN " & sSchluesselListe & " ORDER BY dbo.ARTSATZB.Schluessel ASC"
                            Dim dsArtikelSettings As New DataSet
                            Dim dsParamsSettings As New DataSet
                            ' The timeout is set on the web service client used by mode 1. The LAN
                            ' client and the direct SQL connection do not receive it here.
                            Me.objConnector.objService.Timeout = Me.objSettings.Timeout_Katalogsuebertragung
                            If iUebertragungsart = 1 Then
                                dsArtikelSettings = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, objState, sSelectArtikelSettings, "", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                                dsParamsSettings = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, objState, sSelectParamsSettings, "", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                            ElseIf iUebertragungsart = 2 Then
                                Dim bsuccess As Boolean = True
                                Dim ssuccess As String = ""
                                dsArtikelSettings = Me.objConnector.objServiceLocalData.QueryDBSelectForDataSet(sSelectArtikelSettings, bsuccess, ssuccess, "<LOCAL_DATASERVICE_KEY>", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                                dsParamsSettings = Me.objConnector.objServiceLocalData.QueryDBSelectForDataSet(sSelectParamsSettings, bsuccess, ssuccess, "<LOCAL_DATASERVICE_KEY>", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                            ElseIf iUebertragungsart = 3 Then
                                ' A fresh connection is opened and closed for each batch. If it
                                ' cannot be opened, a message is shown, the DataSets stay without
                                ' tables, and the loop goes on with the next batch.
                                Using SQLConn As New SqlConnection
                                    SQLConn.ConnectionString = "Data Source = " & sArtikelDB_Pfad & ";Initial Catalog = " & sArtikelDB_Server & ";uid = " & sArtikelDB_DB & ";pwd = " & sArtikelDB_User & ";"
                                    Try
                                        SQLConn.Open()
                                        If (SQLConn.State = ConnectionState.Open) Then
                                            Dim sqlCmdProdData As New SqlCommand(sSelectArtikelSettings, SQLConn)
                                            Dim sqlCmdSpecialPriceData As New SqlCommand(sSelectParamsSettings, SQLConn)
                                            Dim sqlAdapterProdData As New SqlDataAdapter(sqlCmdProdData)
                                            sqlAdapterProdData.Fill(dsArtikelSettings)
                                            Dim sqlAdapterSpecialPriceData As New SqlDataAdapter(sqlCmdSpecialPriceData)
                                            sqlAdapterSpecialPriceData.Fill(dsParamsSettings)
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Fehler beim direkten Zugriff auf den SQL-Server: " + ex.Message.ToString)
                                    Finally
                                        SQLConn.Close()
                                    End Try
                                End Using
                            End If
                            ' A batch that returns no rows ends the loop only when no keys are
                            ' left to request. A DataSet with no table, such as after a failed
                            ' direct SQL fill, leaves the flag alone and the next batch follows.
                            If dsArtikelSettings.Tables.Count > 0 Then
                                ' Both row collections go to the local insert routines with
                                ' objKatalog, which ties them to the catalogue registered above.
                                ' The parameter DataSet is read through Tables(0) whenever the
                                ' article query returned rows.
                                If dsArtikelSettings.Tables(0).Rows.Count > 0 Then
                                    Dim oRowColectionArtikel As DataRowCollection = dsArtikelSettings.Tables(0).Rows
                                    bnMOBBasis.clsFunctions.insertArtikelARTSATZA(oRowColectionArtikel, objKatalog)
                                    Dim oRowCollectionParams As DataRowCollection = dsParamsSettings.Tables(0).Rows
                                    bnMOBBasis.clsFunctions.insertArtikelARTSATZB(oRowCollectionParams, objKatalog)
                                    If Not (dsArtikelSettings.Tables(0).Rows(dsArtikelSettings.Tables(0).Rows.Count - 1)("Artikelnummer") Is DBNull.Value) Then
                                        sLastIdent = dsArtikelSettings.Tables(0).Rows(dsArtikelSettings.Tables(0).Rows.Count - 1)("Artikelnummer").ToString
                                    End If
                                    ' Counts the rows returned, not the keys sent. If some keys
                                    ' have no row, the total never reaches iArtikelAnzahl, and the
                                    ' loop ends through the key check at the top of the batch
                                    ' instead.
                                    iAnzahlGeladen = iAnzahlGeladen + dsArtikelSettings.Tables(0).Rows.Count
                                    Me.bnStatusProgressText = sArtBereichKatalog & ": " & iAnzahlGeladen.ToString & " von " & iArtikelAnzahl.ToString & " Artikeldatensätzen übertragen."
                                    Application.DoEvents()
                                    If iArtikelAnzahl - iAnzahlGeladen <= iPaketgroesse Then
                                        iPaketgroesse = iArtikelAnzahl - iAnzahlGeladen
                                    End If
                                    ' Stops when the returned rows reach the number of requested
                                    ' keys, or when the form is no longer visible after DoEvents.
                                    If iAnzahlGeladen >= iArtikelAnzahl Or Me.Visible = False Then
                                        bfillDicArtikelFinished = True
                                        Me.bnStatusProgressText = sArtBereichKatalog & ": Es wurden " & iAnzahlGeladen.ToString & " Artikel geladen."
                                        Application.DoEvents()
                                    End If
                                Else
                                    bfillDicArtikelFinished = iPaketgroesse2 >= oKeyValue.Value.Count
                                End If
                            End If
                        Loop

                        Me.bnStatusProgressText = sArtBereichKatalog & ": Komprimie Artikel-Datenbank"
                        Application.DoEvents()
                        ' After the article batches, the local database file at the path built
                        ' from clsFunctions.Path2App_Data and objKatalog.PfadA is compacted. This
                        ' runs only when articles were requested for this catalogue.
                        Me.CompressAccessDataBase(clsFunctions.Path2App_Data & objKatalog.PfadA)
                    Else

                    End If

                    ' Langtexte
                    If iArtikelAbzurufen > 0 Then
                        ' The message says "<=" because at most the number of requested keys can
                        ' arrive, while the total shown is the larger prefix count.
                        Me.bnStatusProgressText = sArtBereichKatalog & ": <= " & oKeyValue.Value.Count.ToString & " von " & iArtikelAbzurufen.ToString & " Langtexten zu laden"
                        Application.DoEvents()
                        Dim sLastIdent As String = ""
                        Dim iAnzahlGeladen As Integer = 0
                        Dim iPaketgroesse As Integer = objSettings.KatUeb_Paketgroesse_HTTPWAN
                        If iUebertragungsart = 2 Then
                            iPaketgroesse = objSettings.KatUeb_Paketgroesse_HTTPLAN
                        End If
                        If iUebertragungsart = 3 Then
                            iPaketgroesse = objSettings.KatUeb_Paketgroesse_SQLLAN
                        End If
                        Dim sSelectLangtext As String = ""
                        Dim bfillDicLangtextFinished As Boolean = False
                        Dim iPaketgroesse1 As Integer = 500
                        Dim iPaketgroesse2 As Integer = 0
                        ' Batching works exactly like the article loop: up to 500 keys per
                        ' request, with iPaketgroesse2 carried over between batches.
                        Do Until bfillDicLangtextFinished
                            Dim iPaketgroesse1Istzustand As Integer = iPaketgroesse1
                            Dim sSchluesselListe As String = "("
                            For index As Integer = iPaketgroesse2 To oKeyValue.Value.Count - 1
                                If Not (sSchluesselListe = "(") Then
                                    sSchluesselListe = sSchluesselListe & ", "
                                End If
                                sSchluesselListe = sSchluesselListe & "'" & Replace(oKeyValue.Key & oKeyValue.Value.Item(index), "'", "''") & "'"
                                iPaketgroesse2 = iPaketgroesse2 + 1
                                iPaketgroesse1Istzustand = iPaketgroesse1Istzustand - 1
                                If iPaketgroesse1Istzustand = 0 Then
                                    Exit For
                                End If
                            Next
                            sSchluesselListe = sSchluesselListe & ")"
                            If iPaketgroesse2 >= oKeyValue.Value.Count Then
                                bfillDicLangtextFinished = True
                            End If
                            sSelectLangtext = "SELECT dbo.LANGTEXT.* FROM dbo.LANGTEXT WHERE dbo.LANGTEXT.LangtextNr IN " & sSchluesselListe & " ORDER BY dbo.LANGTEXT.LangtextNr ASC"
                            Dim dsLangtext As New DataSet
                            Me.objConnector.objService.Timeout = Me.objSettings.Timeout_Katalogsuebertragung
                            If iUebertragungsart = 1 Then
                                dsLangtext = Me.objConnector.objService.QueryDBSelectForDataSet(Me.objConnector.objAuth, objState, sSelectLangtext, "", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                            ElseIf iUebertragungsart = 2 Then
                                Dim bsuccess As Boolean = True
                                Dim ssuccess As String = ""
                                dsLangtext = Me.objConnector.objServiceLocalData.QueryDBSelectForDataSet(sSelectLangtext, bsuccess, ssuccess, "<LOCAL_DATASERVICE_KEY>", sArtikelDB_Pfad, sArtikelDB_Server, sArtikelDB_DB, sArtikelDB_User)
                            ElseIf iUebertragungsart = 3 Then
                                Using SQLConn As New SqlConnection
                                    SQLConn.ConnectionString = "Data Source = " & sArtikelDB_Pfad & ";Initial Catalog = " & sArtikelDB_Server & ";uid = " & sArtikelDB_DB & ";pwd = " & sArtikelDB_User & ";"
                                    Try
                                        SQLConn.Open()
                                        If (SQLConn.State = ConnectionState.Open) Then
                                            Dim sqlCmdProdData As New SqlCommand(sSelectLangtext, SQLConn)
                                            Dim sqlAdapterProdData As New SqlDataAdapter(sqlCmdProdData)
                                            sqlAdapterProdData.Fill(dsLangtext)
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Fehler beim direkten Zugriff auf den SQL-Server: " + ex.Message.ToString)
                                    Finally
                                        SQLConn.Close()
                                    End Try
                                End Using
                            End If
                            ' A batch with no rows ends the long text loop only if no keys remain.
                            If dsLangtext.Tables.Count > 0 Then
                                If dsLangtext.Tables(0).Rows.Count > 0 Then
                                    Dim oRowColectionArtikelLangtexte As DataRowCollection = dsLangtext.Tables(0).Rows
                                    bnMOBBasis.clsFunctions.insertArtikelLANGTEXT(oRowColectionArtikelLangtexte, objKatalog)
                                    If Not (dsLangtext.Tables(0).Rows(dsLangtext.Tables(0).Rows.Count - 1)("LangtextNr") Is DBNull.Value) Then
                                        sLastIdent = dsLangtext.Tables(0).Rows(dsLangtext.Tables(0).Rows.Count - 1)("LangtextNr").ToString
                                    End If
                                    ' Because iArtikelAbzurufen counts all long texts with the
                                    ' catalogue prefix, this total often stays below it, and the
                                    ' loop then ends once every key has been sent.
                                    iAnzahlGeladen = iAnzahlGeladen + dsLangtext.Tables(0).Rows.Count
                                    Me.bnStatusProgressText = sArtBereichKatalog & ": " & iAnzahlGeladen.ToString & " von " & iArtikelAbzurufen.ToString & " Langtexten übertragen."
                                    Application.DoEvents()
                                    If iArtikelAbzurufen - iAnzahlGeladen <= iPaketgroesse Then
                                        iPaketgroesse = iArtikelAbzurufen - iAnzahlGeladen
                                    End If
                                    ' Also stops early when the form is hidden or closed during
                                    ' the DoEvents calls.
                                    If iAnzahlGeladen >= iArtikelAbzurufen Or Me.Visible = False Then
                                        bfillDicLangtextFinished = True
                                        Me.bnStatusProgressText = sArtBereichKatalog & ": Es wurden " & iAnzahlGeladen.ToString & " Langtexte geladen."
                                        Application.DoEvents()
                                    End If
                                Else
                                    bfillDicLangtextFinished = iPaketgroesse2 >= oKeyValue.Value.Count
                                End If
                            End If
                        Loop
                    Else

                    End If
                    '***** LANGTEXT ***** LANGTEXT *****
                End If
            Catch ex As Exception
                ' bKatalogFehler stays True for the rest of the run and outweighs later successful
                ' inserts. A failure in any catalogue therefore blocks the timestamp and status
                ' report below.
                state = False
                bKatalogFehler = True
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.stop
                Application.DoEvents()
                MessageBox.Show(ex.Message)
            End Try
            ' Every dictionary key is appended: transferred, skipped, not found or failed alike.
            lStatusUeberNoetig.Add(sArtBereichKatalog)
        Next
        If state Then
            ' The current time is written to the MobLKatalogAkt field only when state is still
            ' True after all catalogues.
            clsFunctions.setGrdFeld("MobLKatalogAkt", DateTime.Now.ToString)
        End If
        If state Then
            Try
                Me.bnStatusProgressText = "Katalogsübertragung abschliessen"
                Application.DoEvents()
                Dim objState As New MobStateInfo
                objState.Message = ""
                objState.state = True
                ' The local sync status object goes to the web service with SetStatus. The object
                ' held by objState after the call is then stored as the web status.
                objState.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(Me.objSettings)
                Me.objConnector.objService.SetStatus(Me.objConnector.objAuth, objState)
                clsFunctions.setStatusAbgleichObjektWeb(objState.oStatusAbgleich)
            Catch ex As Exception
                'suppress
            End Try
        End If
        If isAborted = False Then
            lStatusUeberNoetig = Nothing
        End If
        ' The cursor and progress bar are reset here for the normal end; each early exit above
        ' resets them itself before returning.
        Me.Cursor = Cursors.Arrow
        Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.stop
        Application.DoEvents()
        lbl_Status.Text &= "/ Ende: " & DateTime.Now.ToString
        Return lStatusUeberNoetig
    End Function

End Class
