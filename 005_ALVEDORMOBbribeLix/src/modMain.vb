Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Programmstart: Einstellungen (Einstellungen.xml neben der exe) laden, Datenpfade setzen, die
''' Verbindung zum Hauptsystem anlegen, anmelden und nach erfolgreicher Anmeldung das Hauptfenster
''' (Standardinstanz frmMainForm, die auch die Fenster über OpenMdiForm aufrufen) laufen lassen.
''' </summary>
Module modMain

    Public Sub Main()

        ' Unter Mono/X11 ist die Eingabemethode (XIM) nicht sicher, wenn Splash und Fortschrittsanzeige
        ' eigene UI-Threads haben (SIGSEGV in XFilterEvent/XCreateIC); ohne sie läuft es stabil.
        If Environment.GetEnvironmentVariable("MONO_WINFORMS_XIM_STYLE") Is Nothing Then Environment.SetEnvironmentVariable("MONO_WINFORMS_XIM_STYLE", "disabled")

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Dim oSplash As New ALVEDOR.MOB.bnMOBSplash.clsBnMOBSplash
        oSplash.ShowSplashScreen("bribeLix")
        oSplash.SetInfoText("Einstellungen werden geladen ...")

        '- Einstellungen; beim ersten Start gelten die Vorgaben von clsSettings
        Dim objSettingsManager As New clsSettingsManager
        Dim objSettings As clsSettings = objSettingsManager.LoadSettings()
        If objSettings Is Nothing Then objSettings = New clsSettings
        ' getDeviceId liefert bei jedem Aufruf eine neue ID, daher einmal vergeben und speichern
        If objSettings.DeviceID = "" Then
            objSettings.DeviceID = objSettingsManager.getDeviceId()
            objSettingsManager.SaveSettings(objSettings)
        End If

        '- Datenpfade (mit abschließendem Trennzeichen, die Dateinamen werden direkt angehängt)
        Dim sBasis As String = AppDomain.CurrentDomain.BaseDirectory
        clsFunctions.Path2App_Data = IO.Path.Combine(sBasis, "App_Data") & IO.Path.DirectorySeparatorChar
        clsFunctions.Path2App_Index = IO.Path.Combine(sBasis, "App_Index") & IO.Path.DirectorySeparatorChar

        oSplash.SetInfoText("Verbindung wird vorbereitet ...")
        Dim objConnector As New clsConnector(objSettings)
        oSplash.CloseSplashScreen()

        '- Anmeldung
        Dim bLoginOK As Boolean = False
        Using oLogin As New frmLogin(objSettings, objConnector)
            oLogin.ShowDialog()
            bLoginOK = oLogin.bLoginOK
            If bLoginOK Then objSettings = oLogin.objSettings
        End Using
        If Not bLoginOK Then Exit Sub

        ' die bei der Anmeldung geholten Benutzer-, Monteur- und Programmeinstellungen behalten
        objSettingsManager.SaveSettings(objSettings)
        ' die Anmeldung setzt nur objAuth: das Hauptfenster bekommt eine Verbindung mit dem angemeldeten Benutzer (auch objAuthBuBo, Pinnwände)
        objConnector = New clsConnector(objSettings)

        frmMainForm.Init(objSettings, objConnector)
        Application.Run(frmMainForm)

    End Sub

End Module
