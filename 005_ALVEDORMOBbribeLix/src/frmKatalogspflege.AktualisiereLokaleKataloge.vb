' Shows which catalogs, storage locations and references exist locally, in two grids. The
' constructor stores the shared settings and connector, sets the LAN transfer option from the
' configured address and fills both grids, first without article counts. Load and FormClosing
' restore and save the form layout under one registry key. The refresh button reloads the catalog
' grid, this time with article counts, while the status bar shows progress.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions


Partial Public Class frmKatalogspflege
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "private declarations"
#End Region

#Region "public new functions and subs"
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The LAN check below reads objSettings, so both fields must be set before it runs.
        objSettings = myObjSettings
        objConnector = myObjConnector

        ' This sets the protocol for the whole process, so it affects every later connection, not
        ' only those made from this form.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

        ' With no LAN address configured, the LAN option cannot be chosen and its label says why.
        If objSettings.LANDataserviceURI = "" Then
            rb_UebertragungLAN.Text = "LAN-Verbindug nicht möglich - keine LAN-Adresse in alvedor-ixviLin.net eingestellt !"
            rb_UebertragungLAN.Enabled = False
        Else
            Dim strDataserviceURIShort As String = objSettings.LANDataserviceURI
            ' A 40-character address becomes its first 25 characters plus "...", while one of 25
            ' characters or fewer is shown in full.
            If strDataserviceURIShort.Length > 25 Then strDataserviceURIShort = strDataserviceURIShort.Substring(0, 25) + "..."
            rb_UebertragungLAN.Text = "LAN-Verbindung (" + strDataserviceURIShort + ")"
        End If

        ' Passing False leaves the AnzArt column empty, so article counts appear only after the
        ' refresh button is clicked.
        Call AktualisiereLokaleKataloge(False)
        Call AktualisiereLokaleLagerUndReferenzen()

    End Sub

#End Region

#Region "private form routines"

    Private Sub frmKatalogspflege_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The key must match the one in FormClosing, or the saved layout would not be found again.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmKatalogspflege", False)
        If objSettings.GetKatalogsbeschränkungAktiv() = True Then
            lbl_HauptVerfügbar.Text = "Im Hauptsystem (unter SQL) freigegeben:"
        End If
    End Sub

    Private Sub frmKatalogspflege_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmKatalogspflege", False)
    End Sub

    ''' <summary>
    ''' Rows are removed from the last one up to row 1, so each removal leaves the indices of the
    ''' rows still to be removed unchanged, and the header row 0 is kept.
    ''' </summary>
    Public Sub AktualisiereLokaleKataloge(ByVal bMitAnzahlArtikel As Boolean)

        Dim iRow As Integer

        'Grid ohne Headerzeile leeren
        For iRow = (Grid_LokalKataloge.Rows.Count - 1) To 1 Step -1
            Grid_LokalKataloge.Rows.Remove(iRow)
        Next

        ' iRow follows the row index just added, starting right below the header.
        iRow = 1

        For Each objKatalog As cls_Katalog In clsFunctions.getKataloge()

            Dim myRow As Row = Grid_LokalKataloge.Rows.Add()
            myRow.Height = CInt(1.5 * Grid_LokalKataloge.Rows.DefaultSize)

            'ID-Spalte füllen
            Grid_LokalKataloge.SetData(iRow, "KatZ", objKatalog.KatZ, False)
            Grid_LokalKataloge.SetData(iRow, "KatB", objKatalog.KatB, False)
            If bMitAnzahlArtikel = True Then Grid_LokalKataloge.SetData(iRow, "AnzArt", objKatalog.AnzahlArtikel, True)

            iRow = iRow + 1

        Next

        Grid_LokalKataloge.AutoSizeCols()

    End Sub

    Public Sub AktualisiereLokaleLagerUndReferenzen()

        'Grid leeren
        Grid_LokalSonst.Rows.Count = 1

        Dim iAnzLagerLokal As Integer = clsFunctions.getLagerortCount()
        Dim iAnzRefLokal As Integer = clsFunctions.getReferenzenCount()


        ' Rows 1 and 2 are always Lagerorte and Referenzen with their local counts, and both start
        ' out selected.
        Dim thisrow As C1.Win.C1FlexGrid.Row = Grid_LokalSonst.Rows.Add()
        thisrow.Height = CInt(1.5 * Grid_LokalSonst.Rows.DefaultSize)
        Grid_LokalSonst.SetData(1, "Auswahl", True, False)
        Grid_LokalSonst.SetData(1, "KatB", "Lagerorte", False)
        Grid_LokalSonst.SetData(1, "AnzArt", iAnzLagerLokal, False)

        thisrow = Grid_LokalSonst.Rows.Add()
        thisrow.Height = CInt(1.5 * Grid_LokalSonst.Rows.DefaultSize)
        Grid_LokalSonst.SetData(2, "Auswahl", True, False)
        Grid_LokalSonst.SetData(2, "KatB", "Referenzen", False)
        Grid_LokalSonst.SetData(2, "AnzArt", iAnzRefLokal, False)

        Grid_LokalSonst.AutoSizeCols()

    End Sub

    Private Sub but_KatLokalAktualisieren_Click(sender As Object, e As EventArgs) Handles but_KatLokalAktualisieren.Click

        Me.Cursor = Cursors.WaitCursor
        bnStatusProgressText = "Aktualisiere lokal verfügbare Kataloge"
        bnStatusProgress = enuStatusProgress.Marquee
        ' DoEvents lets the wait cursor and marquee paint before the refresh blocks the UI thread.
        Application.DoEvents()

        Call AktualisiereLokaleKataloge(True)

        Me.Cursor = Cursors.Arrow
        bnStatusProgress = enuStatusProgress.NoProgress
        Application.DoEvents()

    End Sub

#End Region

End Class
