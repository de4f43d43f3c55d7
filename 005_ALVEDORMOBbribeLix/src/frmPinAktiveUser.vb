' Manages which mobile fitter accounts hold an active subscription to the single BuBo record
' passed in at construction. AktualisiereGrids reloads both grids from two services. The record's
' subscriptions fill the active grid, and account users flagged as fitters that are not yet
' subscribed fill the available grid. The add and remove buttons each act on the selected row,
' call insert or delete on the BuBo service, and on success rebuild both grids so they match the
' server state.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions

Public Class frmPinAktiveUser

#Region "Vars"

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oBuBo As bnMOBBasis.de.velvoro.bubo.BuBo
    ''' <summary>
    ''' Account user list from the most recent refresh; each call to AktualisiereGrids replaces it.
    ''' </summary>
    Private myICUsers As bnMOBBasis.de.velvoro.mob.ICUser() = Nothing
    ''' <summary>
    ''' Subscriptions of oBuBo from the most recent refresh; checkUserIsAktiv reads this array, so
    ''' it must be loaded before the available grid is filled.
    ''' </summary>
    Friend myBuboUserAktiv As bnMOBBasis.de.velvoro.bubo.BuBoUserAboAktiv() = Nothing

#End Region

#Region "Init"
    ''' <summary>
    ''' Only stores the settings, connector and BuBo record; no service call happens until the form
    ''' loads.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings,
                   ByVal myObjConnector As clsConnector,
                   ByVal myObjBubo As bnMOBBasis.de.velvoro.bubo.BuBo)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ' === Settings
        objSettings = myObjSettings

        objConnector = myObjConnector
        oBuBo = myObjBubo
    End Sub

#End Region

