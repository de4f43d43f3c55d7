''' <summary>
''' Übergibt eine Adresse (oder Datei) dem Standardbrowser des Systems. Unter Mono geht sie an xdg-open;
''' ist xdg-open nicht vorhanden, wird die Adresse nur protokolliert.
''' </summary>
Public Module modSystembrowser

    Public Sub Oeffnen(ByVal sURL As String)
        If Type.GetType("Mono.Runtime") Is Nothing Then
            System.Diagnostics.Process.Start(sURL)
            Exit Sub
        End If
        For Each sOrdner As String In If(Environment.GetEnvironmentVariable("PATH"), "").Split(IO.Path.PathSeparator)
            If sOrdner <> "" AndAlso IO.File.Exists(IO.Path.Combine(sOrdner, "xdg-open")) Then
                System.Diagnostics.Process.Start(IO.Path.Combine(sOrdner, "xdg-open"), """" & sURL & """")
                Exit Sub
            End If
        Next
        Console.Error.WriteLine("Systembrowser (xdg-open) nicht vorhanden, Adresse nicht geöffnet: " & sURL)
    End Sub

End Module
