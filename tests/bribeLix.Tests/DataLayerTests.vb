Imports ALVEDOR.MOB.melriTix

' Part 003's data jobs over the local database files, each test on a fresh copy of App_Data.
<Collection("Datenbanken")>
Public Class DataLayerTests
    Implements IDisposable

    Private ReadOnly sPfad As String = NeueDatenbanken()

    ' No job may end in an error message.
    Public Sub Dispose() Implements IDisposable.Dispose
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf & "----" & vbLf, Meldungen))
    End Sub

    ''' <summary>An order as the program stores one: header, two positions, a work time, a log entry and a signature.</summary>
    Private Shared Function NeuerAuftrag(sNr As String) As Integer
        Assert.True(clsFunctions.insertAuftrag(New cls_Auftrag With {.Montageauftragsnummer = sNr, .Betreff = "Heizung O'Brien",
            .Termin = New Date(2024, 5, 9, 13, 0, 0), .PlanStunden = 7.5, .MontageauftragsART = 2}, 0))
        Dim iID As Integer = clsFunctions.getAuftragMaxID(2, 0)
        For Each sPos As String In {"1", "2"}
            Assert.True(clsFunctions.insertAuftragPosition(New cls_Position(cls_Position.enPosArt.Montageauftrag) With {
                .PosProj = sNr, .PosNr = sPos, .PosKey = clsFunctions.getPosKey(sNr, sPos), .PosMenge = 2.5D, .PosText1 = "Ventil"}, 2, 0))
        Next
        Assert.True(clsFunctions.insertAuftragAZt(New cls_Arbeitszeit With {.fk_MontAuftragID = iID, .Datum = New Date(2024, 5, 9),
            .PersonalNr = 7, .Name = "Meier", .StdBzwAnzahl = 1.5D, .Createdate = Date.Now}, 2, 0))
        Assert.True(clsFunctions.insertAuftragLog(iID, clsFunctions.MontAuftragLogArt._100a_Begonnen, 0, "MO", True, 2, 0))
        Assert.True(clsFunctions.insertAuftragBase64Item(New cls_Base64Item With {.fk_MontAuftragID = iID, .Art = 1,
            .ItemBase64 = "R0lGODlhAQABAAAAACw=", .ItemDateiname = "Unterschrift_Kunde.gif", .ItemEndung = "gif", .CreateDate = Date.Now}, 2, 0))
        Return iID
    End Function

    ''' <summary>Header, positions, times, log and items of order iID in the live (0) or history (1) file.</summary>
    Private Shared Sub PruefeAuftrag(iID As Integer, iHistory As Integer)
        Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag(iID, 2, iHistory)
        Assert.Equal("Heizung O'Brien", oAuftrag.Betreff)
        Assert.Equal(New Date(2024, 5, 9, 13, 0, 0), oAuftrag.Termin)
        Assert.Equal(7.5, oAuftrag.PlanStunden)
        Assert.Equal(100, oAuftrag.MOBStatus)
        Dim oPos As List(Of cls_Position) = clsFunctions.getAuftragPositionen(oAuftrag.Montageauftragsnummer, 2, iHistory).oPositionen
        Assert.Equal({"1", "2"}, oPos.Select(Function(p) p.PosNr))
        Assert.Equal(2.5D, oPos(0).PosMenge)
        Dim oAZt As cls_Arbeitszeit = Assert.Single(clsFunctions.getAuftragAZten(iID, 2, iHistory))
        Assert.Equal(New Date(2024, 5, 9), oAZt.Datum)
        Assert.Equal(1.5D, oAZt.StdBzwAnzahl)
        Assert.Equal("Arbeit begonnen", Assert.Single(clsFunctions.getAuftragLog(iID, 2, iHistory)).LogEintrag)
        Assert.Equal("R0lGODlhAQABAAAAACw=", Assert.Single(clsFunctions.getAuftragBase64Item(iID, -1, 2, iHistory)).ItemBase64)
    End Sub

    ' D1: an order with positions, work time, log entry (which sets its status) and item is stored and read back;
    ' a technician's work times are found by their date.
    <Fact>
    Public Sub Auftrag_WirdGespeichertUndGelesen()
        PruefeAuftrag(NeuerAuftrag("4711"), 0)
        Assert.Single(clsFunctions.getAuftragAZten(7, New Date(2024, 5, 9), New Date(2024, 5, 9), 2, 0))
        Assert.Empty(clsFunctions.getAuftragAZten(7, New Date(2024, 5, 10), New Date(2024, 5, 31), 2, 0))
    End Sub

    ' D2: archiving copies the whole order into the history file (twice gives no duplicates); deleting removes
    ' its related rows; restoring brings it back; without a history file archiving fails.
    <Fact>
    Public Sub Auftrag_ArchivierenLoeschenWiederherstellen()
        Dim iID As Integer = NeuerAuftrag("4711")
        Assert.True(clsFunctions.copyAuftragToHistory(iID, 2))
        Assert.True(clsFunctions.copyAuftragToHistory(iID, 2))
        Dim iHistID As Integer = clsFunctions.getAuftrag("4711", 2, 1).ID
        PruefeAuftrag(iHistID, 1)

        Assert.True(clsFunctions.deleteAuftrag(iID, 2, 0))
        Assert.Empty(clsFunctions.getAuftragPositionen("4711", 2, 0).oPositionen)
        Assert.Empty(clsFunctions.getAuftragAZten(iID, 2, 0))
        Assert.Empty(clsFunctions.getAuftragBase64Item(iID, -1, 2, 0))

        Assert.True(clsFunctions.copyAuftragFromHistoryRestore(iHistID, 2))
        iID = clsFunctions.getAuftrag("4711", 2, 0).ID
        PruefeAuftrag(iID, 0)

        IO.File.Delete(sPfad & "bnMOBAuftraegeHistory.mdb")
        Assert.False(clsFunctions.copyAuftragToHistory(iID, 2))
    End Sub

    ' D3: a GrdFeld is made on first use, set, overwritten and found in any case of its key; the history file
    ' that LastHistoryAufDB names is used while it exists.
    <Fact>
    Public Sub GrdFeld_SetzenUndLesen()
        Assert.Equal("", clsFunctions.getGrdFeld("MobLKatalogAkt").GrdInhalt)
        Assert.True(clsFunctions.setGrdFeld("MobLKatalogAkt", "01.02.2024"))
        Assert.True(clsFunctions.setGrdFeld("MobLKatalogAkt", "03.04.2024"))
        Assert.Equal("03.04.2024", clsFunctions.getGrdFeld("moblkatalogakt").GrdInhalt)

        IO.File.Copy(sPfad & "bnMOBAuftraegeHistory.mdb", sPfad & "bnMOBAuftraegeHistory_2023.mdb")
        Assert.True(clsFunctions.setGrdFeld("LastHistoryAufDB", sPfad & "bnMOBAuftraegeHistory_2023.mdb"))
        Assert.Equal("bnMOBAuftraegeHistory_2023.mdb", clsFunctions.FileNamebnMOBAuftraegeHistoryConst())
        IO.File.Delete(sPfad & "bnMOBAuftraegeHistory_2023.mdb")
        Assert.Equal("bnMOBAuftraegeHistory.mdb", clsFunctions.FileNamebnMOBAuftraegeHistoryConst())
    End Sub

    ' D4: the schema migration runs over the shipped files, and they still serve the order job afterwards.
    <Fact>
    Public Sub Migration_LaeuftUeberDieDateien()
        Assert.True(clsFunctions.doDatenbankenEinrichtenTesten())
        PruefeAuftrag(NeuerAuftrag("4711"), 0)
    End Sub

    ' D5: a project's own database is made from PROJEKT_VORLAGE.mdx under its file-safe number and takes the
    ' project; made anew it is empty again; a partial refresh needs the file.
    <Fact>
    Public Sub ProjektDatenbank_AusVorlage()
        Assert.False(clsFunctions.reinitializeProjektMDB("P/24:1", "GH"))
        Assert.True(clsFunctions.reinitializeProjektMDB("P/24:1"))
        Assert.True(IO.File.Exists(sPfad & "P-24-1.mdb"))
        Assert.True(clsFunctions.insertProjektInAustauschMDB("P/24:1", New cls_Projekt With {.ProjNr = "P/24:1", .ProjBezeichnung = "Schule", .Beginn = Date.Today}))
        Assert.True(clsFunctions.insertProjektInfos("P/24:1", New List(Of cls_ProjektInfo) From {New cls_ProjektInfo With {.ProjInfoID = "1", .ProjNr = "P/24:1", .InfoType = "A", .Info = "Zufahrt Hof"}}))
        Assert.Equal("Zufahrt Hof", clsFunctions.getProjektInfo("P/24:1", "A").Info)
        Assert.True(clsFunctions.reinitializeProjektMDB("P/24:1", "GH"))
        Assert.True(clsFunctions.reinitializeProjektMDB("P/24:1"))
        Assert.Null(clsFunctions.getProjektInfo("P/24:1", "A"))
    End Sub

    ' D6: compacting a database in place keeps its data and leaves no temporary or backup file.
    <Fact>
    Public Sub Datenbank_Komprimieren()
        Dim iID As Integer = NeuerAuftrag("4711")
        Assert.True(clsFunctions.CompressAccessDataBase(sPfad & "bnMOBAuftraege.mdb", sPfad & "bnMOBAuftraege.mdb"))
        PruefeAuftrag(iID, 0)
        Assert.Single(IO.Directory.GetFiles(sPfad, "bnMOBAuftraege.mdb*"))
    End Sub

End Class
