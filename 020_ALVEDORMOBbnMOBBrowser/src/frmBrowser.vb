''' <summary>
''' Opens as a blank in-program browser, or, after setBnAppNutzungTrue, hands a link to the system
''' default browser and closes.
''' </summary>
Public Class frmBrowser
    Inherits bnMOBForm.bnMOBForm
    Friend objSettings As bnMOBBasis.clsSettings
    Friend objConnector As bnMOBBasis.clsConnector
    Friend bBnAppNutzung As Boolean = False
    Friend sBnAppURL As String = ""
    Private MDIAufruf As Boolean = False

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, Optional bMDIAufruf As Boolean = False)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        MDIAufruf = bMDIAufruf

        ' Gives the control an empty document at construction, before any page is requested.
        WebBrowser1.Navigate("about:blank")
        AktualisiereAnzeige()

    End Sub

    ''' <summary>
    ''' Window state is kept under the key "bnMOBBrowser" only when the form was not created with
    ''' bMDIAufruf.
    ''' </summary>
    Private Sub frmBrowser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Form-Zustand sichern
        If MDIAufruf = False Then
            ALVEDOR.MOB.melriTix.clsRegistry.FormToRegistry(Me, "bnMOBBrowser", True)
        End If
    End Sub

    Private Sub frmBrowser_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Form-Zustand laden
        If MDIAufruf = False Then
            ALVEDOR.MOB.melriTix.clsRegistry.FormFromRegistry(Me, "bnMOBBrowser", True)
        End If
    End Sub

    Private Sub AktualisiereAnzeige()

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, because the Shown handler reads these two fields
    ''' once.
    ''' </summary>
    Friend Sub setBnAppNutzungTrue(mybnAppURL As String)
        bBnAppNutzung = True
        sBnAppURL = mybnAppURL
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmBrowser_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs only if a non-empty link was passed. The system browser gets it, and this form then
        ' closes without showing a page.
        If bBnAppNutzung = True And sBnAppURL <> "" Then
            ' Processes pending window messages before and after starting the external process.
            Application.DoEvents()
            bnMOBBasis.modSystembrowser.Oeffnen(sBnAppURL)
            Application.DoEvents()
            Me.Close()
        End If
    End Sub
End Class
