' Shows one ctrl_PinAktiveWand tile for each active BuBo subscription of the user named in the
' settings, beside the main Ctrl_Pinnwand1 view. Tiles are rebuilt from the service on load.
' Picking a tile passes its BuBo to the main view and resets every tile's background colour.
' Window layout is restored from the registry in the constructor and saved on closing, when tile
' handlers are also removed.
Imports ALVEDOR.MOB.bribeLix.My
Imports ALVEDOR.MOB.melriTix

Public Class frmPinÜbersicht

    Dim objSettings As clsSettings
    Dim objConnector As clsConnector

    Dim myBuboUserAktiv() As de.velvoro.bubo.BuBoUserAboAktiv = Nothing

    Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        objSettings = myObjSettings
        objConnector = myObjConnector

        ' Runs after InitializeComponent so the controls exist; FormClosing saves under the same
        ' registry key.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmPinuebersicht", False)
        Ctrl_Pinnwand1.InitConnector(objSettings, objConnector, Me)
    End Sub

    Private Sub frmPinÜbersicht_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aktualisiereAktiveBubos()
    End Sub

    Private Sub frmPinÜbersicht_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmPinuebersicht", False)
        RemoveBuboHandler()
    End Sub

    Private Sub but_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Bubo_Selected(ByRef oBubo As de.velvoro.bubo.BuBo)
        Ctrl_Pinnwand1.ResetBuBo(oBubo)
        ' Every control in the panel is cast to ctrl_PinAktiveWand, so the panel must hold only
        ' those tiles.
        For Each oCtrl As ctrl_PinAktiveWand In Me.pan_AktivePinnwände.Controls
            If oCtrl.BackColor <> Control.DefaultBackColor Then
                oCtrl.BackColor = Control.DefaultBackColor
            End If
        Next
    End Sub

    Private Sub RemoveBuboHandler()
        Try
            If (Me.pan_AktivePinnwände.Controls.Count > 0) Then
                For Each oCtrl As ctrl_PinAktiveWand In Me.pan_AktivePinnwände.Controls
                    RemoveHandler oCtrl.BuBoSelected, AddressOf Bubo_Selected
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim entfernen dynamischer Handler: " & ex.Message)
        End Try

    End Sub

    Private Sub aktualisiereAktiveBubos()
        Dim mystate As New de.velvoro.bubo.MobStateInfo : mystate.state = True
        ' state is set True before the call and read afterwards, so the service can report failure
        ' through it; the same object is reused for each getBuboByGuid call.
        myBuboUserAktiv = Me.objConnector.objServiceBuBo.getBuboUserAbosByUser(objConnector.objAuthBuBo, mystate, objSettings.Benutzername)

        ' Handlers come off before Clear so removed tiles no longer call Bubo_Selected.
        RemoveBuboHandler()
        Me.pan_AktivePinnwände.Controls.Clear()
        If Not myBuboUserAktiv Is Nothing And mystate.state Then
            For Each myBuBoUserAbo As de.velvoro.bubo.BuBoUserAboAktiv In myBuboUserAktiv
                Dim myBuBo As de.velvoro.bubo.BuBo = objConnector.objServiceBuBo.getBuboByGuid(objConnector.objAuthBuBo, mystate, myBuBoUserAbo.fk_BuBoID)
                Dim myCtrlPinAktivWand As New ctrl_PinAktiveWand(myBuBo)
                AddHandler myCtrlPinAktivWand.BuBoSelected, AddressOf Bubo_Selected
                Me.pan_AktivePinnwände.Controls.Add(myCtrlPinAktivWand)
            Next
        End If

    End Sub
End Class
