Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

' The company-server stand-in through part 003's own proxies and clsConnector, each test on a
' fresh store (seed: monteur1/geheim1 = PersonalNr 101 with MA-1001 and MA-1002, monteur2/geheim2 = 102
' with MA-1003 and the maintenance order MA-1004, all new).
<Collection("MobServer")>
Public Class ServerTests

    Private ReadOnly oServer As ServerFixture

    Public Sub New(ByVal oServer As ServerFixture)
        Me.oServer = oServer
        oServer.NeuerSpeicher()
    End Sub

    Private Shared Function Status() As MobStateInfo
        Return New MobStateInfo With {.Message = "", .state = True}
    End Function

    Private Shared Function Auftrag(ByVal oCon As clsConnector, ByVal iMontJournID As Integer) As MobAuftragContainer
        Return Assert.Single(oCon.objService.GetAuftragByMontJournID(oCon.objAuth, Status(), iMontJournID).MobAuftragContainerItemsContainer)
    End Function

    ' Job: sign in as the settings window does - connection tests, then the user's and technician's data.
    <Fact>
    Public Sub Anmeldung_Verbindungstest_und_Grunddaten()
        Dim oCon = oServer.Connector("monteur1", "geheim1")
        Dim sMeldung As String = "-"
        Assert.True(oCon.testZugriff(sMeldung))
        Assert.Equal("", sMeldung)
        Assert.True(oCon.testZugriffLocalDataservice(oServer.BaseUrl & "Service.asmx"))
        Dim oStatus = Status()
        Dim g = oCon.objService.GetGrunddaten(oCon.objAuth, oStatus)
        Assert.True(oStatus.state)
        Assert.Equal("MM", g.EigenerIxviLinUser.UserID)
        Assert.Equal(101, g.EigenerMonteur.PersonalNr)
    End Sub

    ' A wrong password is refused: the connection test fails with the server's message, and neither
    ' sign-in data nor orders are handed out.
    <Fact>
    Public Sub FalschesPasswort_wirdAbgewiesen()
        Dim oCon = oServer.Connector("monteur1", "geheim2")
        Dim sMeldung As String = ""
        Assert.False(oCon.testZugriff(sMeldung))
        Assert.Contains("Passwort", sMeldung)
        Dim oStatus = Status()
        Assert.Null(oCon.objService.GetGrunddaten(oCon.objAuth, oStatus))
        Assert.False(oStatus.state)
        Dim oNeu = oCon.objService.GetNewAuftragNext(oCon.objAuth, Status(), 101)
        Assert.False(oNeu.TransferSuccess)
        Assert.True(oNeu.MobAuftragContainerItemsContainer Is Nothing OrElse oNeu.MobAuftragContainerItemsContainer.Length = 0)
    End Sub

    ' Job: download the next new order, confirm it (it is not sent again), work on it and return it.
    <Fact>
    Public Sub Auftrag_herunterladen_bestaetigen_zurueckgeben()
        Dim oCon = oServer.Connector("monteur1", "geheim1")
        Dim s = oCon.objService
        Dim c = Assert.Single(s.GetNewAuftragNext(oCon.objAuth, Status(), 101).MobAuftragContainerItemsContainer)
        Assert.Equal("MA-1001", c.myAuftrag.Montageauftragsnummer)
        Assert.Equal({"EIGNWART-GAS", "GHNDDICHT-SET"}, c.PositionenItemsContainer.Select(Function(p) p.PosArtNr))
        Dim oStatus = Status()
        Assert.True(s.ConfirmNewAufträge(oCon.objAuth, oStatus, {c.myAuftrag.MontJournID}, "MM", "Auftrag an mobiles Gerät übertragen", -1, 0))
        Assert.True(oStatus.state)
        Assert.Equal("MA-1002", Assert.Single(s.GetNewAuftragNext(oCon.objAuth, Status(), 101).MobAuftragContainerItemsContainer).myAuftrag.Montageauftragsnummer)

        c.myAuftrag.MOBStatus = 400
        c.myAuftrag.AuftrAusgefArb = "Brenner gereinigt"
        c.ArbeitszeitenItemsContainer = {New MobArbeitszeit With {.Datum = New Date(2026, 1, 15), .PersonalNr = 101, .StdBzwAnzahl = 1.5D, .Lohnart = 1}}
        Dim t = s.ReturnAuftrag(oCon.objAuth, Status(), c, "MM")
        Assert.True(t.TransferSuccess)
        Assert.Equal(1001, t.MontJournID)
        Assert.True(s.ConfirmNewAuftrag(oCon.objAuth, Status(), t.MontJournID, "MM", "Auftrag an Zentralsystem zurückübertragen", 400, 500))
        Dim oZurueck = Auftrag(oCon, 1001)
        Assert.Equal("Brenner gereinigt", oZurueck.myAuftrag.AuftrAusgefArb)
        Assert.Equal(500, oZurueck.myAuftrag.MOBStatus)
        Assert.Equal(1.5D, Assert.Single(oZurueck.ArbeitszeitenItemsContainer).StdBzwAnzahl)
    End Sub

    ' A delegated order changes hands: the old technician's device is told it was taken away, the new
    ' one downloads it as a new order.
    <Fact>
    Public Sub DelegierterAuftrag_wechseltDenMonteur()
        Dim oCon1 = oServer.Connector("monteur1", "geheim1")
        Dim oCon2 = oServer.Connector("monteur2", "geheim2")
        Dim oStatus = Status()
        Dim t = oCon1.objService.DelegiereAuftrag(oCon1.objAuth, oStatus, Auftrag(oCon1, 1002), "MM", 102, 0)
        Assert.True(t.TransferSuccess)
        Assert.Equal({1002}, oCon1.objService.CheckAufträgeInclPersNr(oCon1.objAuth, Status(), {1001, 1002}, 101).MontJournIDsEntzogen)
        Dim c = Assert.Single(oCon2.objService.GetNewAuftragNext(oCon2.objAuth, Status(), 102).MobAuftragContainerItemsContainer)
        Assert.Equal("MA-1002", c.myAuftrag.Montageauftragsnummer)
        Assert.Equal("102", Assert.Single(c.Termin.TerminPersItemContainer).PersNr)
    End Sub

    ' Error paths the device reads to keep its own copy: confirming an order the server does not know,
    ' delegating to a technician it does not know (the order stays where it was).
    <Fact>
    Public Sub Unbekannt_Bestaetigung_und_Delegation_scheitern()
        Dim oCon = oServer.Connector("monteur1", "geheim1")
        Dim s = oCon.objService
        Dim oStatus = Status()
        Assert.False(s.ConfirmNewAuftrag(oCon.objAuth, oStatus, 999999, "MM", "Auftrag an Zentralsystem zurückübertragen", 400, 500))
        Assert.False(oStatus.state)
        oStatus = Status()
        Assert.False(s.DelegiereAuftrag(oCon.objAuth, oStatus, Auftrag(oCon, 1002), "MM", 999, 0).TransferSuccess)
        Assert.False(oStatus.state)
        Assert.Empty(s.CheckAufträgeInclPersNr(oCon.objAuth, Status(), {1002}, 101).MontJournIDsEntzogen)
    End Sub

End Class
