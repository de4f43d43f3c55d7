' Form that restores its window layout from the registry when loaded, saves it back on closing,
' and closes when the close button is clicked.
Imports ALVEDOR.MOB.melriTix
Public Class frmBerichte

    'Global variables
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector

    Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)

        ' This call is required by the designer.
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector

    End Sub

    Private Sub frmBerichte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmBerichte", False)
    End Sub

    Private Sub frmBerichte_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The key must match the one used in the load handler, or the saved layout is never read
        ' back.
        clsRegistry.FormToRegistry(Me, "bribeLix_frmBerichte", False)
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
