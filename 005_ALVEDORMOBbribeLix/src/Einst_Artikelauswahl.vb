' Sets up a settings form for article selection. The constructor fills four catalog combo boxes
' (F5 to F8) and then shows the remaining values through AktualisiereAnzeige. Each box lists the
' fixed entries *ALL and *LAGER, then every catalog returned by getKataloge, and preselects the
' entry stored in clsSettings. A button lets the user pick the default folder with a folder
' browser.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix

Public Class Einst_Artikelauswahl

    ''' <summary>
    ''' Assigned in AktualisiereAnzeige, so it refers to the settings object last shown.
    ''' </summary>
    Private _myObjSettings As clsSettings
    ''' <summary>
    ''' Konstruktor des Benutzerformulars
    ''' </summary>
    ''' <param name="myObjSettings">Object: <see cref="clsSettings">clsSettings</see></param>
    Sub New(ByRef myObjSettings As clsSettings)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AktualisiereKatalogsauswahl(myObjSettings)

        AktualisiereAnzeige(myObjSettings)
    End Sub
    Private Sub AktualisiereKatalogsauswahl(ByRef myObjSettings As clsSettings)
        Dim F5 As Integer = 0
        Dim F6 As Integer = 0
        Dim F7 As Integer = 0
        Dim F8 As Integer = 0
        Dim Row As Integer = 0
        Dim Item As cls_Katalog

        Me.cb_KatalogF5.Items.Add("*ALL")
        Me.cb_KatalogF5.Items.Add("*LAGER")
        Me.cb_KatalogF6.Items.Add("*ALL")
        Me.cb_KatalogF6.Items.Add("*LAGER")
        Me.cb_KatalogF7.Items.Add("*ALL")
        Me.cb_KatalogF7.Items.Add("*LAGER")
        Me.cb_KatalogF8.Items.Add("*ALL")
        Me.cb_KatalogF8.Items.Add("*LAGER")
        ' Catalog entries start at index 2 because *ALL and *LAGER occupy indices 0 and 1. For
        ' example, the third catalog lands at index 4.
        Row = 2
        ' A key that matches nothing keeps index 0 (*ALL). If several catalogs share a key, the
        ' last match wins.
        If myObjSettings.KatF5 = "*LAGER" Then F5 = 1
        If myObjSettings.KatF6 = "*LAGER" Then F6 = 1
        If myObjSettings.KatF7 = "*LAGER" Then F7 = 1
        If myObjSettings.KatF8 = "*LAGER" Then F8 = 1

        For Each Item In getKataloge()
            'Katalog ist vorhanden, also als Auswahl einfügen.
            Me.cb_KatalogF5.Items.Add(Item.KatZ)
            If Item.KatZ = myObjSettings.KatF5 Then
                F5 = Row
            End If

            Me.cb_KatalogF6.Items.Add(Item.KatZ)
            If Item.KatZ = myObjSettings.KatF6 Then
                F6 = Row
            End If

            Me.cb_KatalogF7.Items.Add(Item.KatZ)
            If Item.KatZ = myObjSettings.KatF7 Then
                F7 = Row
            End If

            Me.cb_KatalogF8.Items.Add(Item.KatZ)
            If Item.KatZ = myObjSettings.KatF8 Then
                F8 = Row
            End If
            Row = Row + 1
        Next 'Each

        'Eigestellte Reihen selektieren.
        If Me.cb_KatalogF5.Items.Count > F5 Then
            Me.cb_KatalogF5.SelectedIndex = F5
        End If
        If Me.cb_KatalogF6.Items.Count > F6 Then
            Me.cb_KatalogF6.SelectedIndex = F6
        End If
        If Me.cb_KatalogF7.Items.Count > F7 Then
            Me.cb_KatalogF7.SelectedIndex = F7
        End If
        If Me.cb_KatalogF8.Items.Count > F8 Then
            Me.cb_KatalogF8.SelectedIndex = F8
        End If
    End Sub
    ''' <summary>
    ''' Einstellungen anzeigen
    ''' </summary>
    ''' <param name="myObjSettings">Objekt: <see cref="clsSettings">clsSettings</see></param>
    Public Sub AktualisiereAnzeige(ByRef myObjSettings As clsSettings)
        Me._myObjSettings = myObjSettings

        Me.num_AnzTreffer.Value = myObjSettings.ArtAuswAnzahlTreffer
        Me.tb_UGSDefault.Text = myObjSettings.ArtAuswUGSDefaultPath
        ' The stored setting is used directly as the index, so it must fit the items in
        ' cb_UGSLoeschen.
        Me.cb_UGSLoeschen.SelectedIndex = myObjSettings.ArtAuswUGSLoeschenNachEinlesen
    End Sub

    Private Sub but_UGSDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_UGSDefault.Click
        ' Any exception from invalid path text is swallowed, so the dialog still opens, just
        ' without preselecting that folder.
        Try
            If System.IO.Directory.Exists(Me.tb_UGSDefault.Text) Then
                Me.FBD_UGS.SelectedPath = Me.tb_UGSDefault.Text
            End If
        Catch
        End Try
        ' The text box changes only on OK. Cancelling keeps the old path.
        If Me.FBD_UGS.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.tb_UGSDefault.Text = Me.FBD_UGS.SelectedPath
        End If
    End Sub
End Class
