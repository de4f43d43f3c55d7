Imports ALVEDOR.Common.bnNETSplash

' C - the common libraries (parts 006, 009-013, 015, 001/016).
Public Class CommonLibrariesTests

    ' C1: the splash screen shows the status text that the caller sets.
    <Fact>
    Public Sub Splash_ShowsStatusText()
        Dim oSplash As New clsBnNETSplash()
        oSplash.ShowSplashScreen("Test")
        oSplash.SetInfoText("Datenbank wird geöffnet")
        Dim sText As String = Nothing
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(10)
        While sText <> "Datenbank wird geöffnet" AndAlso DateTime.Now < dtEnde
            Threading.Thread.Sleep(50)
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                f.Invoke(Sub() sText = f.Controls.Find("lblStatus", True).FirstOrDefault()?.Text)
            Next
        End While
        oSplash.CloseSplashScreen()
        Assert.Equal("Datenbank wird geöffnet", sText)
    End Sub

End Class
