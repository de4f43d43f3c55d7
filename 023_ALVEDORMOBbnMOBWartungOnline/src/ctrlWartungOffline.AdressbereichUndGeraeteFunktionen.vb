' Drives the address and device area of the offline maintenance control. Each address link click
' resets all seven address link labels to blue, marks the clicked one green and passes the
' matching address of myWartungsanlage to myCtrlAdressframe via SetAdrKrzl. The helper functions
' search the cached lists myWartungGeräteEbenen and myWartungGeräte. The level list is loaded from
' AnlagenNr on first use and kept in the field afterwards.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBAdressOnline

Partial Public Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

#Region "LinkLabel Events - Adressbereich"
    ''' <summary>
    ''' Does nothing, not even recolouring, until both the maintained system and the address frame
    ''' exist; the same guard opens every link handler below.
    ''' </summary>
    Private Sub ll_AdrEigentuemer_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrEigentuemer.LinkClicked
        If myWartungsanlage Is Nothing Then Exit Sub
        If myCtrlAdressframe Is Nothing Then Exit Sub
        ' Resetting all seven labels first leaves exactly one label green, so the colour always
        ' shows which address the frame currently displays.
        ll_AdrAnlage.ForeColor = Color.Blue
        ll_AdrRechnung.ForeColor = Color.Blue
        ll_AdrEigentuemer.ForeColor = Color.Blue
        ll_AdrMieter.ForeColor = Color.Blue
        ll_AdrHausverwaltung.ForeColor = Color.Blue
        ll_AdrHausmeister.ForeColor = Color.Blue
        ll_AdrPächter.ForeColor = Color.Blue

        ll_AdrEigentuemer.ForeColor = Color.Green
        myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.EigentuemerAdr)
    End Sub

    Private Sub ll_AdrMieter_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrMieter.LinkClicked
        If myWartungsanlage Is Nothing Then Exit Sub
        If myCtrlAdressframe Is Nothing Then Exit Sub
        ll_AdrAnlage.ForeColor = Color.Blue
        ll_AdrRechnung.ForeColor = Color.Blue
        ll_AdrEigentuemer.ForeColor = Color.Blue
        ll_AdrMieter.ForeColor = Color.Blue
        ll_AdrHausverwaltung.ForeColor = Color.Blue
        ll_AdrHausmeister.ForeColor = Color.Blue
        ll_AdrPächter.ForeColor = Color.Blue

        ll_AdrMieter.ForeColor = Color.Green

        myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.MieterAdr)
    End Sub

    Private Sub ll_AdrHausverwaltung_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrHausverwaltung.LinkClicked
        If myWartungsanlage Is Nothing Then Exit Sub
        If myCtrlAdressframe Is Nothing Then Exit Sub
        ll_AdrAnlage.ForeColor = Color.Blue
        ll_AdrRechnung.ForeColor = Color.Blue
        ll_AdrEigentuemer.ForeColor = Color.Blue
        ll_AdrMieter.ForeColor = Color.Blue
        ll_AdrHausverwaltung.ForeColor = Color.Blue
        ll_AdrHausmeister.ForeColor = Color.Blue
        ll_AdrPächter.ForeColor = Color.Blue

        ll_AdrHausverwaltung.ForeColor = Color.Green

        ' The Hausverwaltung link shows the HausverwalterAdr property.
        myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.HausverwalterAdr)
    End Sub

    Private Sub ll_AdrHausmeister_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrHausmeister.LinkClicked
        If myWartungsanlage Is Nothing Then Exit Sub
        If myCtrlAdressframe Is Nothing Then Exit Sub
        ll_AdrAnlage.ForeColor = Color.Blue
        ll_AdrRechnung.ForeColor = Color.Blue
        ll_AdrEigentuemer.ForeColor = Color.Blue
        ll_AdrMieter.ForeColor = Color.Blue
        ll_AdrHausverwaltung.ForeColor = Color.Blue
        ll_AdrHausmeister.ForeColor = Color.Blue
        ll_AdrPächter.ForeColor = Color.Blue

        ll_AdrHausmeister.ForeColor = Color.Green

        myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.HausmeisterAdr)
    End Sub

    Private Sub ll_AdrPächter_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrPächter.LinkClicked
        If myWartungsanlage Is Nothing Then Exit Sub
        If myCtrlAdressframe Is Nothing Then Exit Sub
        ll_AdrAnlage.ForeColor = Color.Blue
        ll_AdrRechnung.ForeColor = Color.Blue
        ll_AdrEigentuemer.ForeColor = Color.Blue
        ll_AdrMieter.ForeColor = Color.Blue
        ll_AdrHausverwaltung.ForeColor = Color.Blue
        ll_AdrHausmeister.ForeColor = Color.Blue
        ll_AdrPächter.ForeColor = Color.Blue

        ll_AdrPächter.ForeColor = Color.Green

        myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.PaechterAdr)
    End Sub
