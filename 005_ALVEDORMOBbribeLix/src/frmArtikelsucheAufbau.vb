''' <summary>
''' Lists the locally stored catalogues in a grid and rebuilds a Lucene article search index, either
''' for all catalogues or for the ticked ones. The constructor keeps the shared settings and
''' connector objects and fills the grid only when the form is meant to be shown. The build button
''' gathers the selection and calls doNeuaufbauArtikelsuche, which removes old index data, reads
''' each catalogue's articles in pages of 5000, indexes and commits each page, stores a build
''' timestamp per catalogue and ends with a final commit. The index object is created lazily by
''' oLucene and released by DisposeItems. Grid row 0 is the header, so data rows start at 1.
''' </summary>
Public Class frmArtikelsucheAufbau
#Region "Objekte der Service-Klasse"
    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings             'Verweis auf die Instanz clsSettings
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector           'Verweis auf die Instanz clsConnector
#End Region

#Region "Constructor-Events"
    ''' <summary>
    ''' With bFormVisible False the grid is not filled, so a caller can use the form only to run
    ''' doNeuaufbauArtikelsuche.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector, Optional ByVal bFormVisible As Boolean = True)
        InitializeComponent()
        objSettings = myObjSettings
        objConnector = myObjConnector
        If bFormVisible Then
            AktualisiereLokaleKataloge(True)
        End If
    End Sub
#End Region

#Region "Propertys"
    Private _oLucene As bnMOBArtAuswahl.clsLucene = Nothing

    Friend ReadOnly Property oLucene() As bnMOBArtAuswahl.clsLucene
        Get
            ' The index folder is checked on every access, not just the first, because a full
            ' rebuild deletes the whole folder; errors while creating it are ignored here.
            Try
                If IO.Directory.Exists(bnMOBBasis.clsFunctions.Path2App_Index) = False Then
                    IO.Directory.CreateDirectory(bnMOBBasis.clsFunctions.Path2App_Index)
                End If
            Catch ex As Exception

            End Try
            If _oLucene Is Nothing Then
                _oLucene = New bnMOBArtAuswahl.clsLucene(bnMOBBasis.clsFunctions.Path2App_Index)
            End If
            Return _oLucene
        End Get
    End Property
#End Region

#Region "Public-Function"
    Public Sub AktualisiereLokaleKataloge(ByVal bMitAnzahlArtikel As Boolean)
        ' Rows are removed from the bottom up to row 1, which keeps the header row 0 and leaves
        ' the remaining indices valid while deleting.
        For zIdx As Integer = Me.Grid_LokalKataloge.Rows.Count - 1 To 1 Step -1
            Me.Grid_LokalKataloge.Rows.Remove(zIdx)
        Next
        ' After clearing, the first added row has index 1, so iRow follows Rows.Add one step at a
        ' time; every catalogue starts out ticked.
        Dim iRow As Int32 = 1
        For Each aKatalog As bnMOBBasis.cls_Katalog In bnMOBBasis.clsFunctions.getKataloge
            Dim oRow As C1.Win.C1FlexGrid.Row = Me.Grid_LokalKataloge.Rows.Add
            Me.Grid_LokalKataloge.SetData(iRow, "Auswahl", True, False)
            Me.Grid_LokalKataloge.SetData(iRow, "KatZ", aKatalog.KatZ, False)
            Me.Grid_LokalKataloge.SetData(iRow, "KatB", aKatalog.KatB, False)
            If bMitAnzahlArtikel Then
                Me.Grid_LokalKataloge.SetData(iRow, "AnzArt", aKatalog.AnzahlArtikel, False)
            End If
            ' Shows the timestamp that doNeuaufbauArtikelsuche stores under "ASA-" plus the
            ' catalogue code after a build that finished without error.
            Me.Grid_LokalKataloge.SetData(iRow, "LetzterAufbau", bnMOBBasis.clsFunctions.getGrdFeld("ASA-" & aKatalog.KatZ).GrdInhalt, False)
            iRow += 1
        Next
    End Sub
#End Region

#Region "Form-Events"
    Private Sub frmArtikelsucheAufbau_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmArtikelsucheAufbau", False)
    End Sub

    Private Sub frmArtikelsucheAufbau_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmArtikelsucheAufbau", False)
    End Sub
#End Region

