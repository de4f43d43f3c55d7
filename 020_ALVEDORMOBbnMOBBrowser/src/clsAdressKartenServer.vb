Imports ALVEDOR.MOB.bnMOBBrowser.de.alvedor_online.webservice

''' <summary>
''' Shows an address on a map: the GeoCode web service turns the address into a point (unless the
''' address already carries one) and returns the map page for it, which the browser window shows.
''' </summary>
Public Class clsAdressKartenServer

    Public Sub openMap(ByVal oAdresse As bnMOBBasis.cls_Adresse, ByVal objSettings As bnMOBBasis.clsSettings)
        Dim oPoint As GeoCodePoint = Nothing
        ' Either coordinate being non-zero counts as a known position; an address stored at
        ' exactly 0/0 is geocoded instead.
        If oAdresse.Latitude <> 0 Or oAdresse.Longitude <> 0 Then
            oPoint = New GeoCodePoint
            oPoint.Latitude = CDbl(oAdresse.Latitude)
            oPoint.Longitude = CDbl(oAdresse.Longitude)
        End If
        ' Trim removes the space left by an empty first name, so "" and "Meier" give "Meier".
        openMap(oAdresse.AdrNrGes, (oAdresse.Vorname & " " & oAdresse.Name).Trim, oAdresse.Strasse, oAdresse.PLZ, oAdresse.Ort, oAdresse.Land, objSettings, oPoint)
    End Sub

    Public Sub openMap(ByVal AdrNrGes As String, ByVal Name As String, ByVal Strasse As String, ByVal PLZ As String, ByVal Ort As String, ByVal Land As String, ByVal objSettings As bnMOBBasis.clsSettings, Optional ByVal oPoint As GeoCodePoint = Nothing)
        Dim oAddress As New GeoCodeAddress
        oAddress.AdrNrGes = AdrNrGes
        oAddress.Name = Name
        oAddress.Strasse = Strasse
        oAddress.PLZ = PLZ
        oAddress.Ort = Ort
        oAddress.Country = Land

        Dim sMessage As String = ""
        Dim sHTMLCode As String = ""
        Try
            Dim myGeoCode As New GeoCode
            ' Geocoding runs only when no point was passed; sMessage carries the service's text
            ' into whichever message box follows.
            If oPoint Is Nothing Then oPoint = myGeoCode.GeoCodeAddress(oAddress, "", sMessage)
            If oPoint Is Nothing Then
                MessageBox.Show("Die Adresse konnte nicht gefunden werden." & vbNewLine & sMessage, "Karte", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim oLocation As New GeoCodeLocation
            oLocation.Address = oAddress
            oLocation.Point = oPoint
            ' sHTMLCode is set only by this call, and the browser below shows whatever it holds
            ' afterwards.
            If Not myGeoCode.openAddressInMap(oLocation, sHTMLCode, "", sMessage) Then
                MessageBox.Show("Die Karte konnte nicht geladen werden." & vbNewLine & sMessage, "Karte", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from either service call ends with a warning and no map window.
            MessageBox.Show("Fehler beim Aufruf des Kartenservers: " & ex.Message, "Karte", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' The window opens only after both calls succeed, since every failure path exits first.
        Dim myFrmBrowser As New frmBrowser(objSettings, Nothing)
        myFrmBrowser.Text = "Karte: " & Name
        ' The map page is loaded from the HTML string itself, not from an address.
        myFrmBrowser.WebBrowser1.DocumentText = sHTMLCode
        ' ShowDialog blocks until the window closes, and a modal form is not disposed on closing,
        ' hence the Dispose.
        myFrmBrowser.ShowDialog()
        myFrmBrowser.Dispose()
    End Sub

End Class