#End Region
#Region "myWartungGeräteEbenen Funktionen"
    ''' <summary>
    ''' Returns the first level whose Ebene equals iEbeneNr. If nothing matches, it returns the
    ''' freshly constructed empty level from the first line rather than Nothing, so callers get an
    ''' object either way.
    ''' </summary>
    Private Function myWartungGeräteEbenen_getEbeneNr(ByVal iEbeneNr As Integer) As cls_WartungGeräteEbene
        Dim xEbene As New cls_WartungGeräteEbene

        ' Lazy load: the first call fetches the levels for AnlagenNr and caches them in the field,
        ' and later calls reuse that list without reloading.
        If myWartungGeräteEbenen Is Nothing Then
            myWartungGeräteEbenen = clsFunctions.getWartGeräteEbenen(AnlagenNr)
        End If

        For Each xE As cls_WartungGeräteEbene In myWartungGeräteEbenen
            If xE.Ebene = iEbeneNr Then
                xEbene = xE
                Exit For
            End If
        Next

        Return xEbene
    End Function
#End Region

#Region "myWartungGeräte Funktionen"
    ''' <summary>
    ''' Yields one more than the largest SortIndex, so a new device sorts after all existing ones.
    ''' For example, indices 3, 7 and 5 give 8. A missing or empty list gives 1, and because iMax
    ''' starts at 0, negative indices never lower the result.
    ''' </summary>
    Private Function myWartungGeräte_getNextSortIndex() As Integer
        Dim iMax As Integer = 0

        If Not myWartungGeräte Is Nothing Then
            For Each xWG As cls_WartungGerät In myWartungGeräte
                If xWG.SortIndex > iMax Then
                    iMax = xWG.SortIndex
                End If
            Next
        End If


        Return iMax + 1
    End Function

    ''' <summary>
    ''' Both the id and the Herkunftstyp must match, so an id alone does not select a device.
    ''' Returns the first match, or Nothing when the list is missing or holds no match.
    ''' </summary>
    Private Function myWartungGeräte_getGerätByIdAndHerkunft(ByVal iIdWartGeraete As Integer, ByVal eHerkunft As cls_WartungGerät.eHerkunftstyp) As cls_WartungGerät
        Dim xWG As cls_WartungGerät
        xWG = Nothing

        If Not myWartungGeräte Is Nothing Then
            For Each xW As cls_WartungGerät In myWartungGeräte
                If xW.idWartGeraete = iIdWartGeraete And xW.Herkunftstyp = eHerkunft Then
                    xWG = xW
                    Exit For
                End If
            Next
        End If

        Return xWG
    End Function
#End Region

    ''' <summary>
    ''' Declares only a handler signature with the standard sender and EventArgs pair; no event of
    ''' this type is raised in this code.
    ''' </summary>
    Public Delegate Sub Anlagedaten_TauschAnlagenverknuepfungEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

End Class
