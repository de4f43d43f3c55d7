' Shows a login dialog whose OK button, or Enter in the password box, passes the typed credentials
' and the configured service and auto-login URIs to a settings form for a server check. On success
' it copies that form's settings into objSettings, sets bLoginOK and closes; the caller then reads
' both public fields.
Imports ALVEDOR.MOB.melriTix

Friend Class frmLogin2
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Public objSettings As clsSettings
    Private objSettingsManager As clsSettingsManager
    Private objConnector As clsConnector

    Public bLoginOK As Boolean = False

#Region "Constructor and Initialization"

    Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)

        InitializeComponent()

        objSettings = myObjSettings
        objSettingsManager = New clsSettingsManager
        objConnector = myObjConnector

    End Sub

#End Region

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tb_Benutzername.Focus()

    End Sub

    Private Sub but_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click

        Dim frmEinst As New frmEinstellungen(objSettings, objConnector)

        ' Anmeldung gegen den Server prüfen
        If frmEinst.do_EinstAbrufen(tb_Benutzername.Text, _
                                    tb_Passwort.Text, objSettings.OverrideDefaultMobServiceURI, objSettings.MobServiceURI, _
                                    objSettings.OverrideDefaultMobAutoLoginURI, objSettings.MobAutoLoginURI) Then

            ' Login OK
            objSettings = frmEinst.objSettings
            ' Set before Close so the caller, reading the field once the dialog returns, sees a
            ' successful login.
            bLoginOK = True
            Me.Close()

        Else
            ' Anmeldung war nicht erfolgreich
            ' Passwortfeld leeren
            tb_Passwort.Text = ""
            tb_Passwort.Focus()

        End If

        ' Runs after either branch; the settings object taken from the form on success stays
        ' referenced by objSettings after disposal.
        frmEinst.Dispose()
        frmEinst = Nothing

    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click

        bLoginOK = False
        Me.Close()

    End Sub

    Private Sub tb_Benutzername_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_Benutzername.KeyDown

        'Enter-Taste abfangen.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            tb_Passwort.Focus()
        End If

    End Sub

    Private Sub tb_Passwort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_Passwort.KeyDown

        'Enter-Taste abfangen.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' The handler ignores its sender and event arguments, so passing Nothing runs the same
            ' check as clicking OK.
            but_OK_Click(Nothing, Nothing)
        End If

    End Sub
End Class
