Imports System.ComponentModel
Imports ALVEDOR.Common.bnNETBasis
Imports ALVEDOR.Common.bnNETBasis.clsBnNETInit

Namespace bnNETVorgangsstatus
<DefaultEvent("SelektionGeändert")> _
Public Class ctlVorgangsstatus
    Implements IBnInit
    Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor

#Region " Deklarationen Klasse "

#Region " Deklarationen "

    'Initialisierungsobjekt BNetwork-Umgebung:
    Private _init As clsBnNETInit

    Private _anzeigeArt As AnzeigeArt

    ''' <summary>
    ''' Klasse für die Ansteuerung der Datenbank
    ''' </summary>
    ''' <remarks>
    ''' 17.04.2008 BNP-19
    ''' </remarks>
    Dim _statusProxy As New StatusProxy

#End Region

#Region " Konstruktoren "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Die Initialisierung ist nach dem Aufruf InitializeComponent() durchzuführen
        Me.menuStatus.AutoClose = False
    End Sub

    Public Sub New(ByVal appPath As String, ByVal loginInfo As String, ByVal eigeneGrunddaten As Boolean)
        Me.New()

        _init = New clsBnNETInit(appPath, loginInfo, eigeneGrunddaten)

    End Sub

    Public Function Init(ByVal oInit As clsBnNETInit) As Boolean Implements clsBnNETInit.IBnInit.Init
        Return Init(oInit, String.Empty)
    End Function

    Public Function Init(ByVal oInit As clsBnNETInit, ByRef sParam As String) As Boolean Implements clsBnNETInit.IBnInit.Init

        _init = New clsBnNETInit(oInit, sParam)
        ' The proxy must be initialised before bnAnzeigeArt is set, because the setter rebuilds
        ' the menu from the proxy lists.
        _statusProxy.Initialize()

        ' Defaultinitialisierung
        Me.bnAnzeigeArt = AnzeigeArt.Projekt

        Return True
    End Function

    Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean Implements clsBnNETInit.IBnInit.Init
        Return Init(New clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten, String.Empty))
    End Function

    Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean, ByRef sParam As String) As Boolean Implements clsBnNETInit.IBnInit.Init
        Return Init(New clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten, sParam))
    End Function

#End Region