#Region "Buttonhandling"
    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    Private Sub but_Aufbau_Click(sender As Object, e As EventArgs) Handles but_Aufbau.Click
        ' A full rebuild passes no list, which makes doNeuaufbauArtikelsuche delete the whole
        ' index folder instead of single catalogues.
        If cb_AlleKatalog.Checked = True Then
            doNeuaufbauArtikelsuche(Me)
        Else
            Dim sKuerzelListe As New List(Of String)
            For i As Integer = 1 To Me.Grid_LokalKataloge.Rows.Count - 1
                ' Boolean.Parse needs the cell text to read True or False.
                Dim bAuswahl As Boolean = Boolean.Parse(Me.Grid_LokalKataloge.GetData(i, "Auswahl").ToString)
                If bAuswahl Then
                    sKuerzelListe.Add(Me.Grid_LokalKataloge.GetData(i, "KatZ").ToString)
                End If
            Next
            If sKuerzelListe.Count > 0 Then
                doNeuaufbauArtikelsuche(Me, sKuerzelListe)
            Else
                MessageBox.Show("Markieren Sie die Kataloge für welche der Suchindex neu aufgebaut werden sollte.", "Keine Auswahl", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If
        ' Reloads the grid so it shows the new article counts and build timestamps.
        AktualisiereLokaleKataloge(True)
    End Sub

    ''' <summary>
    ''' myBaseForm is the form whose status bar shows progress. With sKuerzelListe Nothing, every
    ''' catalogue is rebuilt; otherwise only catalogues whose code is in the list.
    ''' </summary>
    Public Sub doNeuaufbauArtikelsuche(ByRef myBaseForm As bnMOBForm.bnMOBForm, Optional ByVal sKuerzelListe As List(Of String) = Nothing)
        Dim bOK As Boolean = True
        Dim sError As String = ""
        Me.Cursor = Cursors.WaitCursor
        myBaseForm.bnStatusProgressText = "Artikelsuche"
        myBaseForm.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Schall
        ' DoEvents lets the status text repaint while this long loop runs on the UI thread.
        Application.DoEvents()

        If sKuerzelListe Is Nothing Then
            'Index komplett löschen, sonst Kataloge einzeln löschen
            myBaseForm.bnStatusProgressText = "Best. Index löschen"
            Application.DoEvents()
            Try
                If (IO.Directory.Exists(bnMOBBasis.clsFunctions.Path2App_Index)) Then
                    Dim oPath As New IO.DirectoryInfo(bnMOBBasis.clsFunctions.Path2App_Index)
                    ' Recursive delete. If it fails, bOK becomes False and no indexing or final
                    ' commit happens.
                    oPath.Delete(True)
                    oPath = Nothing
                End If
            Catch ex As Exception
                bOK = False
                sError = ex.Message
                MessageBox.Show(sError, "Artikelsuche", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            For Each s As String In sKuerzelListe
                myBaseForm.bnStatusProgressText = "Best. Index löschen: " & s
                Application.DoEvents()
                oLucene.delete(s, True, True)
            Next
        End If

        If bOK Then
            Dim sError101 As String = ""
            Dim aKataloge As List(Of bnMOBBasis.cls_Katalog) = bnMOBBasis.clsFunctions.getKataloge
            If aKataloge IsNot Nothing Then
                For Each aKat As bnMOBBasis.cls_Katalog In aKataloge
                    Dim bOk101 As Boolean = False
                    If sKuerzelListe Is Nothing Then
                        bOk101 = True
                    Else
                        If sKuerzelListe.Contains(aKat.KatZ) Then
                            bOk101 = True
                        End If
                    End If
                    If bOk101 Then
                        Dim sSchluessel As String = ""
                        sError101 = ""
                        Dim iTotalreicht As Integer = 0
                        ' The loop uses keyset paging: it starts with an empty key and then passes
                        ' the Schluessel of the last article read. Example: a first page of 5000
                        ' sets iTotalreicht to 5000, and the status then reads "bis 10000 laden".
                        ' An empty page ends the loop.
                        myBaseForm.bnStatusProgressText = aKat.KatZ & ": bis " & (iTotalreicht + 5000).ToString & " laden"
                        Application.DoEvents()
                        Dim Artikel As List(Of bnMOBBasis.cls_Artikel) = bnMOBBasis.clsFunctions.getArtikelTextOnlyRange(aKat.KatZ, sSchluessel, 5000)
                        While Artikel.Count > 0
                            myBaseForm.bnStatusProgressText = aKat.KatZ & ": bis " & (iTotalreicht + Artikel.Count).ToString & " indizieren"
                            Application.DoEvents()
                            For zIdx As Integer = 0 To Artikel.Count - 1
                                oLucene.index(Artikel.Item(zIdx), False, True)
                            Next
                            iTotalreicht += Artikel.Count
                            sSchluessel = Artikel.Item(Artikel.Count - 1).Schluessel
                            ' Each page is committed on its own. A commit error ends the loop for
                            ' this catalogue and skips its timestamp, and the next catalogue is
                            ' still processed.
                            oLucene.commit(False, sError101)
                            If sError101 <> "" Then Exit While
                            myBaseForm.bnStatusProgressText = aKat.KatZ & ": bis " & (iTotalreicht + 5000).ToString & " laden"
                            Application.DoEvents()
                            Artikel = bnMOBBasis.clsFunctions.getArtikelTextOnlyRange(aKat.KatZ, sSchluessel, 5000)
                        End While
                        If sError101 = "" Then
                            bnMOBBasis.clsFunctions.setGrdFeld("ASA-" & aKat.KatZ, Date.Now.ToString("dd.MM.yyyy HH:mm"))
                        End If
                    End If
                Next
            End If

            'Index abschliessend optimieren
            myBaseForm.bnStatusProgressText = "Index abschliessend optimieren"
            Application.DoEvents()
            ' The final commit runs after all catalogues, per the comment above to optimise the
            ' index, and reuses sError101.
            oLucene.commit(True, sError101)
        End If

        ' Restores the cursor and resets the status display whether or not the build succeeded.
        Me.Cursor = Cursors.Arrow
        myBaseForm.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Unbekannt
        Application.DoEvents()
    End Sub


#End Region

#Region "Disposer"
    ''' <summary>
    ''' Releases the index object. The next access to oLucene creates a new one.
    ''' </summary>
    Public Sub DisposeItems()
        If _oLucene IsNot Nothing Then
            _oLucene.Dispose()
            _oLucene = Nothing
        End If
    End Sub
#End Region
End Class
