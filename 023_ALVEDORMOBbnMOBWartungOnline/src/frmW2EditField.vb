Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBArtAuswahl

Public Class frmW2EditField
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' This stays False unless Übernehmen is used, so closing the window any other way counts as
    ''' cancelled.
    ''' </summary>
    Public bEditÜbernommen As Boolean = False 'Als Rückgabewert für Wartung2.vb
    Public bArtikelaufrufmodus As Boolean = False

    Private WithEvents objArtAuswahl As clsArtAuswahl

    Private objSettings As clsSettings
    Private objConnector As clsConnector

    Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
    End Sub

    Private Sub frmW2AddEbene_Load(sender As Object, e As EventArgs) Handles Me.Load
        tb_Eingabetext.Focus() '!!!Achtung!!! Falls das bearbeitete Feld Multiline=true (Bemerkung des Artikels) => nun ist ENTER nicht mehr automatische via But_Uebernahme_click versehen, da es genauso als neue Zeile im Textfeld vorhanden sein soll
    End Sub

    Private Sub frmW2AddEbene_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        tb_Eingabetext.Focus() '!!!Achtung!!! Falls das bearbeitete Feld Multiline=true (Bemerkung des Artikels) => nun ist ENTER nicht mehr automatische via But_Uebernahme_click versehen, da es genauso als neue Zeile im Textfeld vorhanden sein soll

        If bArtikelaufrufmodus = True Then
            'Catalog - aufruf erzwingen (Artikelaufruf) beim load kann der Ansprung auf den zuvor ausgewählten Artikel nicht erfolgen da im cloud-modus der Catalog genutzt wird welcher erst noch vollständig geladen werden muss,
            'damit nachher der beim shown angesprungen werden kann
            Me.Refresh()
            System.Threading.Thread.Sleep(250)
            Me.Refresh() 'Zeit vergehen lassen, ansonsten wird der Mauszeiger nicht als warteanimation gezeigt/bewegt...
            Threading.Thread.Sleep(250)
            ' Shown kommt unter Mono, bevor die modale Schleife alle anderen offenen Fenster sperrt; erst in
            ' der Schleife geöffnet, nimmt die Artikelauswahl Eingaben an.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.openArtAuswahl))
        End If

    End Sub

    Private Sub but_Uebernahme_Click(sender As Object, e As EventArgs) Handles but_Uebernahme.Click
        Me.bEditÜbernommen = True
        Me.Close()
    End Sub


    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Me.bEditÜbernommen = False
        Me.Close()
    End Sub

    Private Sub tb_Eingabetext_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Eingabetext.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            If Me.tb_Eingabetext.Multiline = False Then
                ' Both arguments are Nothing, which only works because the click handler never
                ' reads them.
                Me.but_Uebernahme_Click(Nothing, Nothing) 'bei eizeiligen Textfeldern => Enter gilt als bestätigung => überspringen übernehmen
                Me.tb_Eingabetext.Focus() 'Focus zurücksetzen
            Else
                ' In multiline fields Enter adds a new line instead of confirming.
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub openArtAuswahl()
        ' Only one picker is ever created per dialog, because nothing resets objArtAuswahl to
        ' Nothing. Later calls just bring that same picker to the front, so the reset and add
        ' links can share it.
        If IsNothing(Me.objArtAuswahl) Then
            Me.objArtAuswahl = New clsArtAuswahl
            Me.objArtAuswahl.init(Me.objSettings, Me.objConnector)
            Me.objArtAuswahl.showArtAuswahl()
        Else
            Me.objArtAuswahl.bringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Each return from the picker appends to the existing text rather than replacing it.
    ''' </summary>
    Private Sub On_KalalogArtUebernahme(sender As Object, e As ArtAuswahlEventArgs) Handles objArtAuswahl.ArtikelAuswahlRückgabe
        For Each aktArtikel As cls_ArtikelAuswahl In e.ArtikelAuswahl
            ' The semicolon goes only between entries, so empty text gets no leading separator.
            ' With Bereich "A" and numbers 100 and 200, empty text becomes "A100;A200".
            If Me.tb_Eingabetext.Text <> "" Then Me.tb_Eingabetext.Text &= ";"
            Me.tb_Eingabetext.Text &= aktArtikel.Artikel.Bereich & aktArtikel.Artikel.Artikelnummer
        Next
    End Sub

    Private Sub llbl_Reset_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_Reset.LinkClicked
        Me.tb_Eingabetext.Text = ""
    End Sub

    Private Sub llbl_AddArtikel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_AddArtikel.LinkClicked
        Me.openArtAuswahl()
    End Sub
End Class