#Region "Form"
    Private Sub frmPinAktiveUser_Load(sender As Object, e As EventArgs) Handles Me.Load
        AktualisiereGrids()
    End Sub
    Private Sub AktualisiereGrids()
        ' With one fixed header row, setting Count to 1 drops every data row, so repeated
        ' refreshes do not append duplicates and data rows again start at index 1.
        Grid_DerzeitAktiveUser.Rows.Fixed = 1
        Grid_DerzeitAktiveUser.Rows.Count = 1
        Grid_VerfügbareUser.Rows.Fixed = 1
        Grid_VerfügbareUser.Rows.Count = 1

        ' Each counter holds the index of the row just added by Rows.Add: the first appended row
        ' sits after the header at index 1, the next at 2, and so on.
        Dim i As Integer = 1
        Dim j As Integer = 1

        ' --- ICUser holen
        Dim oMobStateIC As New bnMOBBasis.de.velvoro.mob.MobStateInfo
        myICUsers = objConnector.objService.GetAccountUserInfo(objConnector.objAuth, oMobStateIC)

        Dim oMobStateBuBo As New bnMOBBasis.de.velvoro.bubo.MobStateInfo
        ' Fetched before either grid is filled because the available-user loop below filters
        ' against this array through checkUserIsAktiv.
        myBuboUserAktiv = objConnector.objServiceBuBo.getBuboUserAbosByBuBo(objConnector.objAuthBuBo, oMobStateBuBo, oBuBo.ID)


        ' --- Monteurliste holen
        Dim myMonteur As List(Of bnMOBBasis.cls_Monteur) = clsFunctions.getMonteure

        ' --- Grid mit aktiven Usern füllen
        If Not IsNothing(myBuboUserAktiv) Then
            For Each myUser As bnMOBBasis.de.velvoro.bubo.BuBoUserAboAktiv In myBuboUserAktiv
                Dim r As C1.Win.C1FlexGrid.Row = Grid_DerzeitAktiveUser.Rows.Add
                ' The GUID column keeps the subscription ID, which the remove button later reads
                ' back to delete exactly this subscription.
                Me.Grid_DerzeitAktiveUser.SetData(i, "GUID", myUser.ID)
                Me.Grid_DerzeitAktiveUser.SetData(i, "KZ", myUser.UserKZ)
                Me.Grid_DerzeitAktiveUser.SetData(i, "ICUsername", myUser.UserName)
                Me.Grid_DerzeitAktiveUser.SetData(i, "Name", getMonteurNameByKrzl(myUser.UserKZ, myUser.UserName, myMonteur))
                i += 1
            Next
        End If


        ' --- Freie Monteurbenutzer in das Grid einstellen
        If Not IsNothing(myICUsers) Then
            For Each myICUser In myICUsers
                ' A user is listed as available only if flagged as a fitter and its BenutzerId
                ' matches no subscription's UserName, compared case-insensitively, so "mueller" is
                ' hidden when a subscription holds "MUELLER".
                If myICUser.MOB_MobMonteur = True And Not checkUserIsAktiv(myICUser.BenutzerId) Then
                    Dim myRow As C1.Win.C1FlexGrid.Row = Grid_VerfügbareUser.Rows.Add
                    Me.Grid_VerfügbareUser.SetData(j, "UserName", myICUser.BenutzerId)
                    Me.Grid_VerfügbareUser.SetData(j, "KZ", myICUser.IXVILINUser)
                    ' No personnel number is looked up here; every available row shows 0.
                    Me.Grid_VerfügbareUser.SetData(j, "PersonalNr", 0)
                    Me.Grid_VerfügbareUser.SetData(j, "Name", getMonteurNameByKrzl(myICUser.IXVILINUser, myICUser.BenutzerId, myMonteur))
                    j += 1
                End If
            Next
        End If

    End Sub

    Private Sub but_AddUserActive_Click(sender As Object, e As EventArgs) Handles but_AddUserActive.Click
        ' Row 0 is the fixed header, so a RowSel below 1 means no data row is selected.
        If Grid_VerfügbareUser.RowSel < 1 Then
            System.Windows.Forms.MessageBox.Show("Sie müssen einen verfügbaren User auswählen", "Kein User ausgewählt",
                                                     System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation,
                                                    System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim myKZ As String = Me.Grid_VerfügbareUser.GetData(Grid_VerfügbareUser.RowSel, "KZ").ToString
        Dim myUsername As String = Me.Grid_VerfügbareUser.GetData(Grid_VerfügbareUser.RowSel, "UserName").ToString

        Dim oBuBoUserAbo As New bnMOBBasis.de.velvoro.bubo.BuBoUserAboAktiv
        ' A new subscription gets a fresh ID and is tied to the current BuBo record through its ID
        ' and company ID.
        oBuBoUserAbo.ID = Guid.NewGuid
        oBuBoUserAbo.fk_BuBoID = Me.oBuBo.ID
        oBuBoUserAbo.Firmen_ID = Me.oBuBo.Firmen_ID
        oBuBoUserAbo.UserKZ = myKZ
        ' When the selected KZ equals the ALVEDORUserID from the settings, the stored user name is
        ' taken from the settings instead of from the grid.
        If myKZ = objSettings.ALVEDORUserID Then
            oBuBoUserAbo.UserName = objSettings.Benutzername
        Else
            oBuBoUserAbo.UserName = myUsername
        End If
        oBuBoUserAbo.UserNotification = 0

        Dim oMobState As New bnMOBBasis.de.velvoro.bubo.MobStateInfo
        Dim ok As Boolean = True
        ' The service reports success as a Boolean and fills oMobState.Message on failure; on
        ' failure the grids are left unchanged.
        ok = objConnector.objServiceBuBo.insertBuBoUserAbo(objConnector.objAuthBuBo, oMobState, oBuBoUserAbo)

        If Not ok Then
            System.Windows.Forms.MessageBox.Show("Es ist ein Fehler beim Aktualisieren der Abos aufgetreten: " & oMobState.Message, "Fehler",
                                                 System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation,
                                                 System.Windows.Forms.MessageBoxDefaultButton.Button1)
        Else
            AktualisiereGrids()
        End If
    End Sub
    Private Sub but_RemoveUserActive_Click(sender As Object, e As EventArgs) Handles but_RemoveUserActive.Click
        If Grid_DerzeitAktiveUser.RowSel < 1 Then
            System.Windows.Forms.MessageBox.Show("Sie müssen einen aktiven User auswählen", "Kein aktiver User ausgewählt",
                                                     System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation,
                                                    System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The stored subscription ID is turned back into a Guid for the delete call.
        Dim strGUID As String = Me.Grid_DerzeitAktiveUser.GetData(Grid_DerzeitAktiveUser.RowSel, "GUID").ToString

        Dim oMobState As New bnMOBBasis.de.velvoro.bubo.MobStateInfo
        Dim ok As Boolean = True

        ok = objConnector.objServiceBuBo.deleteBuBoUserAbo(objConnector.objAuthBuBo, oMobState, New System.Guid(strGUID))

        If Not ok Then
            System.Windows.Forms.MessageBox.Show("Es ist ein Fehler beim Aktualisieren der Abos aufgetreten: " & oMobState.Message, "Fehler",
                                                 System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation,
                                                 System.Windows.Forms.MessageBoxDefaultButton.Button1)
        Else
            AktualisiereGrids()
        End If
    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' Scans the fitter list and returns the Name of the first fitter whose BenutzerID equals sKrzl
    ''' exactly (case-sensitive). If the list is Nothing or nothing matches, sAlternativName is
    ''' returned; e.g. KZ "AB" with no fitter "AB" yields the service user name.
    ''' </summary>
    Private Function getMonteurNameByKrzl(ByVal sKrzl As String, ByVal sAlternativName As String, ByRef myMonteure As List(Of bnMOBBasis.cls_Monteur)) As String
        Dim sName As String = sAlternativName

        If Not IsNothing(myMonteure) Then
            For Each myMonteur As bnMOBBasis.cls_Monteur In myMonteure
                If myMonteur.BenutzerID = sKrzl Then
                    sName = myMonteur.Name
                    Exit For
                End If
            Next
        End If

        Return sName
    End Function
    ''' <summary>
    ''' Compares names in upper case so that case differences do not count; returns False while no
    ''' subscriptions are loaded.
    ''' </summary>
    Private Function checkUserIsAktiv(ByVal sUsername As String) As Boolean
        Dim bAktiv As Boolean = False

        If Not IsNothing(myBuboUserAktiv) Then
            For Each myUserAktiv In myBuboUserAktiv
                If myUserAktiv.UserName.ToUpper = sUsername.ToUpper Then
                    bAktiv = True
                    Exit For
                End If
            Next
        End If

        Return bAktiv
    End Function

#End Region

    ''' <summary>
    ''' Only closes the form; each add or remove was already sent to the service when its button was
    ''' clicked.
    ''' </summary>
    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

End Class