#Region " Events "

    ''' <summary>
    ''' Löst aus, wenn eine andere Selektion getroffen wird und gibt die gänderten Eigenschaften zurück.
    ''' </summary>
    ''' <remarks>13.02.2008 BNP-8</remarks>
    <Description("Löst aus, wenn eine andere Selektion getroffen wird und gibt die gänderten Eigenschaften zurück.")> _
    <Category("alvedor-ixviLin.net")> _
    Public Event SelektionGeändert(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#End Region

#Region " Deklarationen Property "

#Region " bnAnzeigeart (A-005) "

    ''' <summary>
    ''' Generelle Anzeigeart Projekt, Regie, Wartung
    ''' </summary>
    ''' <returns>Aufruftyp Anzeigeart</returns>
    <Category("alvedor-ixviLin.net")> _
    <Description("Aufruftyp Anzeigeart (Projekt, Regie, Wartung).")> _
    <DefaultValue(GetType(AnzeigeArt), "Projekt")> _
    Public Property bnAnzeigeArt() As AnzeigeArt
        Get
            Return _anzeigeArt
        End Get
        Set(ByVal value As AnzeigeArt)
            Me._anzeigeArt = value
            ' Rebuilding clears the text and drops all checks and handlers of the old items. Set
            ' the display type before BNSetStatus, or the restored selection is lost.
            Me.MenüFüllen()
        End Set
    End Property

#End Region

#End Region

#Region " Public-Functions "

    ''' <summary>
    ''' Schliesst das Menü, wenn es offen ist.
    ''' Das Menü wird nicht automatisch geschlossen, wenn das Steuerelement verlassen wird
    ''' </summary>
    ''' <remarks>27.03.2017 BNP-132</remarks>
    Public Sub BNMenuClose()
        ' Needed because the menu does not close by itself when focus leaves the control.
        If Me.menuStatus.Visible Then
            Me.menuStatus.Close()
        End If
    End Sub

    ''' <summary>
    ''' Liest die selektierten Status und gibt eine Objekt Vorgangsstatus zurück
    ''' </summary>
    ''' <returns>Setzt das Objekt Vorgangsstatus</returns>
    Public Function BNGetStatus() As Vorgangsstatus

        Dim oStatus As Auftragsstatus
        Dim erg As New Vorgangsstatus(_anzeigeArt)

        For Each mnuItem As ToolStripMenuItem In menuStatus.Items

            oStatus = DirectCast(mnuItem.Tag, Auftragsstatus)

            ' Skips "Alle", the only entry without a status object.
            If oStatus Is Nothing Then Continue For

            If oStatus.Selektiert Then
                ' Daten hinzufügen, da Visible = True
                AddStatusZuGetStatus(oStatus, erg)

                ' Untermenüpunkte durchgehen und diese ebenfalls in den Status übernehmen, wenn selektiert
                If (mnuItem.HasDropDownItems) Then
                    ' When the main entry is selected, all of its sub-entries are added whatever
                    ' their own flags say. This is because menuItem_CheckChanged does not maintain
                    ' those flags while the main entry is checked.
                    For Each subMnuItem As ToolStripMenuItem In mnuItem.DropDownItems
                        oStatus = DirectCast(subMnuItem.Tag, Auftragsstatus)

                        AddStatusZuGetStatus(oStatus, erg)
                    Next
                End If
            Else
                If (mnuItem.HasDropDownItems) Then
                    For Each subMnuItem As ToolStripMenuItem In mnuItem.DropDownItems
                        oStatus = DirectCast(subMnuItem.Tag, Auftragsstatus)

                        ' Sub-entries count individually only when their main entry is not
                        ' selected.
                        If oStatus.Selektiert Then
                            AddStatusZuGetStatus(oStatus, erg)
                        End If
                    Next
                End If
            End If
        Next

        Return erg

    End Function

    ''' <summary>
    ''' Besetzen des Menüs anhand eines Status-Eintrages
    ''' </summary>
    ''' <param name="status"></param>
    Public Sub BNSetStatus(ByVal status As Vorgangsstatus)

        ' Entries are only checked here, never unchecked. Anything already ticked stays ticked.
        For Each aStatus As Integer In status.AStatus
            AddSetStatus(False, aStatus)
        Next

        For Each bStatus As Integer In status.BStatus
            AddSetStatus(True, bStatus)
        Next

    End Sub

    ''' <summary>
    ''' Liefert die Bezeichnung eines Vorgangsstatus (Obere, Untere Stelle)
    ''' </summary>
    ''' <param name="anzeigeArt">Anzeieart</param>
    ''' <param name="aStatus">DB Eintrag AStatus</param>
    ''' <param name="bStatus">DB Eintrag BStatus</param>
    ''' <returns>Bezeichnung</returns>
    ''' <remarks>30.04.2014 BNP-100 Status auswerten bei Vorhandensein einer Bezeichung</remarks>
    Public Function BNGetVorgangsname(ByVal anzeigeArt As AnzeigeArt, ByVal aStatus As Integer, ByVal bStatus As Integer) As String

        Dim schleife As List(Of Auftragsstatus)

        Select Case anzeigeArt
            Case AnzeigeArt.Projekt
                schleife = _statusProxy.ListeFüllenProjekt
            Case AnzeigeArt.Regie
                schleife = _statusProxy.ListeFüllenRegie
            Case AnzeigeArt.Wartung
                schleife = _statusProxy.ListeFüllenWartung
            Case Else
                ' Unlike MenüFüllen, which falls back to an empty list, an unknown display type is
                ' rejected here.
                Throw New ArgumentException("Anzeigeart fehlerhaft definiert.")
        End Select

        For Each stat As Auftragsstatus In schleife
            ' A status matches by its original number against aStatus or by its number against
            ' bStatus. The first hit wins, and a main entry is tested before its sub-entries.
            If stat.NummerOriginal = aStatus OrElse stat.Nummer = bStatus Then
                Return stat.Bezeichnung
            End If

            For Each statSub As Auftragsstatus In stat.SubStatus
                If statSub.NummerOriginal = aStatus OrElse statSub.Nummer = bStatus Then
                    Return statSub.Bezeichnung
                End If
            Next
        Next

        ' Returned when neither number belongs to any status of that type.
        Return String.Empty
    End Function

#End Region

#Region " Private-Functions "

#Region " Zeitmessung "
#End Region

#Region " Menü "

    Private Sub btnDropDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDropDown.Click
        If Me.menuStatus.Visible Then
            Me.menuStatus.Close()
        Else
            ' Opens the menu just below the text box. A second click on the button closes it
            ' again.
            Me.menuStatus.Show(Me.tbStatus, New Point(tbStatus.Location.X, tbStatus.Location.Y + tbStatus.Height))
        End If
    End Sub

    ''' <summary>
    ''' Befüllen des Menüs in Abhängigkeit von der Eigenschaft AnzeigeArt und der daraus resultierenden Auftragsstatusdefinition.
    ''' </summary>
    Private Sub MenüFüllen()

        tbStatus.Text = String.Empty

        Dim schleife As List(Of Auftragsstatus)

        Select Case _anzeigeArt
            Case AnzeigeArt.Projekt
                schleife = _statusProxy.ListeFüllenProjekt
            Case AnzeigeArt.Regie
                schleife = _statusProxy.ListeFüllenRegie
            Case AnzeigeArt.Wartung
                schleife = _statusProxy.ListeFüllenWartung
            Case Else
                schleife = New List(Of Auftragsstatus)
        End Select

        ' Clear also removes the designer items, including the separator. Afterwards the menu
        ' holds only ToolStripMenuItem objects, which the typed For Each loops in this class rely
        ' on.
        menuStatus.Items.Clear()

        ' Menüpunkt "Alle" hinzufügen...
        menuStatus.Items.Add("Alle")

        ' ... und die Eigenschaften besetzen
        AddHandler menuStatus.Items(0).Click, AddressOf Alle_Clicked

        Dim mnu As ToolStripMenuItem

        For Each stat As Auftragsstatus In schleife
            mnu = DirectCast(menuStatus.Items.Add(stat.Bezeichnung), ToolStripMenuItem)

            mnu.Tag = stat
            mnu.CheckOnClick = True

            ' Datenzuweisen auf das Menüobjekt
            AddHandler mnu.Click, AddressOf menuItem_Clicked
            ' Only main entries open their sub-menu on hover.
            AddHandler mnu.MouseHover, AddressOf menuItem_MouseOver
            AddHandler mnu.CheckedChanged, AddressOf menuItem_CheckChanged

            For Each statSub As Auftragsstatus In stat.SubStatus
                Dim subMnu = DirectCast(mnu.DropDownItems.Add(statSub.Bezeichnung), ToolStripMenuItem)

                subMnu.Tag = statSub
                subMnu.CheckOnClick = True

                ' Datenzuweisen auf das Menüobjekt
                AddHandler subMnu.Click, AddressOf menuItem_Clicked
                AddHandler subMnu.CheckedChanged, AddressOf menuItem_CheckChanged

            Next
        Next

    End Sub

    ''' <summary>
    ''' "Alle" does not get CheckOnClick, so this handler toggles it itself.
    ''' </summary>
    Private Sub Alle_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Angeklickten Menüpunkt Überprüfen umkehren
        DirectCast(menuStatus.Items(0), ToolStripMenuItem).Checked = Not _
            DirectCast(menuStatus.Items(0), ToolStripMenuItem).Checked

        For Each men As ToolStripMenuItem In menuStatus.Items
            If men.Tag IsNot Nothing Then
                ' Each change raises CheckedChanged, so the text is rebuilt once per entry.
                men.Checked = DirectCast(menuStatus.Items(0), ToolStripMenuItem).Checked
                If men.HasDropDownItems Then
                    For Each subMen As ToolStripMenuItem In men.DropDownItems
                        subMen.Checked = DirectCast(menuStatus.Items(0), ToolStripMenuItem).Checked
                    Next
                End If
            End If
        Next


    End Sub


    ''' <summary>
    ''' Überträgt den Zustand des angeklickten Menüpunkts auf seine Untermenüpunkte und aktualisiert den Menüpunkt "Alle".
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks>31.07.2008 BNP-31</remarks>
    Private Sub menuItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        If Not (TypeOf sender Is ToolStripMenuItem) Then Exit Sub

        ' Angeklickten Menüpunkt überprüfen
        Dim tsm As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        ' Untermenüpunkte anhand des angeklickten Menüpunkts überprüfen
        If tsm.HasDropDownItems Then
            For Each subTSM As ToolStripMenuItem In tsm.DropDownItems
                ' With CheckOnClick set, Checked already holds the new state when Click is raised.
                subTSM.Checked = tsm.Checked
            Next
        ElseIf Not tsm.Checked AndAlso TypeOf tsm.OwnerItem Is ToolStripMenuItem Then
            ' Ein abgewählter Untermenüpunkt hebt die Auswahl des Hauptmenüpunkts auf
            DirectCast(tsm.OwnerItem, ToolStripMenuItem).Checked = False
        End If

        ' "Alle" ends up checked only if every main entry and every sub-entry is checked. With no
        ' status entries at all it is checked.
        Dim checkAll As Boolean = True
        For Each men As ToolStripMenuItem In menuStatus.Items
            If men.Tag IsNot Nothing Then
                If Not men.Checked Then checkAll = False
                If men.HasDropDownItems Then
                    For Each subMen As ToolStripMenuItem In men.DropDownItems
                        If Not subMen.Checked Then checkAll = False
                    Next
                End If
            End If
        Next

        ' Menüpunkt "Alle" überprüfen
        DirectCast(menuStatus.Items(0), ToolStripMenuItem).Checked = checkAll
    End Sub

    ''' <summary>
    ''' Menüpunt bei MouseOver öffnen, falls ein Untermenü vorhanden ist
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks>13.02.2008 BNP-8</remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub menuItem_MouseOver(ByVal sender As Object, ByVal e As EventArgs)
        If Not (TypeOf sender Is ToolStripMenuItem) Then Exit Sub

        Dim tsm As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        If tsm.HasDropDownItems() Then tsm.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Ermitteln der anstrichenen Status sobald ein Punkt selektiert oder die Selektion aufgehoben wird.
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks>13.02.2008 BNP-8</remarks>
    Private Sub menuItem_CheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' The text and the Selektiert flags are recomputed from scratch on every check change.
        ' They are never patched incrementally.
        tbStatus.Text = String.Empty

        ' Alle Menüpunkte überprüfen
        For Each mnu As ToolStripMenuItem In menuStatus.Items

            ' Erste Ebene abfangen
            If mnu.Tag Is Nothing Then Continue For

            ' Selektierung auf False setzen
            DirectCast(mnu.Tag, Auftragsstatus).Selektiert = False

            ' A checked main entry lists only its own name, for example "Auftrag erhalten; ". The
            ' Selektiert flags of its sub-entries are not updated here, so they may keep an older
            ' value.
            If (mnu.Checked) Then
                tbStatus.Text &= mnu.Text & "; "

                ' Selektierung auf True setzen
                DirectCast(mnu.Tag, Auftragsstatus).Selektiert = True
            ElseIf mnu.HasDropDownItems Then
                For Each subMnu As ToolStripMenuItem In mnu.DropDownItems
                    If (subMnu.Checked) Then
                        tbStatus.Text &= subMnu.Text & "; "

                        ' Selektierung auf True setzen 
                        DirectCast(subMnu.Tag, Auftragsstatus).Selektiert = True
                    Else
                        ' Selektierung auf False setzen
                        DirectCast(subMnu.Tag, Auftragsstatus).Selektiert = False
                    End If
                Next
            End If
        Next

    End Sub

#End Region

#Region " Setzen/Holen der Stati "

    ''' <summary>
    ''' Hinzufügen der Bezeichnung der Selektierten Punkte und selektierten Status, um ein GetStatus-Objekt zu erzeugen
    ''' </summary>
    ''' <param name="auftragsstatus">Infos aus der Klasse Auftragsstatus</param>
    ''' <param name="vorgangsstatus">Erzeugter GetStatus</param>
    Private Sub AddStatusZuGetStatus(ByVal auftragsstatus As Auftragsstatus, ByVal vorgangsstatus As Vorgangsstatus)
        ' Aktuellen Status hinzufügen, da visible = true
        vorgangsstatus.Bezeichnungen &= auftragsstatus.Bezeichnung & "; "

        ' This must mirror StatusCheck. User-defined statuses travel as Nummer in BStatus, all
        ' others as NummerOriginal in AStatus.
        If auftragsstatus.Benutzerdefiniert Then
            vorgangsstatus.BStatus.Add(auftragsstatus.Nummer)
        Else
            vorgangsstatus.AStatus.Add(auftragsstatus.NummerOriginal)
        End If
    End Sub

    ''' <summary>
    ''' Besetzen der Selektierten Punkte
    ''' </summary>
    ''' <param name="benutzerdefiniert">Nummer, Bs.: BStatus</param>
    ''' <param name="statusNummer">Nummer, der im Vorgangsstatus.aStatus oder bStatus vorhanden ist</param>
    ''' <remarks>13.06.2013 BNP-84 Checkbox erst nach aufrufen von .CheckedChanged setzen, um CheckedChanged auszuführen</remarks>
    Private Sub AddSetStatus(ByVal benutzerdefiniert As Boolean, ByVal statusNummer As Integer)
        For Each mnu As ToolStripMenuItem In menuStatus.Items

            ' "Alle" überspringen
            If mnu.Name = "Alle" Then Continue For

            ' For the "Alle" entry StatusCheck returns at once, because its Tag is Nothing.
            StatusCheck(benutzerdefiniert, statusNummer, mnu)

            ' Subitems durchgehen und selektieren, wenn vorhanden
            If mnu.HasDropDownItems Then

                For Each subMnu As ToolStripMenuItem In mnu.DropDownItems
                    StatusCheck(benutzerdefiniert, statusNummer, subMnu)
                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' Überprüfen und selektieren des übergegebenen Status
    ''' </summary>
    ''' <param name="benutzerdefiniert">Nummer, Bs.: BStatus</param>
    ''' <param name="statusnummer">Nummer, der im Vorgangsstatus.aStatus oder bStatus vorhanden ist</param>
    ''' <param name="menuItem">Menü, welches den Status enthält</param>
    Private Sub StatusCheck(ByVal benutzerdefiniert As Boolean, ByVal statusnummer As Integer, ByVal menuItem As ToolStripMenuItem)
        Dim auftrStatus As Auftragsstatus = DirectCast(menuItem.Tag, Auftragsstatus)
        If auftrStatus Is Nothing Then Exit Sub

        ' Die Eigenschaft "Benutzerdefiniert" muss auch überprüft werden, da es sich um einen gleichen Status, wie bspw: "LL" oder "Ab Ort"
        '           muss unterschieden werden, ob es sich um einen DB- oder benutzerdefinierten Status handelt.

        If benutzerdefiniert AndAlso benutzerdefiniert = auftrStatus.Benutzerdefiniert AndAlso auftrStatus.Nummer = statusnummer Then
            auftrStatus.Selektiert = True
            ' Setting Checked raises CheckedChanged only if the state actually changes. Selektiert
            ' is therefore also set directly above, for an item that is already checked.
            menuItem.Checked = True
        ElseIf Not benutzerdefiniert AndAlso benutzerdefiniert = auftrStatus.Benutzerdefiniert AndAlso auftrStatus.NummerOriginal = statusnummer Then
            auftrStatus.Selektiert = True
            menuItem.Checked = True
        End If
    End Sub

#End Region

#End Region

    Public Overrides Function ToString() As String
        ' An empty selection is shown as "-alle-".
        Return CStr(IIf(String.IsNullOrEmpty(tbStatus.Text), "-alle-", tbStatus.Text))
    End Function


#Region " C1.Win.C1FlexGrid.IC1EmbeddedEditor Methoden "
    Public Function C1EditorFormat(ByVal value As Object, ByVal mask As String) As String Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorFormat
        Return value.ToString()
    End Function

    Public Function C1EditorGetStyle() As System.Drawing.Design.UITypeEditorEditStyle Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorGetStyle
        Return Drawing.Design.UITypeEditorEditStyle.None
    End Function

    Public Function C1EditorGetValue() As Object Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorGetValue
        ' Closed before reading, since the menu would otherwise stay open after the grid ends
        ' editing.
        If menuStatus.Visible Then
            menuStatus.Visible = False
            menuStatus.Close()
        End If
        Return BNGetStatus()
    End Function

    Public Sub C1EditorInitialize(ByVal value As Object, ByVal editorAttributes As System.Collections.IDictionary) Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorInitialize
        ' Values of any other type leave the editor unchanged.
        If value Is Nothing OrElse Not (TypeOf value Is Vorgangsstatus) Then Exit Sub

        ' Bisherige Auswahl aufheben
        For Each men As ToolStripMenuItem In menuStatus.Items
            men.Checked = False
            If men.HasDropDownItems Then
                For Each subMen As ToolStripMenuItem In men.DropDownItems
                    subMen.Checked = False
                Next
            End If
        Next

        ' The stored text is shown first. If BNSetStatus changes any check, CheckedChanged
        ' rebuilds the text from the menu.
        tbStatus.Text = CType(value, Vorgangsstatus).Bezeichnungen
        Me.BNSetStatus(CType(value, Vorgangsstatus))

    End Sub

    Public Function C1EditorKeyDownFinishEdit(ByVal e As KeyEventArgs) As Boolean Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorKeyDownFinishEdit
        ' Every key the grid passes here ends the edit.
        menuStatus.Visible = False
        Return True
    End Function

    Public Sub C1EditorUpdateBounds(ByVal rc As Rectangle) Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorUpdateBounds
        ' Only position and width follow the cell; the height stays the control's own.
        Me.Location = New Point(rc.X, rc.Y)
        Me.Width = rc.Width
    End Sub

    Public Function C1EditorValueIsValid() As Boolean Implements C1.Win.C1FlexGrid.IC1EmbeddedEditor.C1EditorValueIsValid
        ' Every selection is accepted, including an empty one.
        Return True
    End Function

#End Region

End Class
End Namespace
