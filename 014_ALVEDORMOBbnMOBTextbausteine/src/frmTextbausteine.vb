''' <summary>
''' Shows a tree of text directories and texts, previews the selected text, and hands text or
''' control characters to whoever handles its two events. The constructor stores settings and the
''' call origin, reads the last selected node name for that origin from the registry, and only then
''' builds the tree. Node names carry a "VZ:" or "TX:" prefix, and both selection handling and that
''' stored key depend on it. Load restores the window placement and panel layout for the origin, and
''' FormClosing writes both back along with the selected node name. No registry access happens when
''' the origin is Unbekannt.
''' </summary>
Public Class frmTextbausteine
    Inherits bnMOBForm.bnMOBForm

    Friend objSettings As bnMOBBasis.clsSettings
    Friend objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' When True, the window position is neither restored nor saved, but the panel layout and last
    ''' selected node still are.
    ''' </summary>
    Private MDIAufruf As Boolean = False
    Friend eAufrufAus As clsTextbausteine.AufrufOrt
    ''' <summary>
    ''' Holds a full node name including its prefix, and must be filled before AktualisiereAnzeige
    ''' runs, because both add routines compare each new node against it.
    ''' </summary>
    Private myLastKey As String = ""

    Private Const RegValueApp = "bnMOBTextbausteine"
    Private Const RegValueKeyLetzterKeyAddOn = "LetzterKey"

    Private myTextbausteinStruktur As bnMOBBasis.cls_TextbausteinStruktur

    Public Event TextbausteinRückgabe(ByVal sender As Object, ByVal e As TextbausteinEventArgs)
    Public Event TextbausteinCtrlCharRückgabe(ByVal sender As Object, ByVal e As TextbausteinControlCharsEventArgs)

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByVal eAufrufOrt As clsTextbausteine.AufrufOrt, Optional ByVal bMDIAufruf As Boolean = False)

        InitializeComponent()
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        Me.eAufrufAus = eAufrufOrt
        Me.MDIAufruf = bMDIAufruf

        If eAufrufAus <> clsTextbausteine.AufrufOrt.Unbekannt Then
            ' The value name is "LetzterKey-" followed by the origin's enum name, the same name
            ' FormClosing writes to, so each origin remembers its own last node.
            bnMOBBasis.clsRegistry.ValueFromRegistry(myLastKey, RegValueApp, RegValueKeyLetzterKeyAddOn & "-" & eAufrufAus.ToString)
        End If
        AktualisiereAnzeige()
    End Sub


    ''' <summary>
    ''' Prozedur um UI-Settings zu laden
    ''' </summary>
    ''' <param name="sender">Steuerelement, das das Ereignis aufgerufen hat</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub frmTextbausteine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MDIAufruf = False And eAufrufAus <> clsTextbausteine.AufrufOrt.Unbekannt Then bnMOBBasis.clsRegistry.FormFromRegistry(Me, RegValueApp & "-" & eAufrufAus.ToString, True)

        If eAufrufAus <> clsTextbausteine.AufrufOrt.Unbekannt Then
            Dim UIStream As New System.IO.MemoryStream
            ' Starts as the Base64 of an empty stream and is replaced only when the registry holds
            ' a stored layout.
            Dim UIString As String = Convert.ToBase64String(UIStream.ToArray)
            Try
                Dim myRegValue As String = ""

                myRegValue = "UI" & eAufrufAus.ToString
                Dim TextboxName As String = ""
                ' Reads the value named "UI" plus the origin name, matching the name used when
                ' saving in FormClosing.
                bnMOBBasis.clsRegistry.ValueFromRegistry(TextboxName, RegValueApp, myRegValue)
                If TextboxName <> "" Then
                    UIString = TextboxName

                    'Erzeuge den Stream neu
                    UIStream = New System.IO.MemoryStream(Convert.FromBase64String(UIString))
                    ' Any failure while decoding or loading ends in the empty Catch, so the form
                    ' keeps its designer layout.
                    UiPanelManager1.LoadLayoutFile(UIStream)

                End If
            Catch ex As Exception
                'Nix machen
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prozedur um UI-Settings zu speichern
    ''' </summary>
    ''' <param name="sender">Steuerelement, das das Ereignis aufgerufen hat</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub frmTextbausteine_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If MDIAufruf = False And eAufrufAus <> clsTextbausteine.AufrufOrt.Unbekannt Then bnMOBBasis.clsRegistry.FormToRegistry(Me, RegValueApp & "-" & eAufrufAus.ToString, True)
        'UI Settings in der Regsitry des Users speichern
        If eAufrufAus <> clsTextbausteine.AufrufOrt.Unbekannt Then
            Dim UIStream As New System.IO.MemoryStream

            UiPanelManager1.SaveLayoutFile(UIStream)

            Dim UIString As String = Convert.ToBase64String(UIStream.ToArray)
            Dim myRegValue As String = ""
            myRegValue = "UI" & eAufrufAus.ToString
            bnMOBBasis.clsRegistry.ValueToRegistry(UIString, RegValueApp, myRegValue)
            ' With no node selected, nothing is written and the previously stored key stays in
            ' place.
            If Not tv_Struktur.SelectedNode Is Nothing Then
                bnMOBBasis.clsRegistry.ValueToRegistry(tv_Struktur.SelectedNode.Name, RegValueApp, RegValueKeyLetzterKeyAddOn & "-" & eAufrufAus.ToString)
            End If
        End If
    End Sub


    Private Sub AktualisiereAnzeige()
        Dim varSingleTxtVz As bnMOBBasis.cls_TextbausteinVerzeichnis
        Dim varSingleTx As bnMOBBasis.cls_Textbaustein

        tv_Struktur.Nodes.Clear()

        ' The structure is created on the first call only and reused after that.
        If myTextbausteinStruktur Is Nothing Then myTextbausteinStruktur = New bnMOBBasis.cls_TextbausteinStruktur()
        ' With an empty restriction, all root directories and root texts are shown. Otherwise only
        ' root directories whose KategorieKey equals the restriction are shown, and root texts are
        ' skipped entirely.
        If objSettings.TxtZugriffsbeschraenkung = "" Then
            For Each varSingleTxtVz In myTextbausteinStruktur.TxtVzRootItems
                addTreeViewItemTxtVz(varSingleTxtVz, tv_Struktur.Nodes)
            Next
        Else
            For Each varSingleTxtVz In myTextbausteinStruktur.TxtVzRootItems
                If varSingleTxtVz.KategorieKey = objSettings.TxtZugriffsbeschraenkung Then
                    addTreeViewItemTxtVz(varSingleTxtVz, tv_Struktur.Nodes)
                End If
            Next
        End If

        'Die RootItems für Texte darstellen
        If objSettings.TxtZugriffsbeschraenkung = "" Then
            For Each varSingleTx In myTextbausteinStruktur.TxtRootItems
                addTreeViewItemTxt(varSingleTx, tv_Struktur.Nodes)
            Next
        End If
    End Sub

    Private Sub ClearDetailanzeige()
        tb_Textinhalt.Text = ""
    End Sub
    Private Sub AktualisiereDetailanzeige(ByVal objTextbaustein As bnMOBBasis.cls_Textbaustein)
        If objTextbaustein Is Nothing Then Exit Sub
        ' The check ignores case, so content beginning "{\rtf1" loads as RTF; anything else is
        ' shown as plain text.
        If objTextbaustein.TextInhalt.ToUpper.StartsWith("{" & "\RTF") Then
            tb_Textinhalt.Rtf = objTextbaustein.TextInhalt
        Else
            tb_Textinhalt.Text = objTextbaustein.TextInhalt
        End If
    End Sub

    ''' <summary>
    ''' Prozedur "abbrechen"
    ''' </summary>
    ''' <param name="sender">Steuerelement, das das Ereignis aufgerufen hat</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub but_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    Private Sub but_Übernahme_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_Übernahme.Click
        ' Sends the Text property, so RTF formatting in the preview is not passed on, only its
        ' plain text.
        RaiseEvent TextbausteinRückgabe(Me, New TextbausteinEventArgs(tb_Textinhalt.Text))
    End Sub

    Private Sub but_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Enter.Click
        ' Enter and Backspace go through the control character event, while Space goes through the
        ' ordinary text event.
        RaiseEvent TextbausteinCtrlCharRückgabe(Me, New TextbausteinControlCharsEventArgs(vbCrLf))
    End Sub

    Private Sub but_Space_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Space.Click
        RaiseEvent TextbausteinRückgabe(Me, New TextbausteinEventArgs(" "))
    End Sub

    Private Sub but_Backspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Backspace.Click
        RaiseEvent TextbausteinCtrlCharRückgabe(Me, New TextbausteinControlCharsEventArgs(vbBack))
    End Sub

    Private Sub tv_Struktur_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_Struktur.AfterSelect
        ' The prefix was set when the node was built, which lets the handler tell directories from
        ' texts without a lookup.
        If e.Node.Name.ToUpper.StartsWith("VZ:") Then
            'Hier ist ein Textbaustein-Verzeichnis ausgewählt worden, die Details entsprechend aktualisieren
            ClearDetailanzeige()
        ElseIf e.Node.Name.ToUpper.StartsWith("TX:") Then
            'hier ist ein Textbaustein ausgewählt worden, die Details entsprechend aktualisieren
            Dim myTextKey As String = e.Node.Name.Substring(3)
            ' Substring(3) strips the prefix, so "TX:42" yields "42". A node named exactly "TX:"
            ' gives an empty key and leaves the preview unchanged.
            If myTextKey.Length > 0 Then
                AktualisiereDetailanzeige(bnMOBBasis.clsFunctions.getTextbaustein(myTextKey))
            End If
        End If
    End Sub

    Private Sub addTreeViewItemTxtVz(ByRef myItem As bnMOBBasis.cls_TextbausteinVerzeichnis, ByRef ItemsContainer As TreeNodeCollection)
        Dim varNewNode As New TreeNode(myItem.KategorieBez)
        ' Directory nodes use images 0 and 1 and text nodes use 2 and 3, so both kinds are
        ' distinguishable in the tree.
        varNewNode.Name = "VZ:" & myItem.IDVz.ToString
        varNewNode.ImageIndex = 0
        varNewNode.SelectedImageIndex = 1
        ItemsContainer.Add(varNewNode)

        If myLastKey <> "" Then
            ' A name match selects the node again, restoring the position from the last session
            ' for this origin.
            If varNewNode.Name = myLastKey Then
                tv_Struktur.SelectedNode = varNewNode
            End If
        End If

        'Die Child-Verzeichnisse als neue Nodes recursiv hinzufügen, falls es welche gibt
        If myItem.HasTxtVzChilds Then
            varNewNode.Collapse()
            For Each varSingleTxtVz As bnMOBBasis.cls_TextbausteinVerzeichnis In myItem.TxtVzChildItems
                addTreeViewItemTxtVz(varSingleTxtVz, varNewNode.Nodes)
            Next
        End If

        'Jetzt die Child-Textbausteine  als neue Nodes hinzufügen, falls es welche gibt
        If myItem.HasTxtChilds(myTextbausteinStruktur) Then
            varNewNode.Collapse()
            For Each varSingleTx As bnMOBBasis.cls_Textbaustein In myItem.TxtChildItems(myTextbausteinStruktur)
                addTreeViewItemTxt(varSingleTx, varNewNode.Nodes)
            Next
        End If
    End Sub

    Private Sub addTreeViewItemTxt(ByRef myItem As bnMOBBasis.cls_Textbaustein, ByRef ItemsContainer As TreeNodeCollection)
        Dim varNewNode As New TreeNode(myItem.Beschreibung)
        ' The "TX:" prefix is what tv_Struktur_AfterSelect strips to get the key back for the text
        ' lookup.
        varNewNode.Name = "TX:" & myItem.TextKey.ToString
        varNewNode.ImageIndex = 2
        varNewNode.SelectedImageIndex = 3
        ItemsContainer.Add(varNewNode)

        If myLastKey <> "" Then
            If varNewNode.Name = myLastKey Then
                tv_Struktur.SelectedNode = varNewNode
            End If
        End If

    End Sub
End Class
