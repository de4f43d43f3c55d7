' Copies maintenance data objects into a Jet/Access database file through OleDb DataAdapters.
' Every function opens its own connection to the file named by Path2App_Data &
' FileNamebnMOBWartungV2 and loads a TOP 1 query only to get the table's column layout. It then
' adds new rows, or in one case changes the single loaded row, and lets an OleDbCommandBuilder
' produce the SQL that da.Update runs. Contracts, address assignments and devices are inserted in
' batches from lists. A separate device table, WartungsGeraeteINSERT, is written one row per call,
' either as an insert or as an update found by WGGuid. Every function catches any exception, shows
' it in a MessageBox and returns False instead of rethrowing.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math

Partial Public Class clsFunctions


#Region "Funktionen für Version 2 von bnMOBWartung ab 06/2016"

    ''' <summary>
    ''' Inserts one WartungsVertraege row for each contract object in the list and returns True once
    ''' da.Update has finished. An empty list still opens the connection and fills the schema, then
    ''' Update has no added rows to send and the result is True.
    ''' </summary>
    Public Shared Function insertW2Vertraege(ByRef oW2Vs As List(Of cls_W2Vertrag)) As Boolean
        'Gibt es den Datensatz bereits? Hier hat jeder DS eine eindeutige, künstlich generierte GUID. Zum Update:
        Dim bRet As Boolean = True
        ' The Jet 4.0 provider reads the .mdb file at the concatenated path, so Path2App_Data has
        ' to end with a path separator or the file name runs into the folder name.
        Dim cnWmt As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        ' TOP 1 loads at most one existing row, which keeps the load cheap. The table is filled
        ' only so that NewRow gets every column of WartungsVertraege. The loaded row stays
        ' Unchanged, so Update does not write it back.
        Dim sql As String = "SELECT TOP 1 WartungsVertraege.* FROM WartungsVertraege"
        Try
            cnWmt.Open()
            ' Open runs before Using, so a failure to open goes straight to the Catch. After a
            ' successful open, Using closes the connection when the block ends, both after the
            ' Update and when an exception leaves the block.
            Using cn = cnWmt
                da = New OleDbDataAdapter(sql, cnWmt)
                ' Fill gives the DataSet one table, reached below as Tables(0). Its columns come
                ' from the SELECT, so the column names used below must exist in the database
                ' table, or the assignment throws an ArgumentException.
                da.Fill(ds)
                ' Creating the builder attaches it to the adapter. When Update needs an
                ' InsertCommand, the builder derives one from the SelectCommand. Without the
                ' builder, Update would throw on the added rows.
                Dim mybuilder As New OleDbCommandBuilder(da)
                ' Builds every new row in memory first. Nothing reaches the database until the
                ' single Update after the loop.
                For Each oW2 As cls_W2Vertrag In oW2Vs
                    Dim r As DataRow
                    ' NewRow gives a detached row with the table's schema. It only takes part in
                    ' Update after Rows.Add below.
                    r = ds.Tables(0).NewRow

                    ' The ID comes from the object and is not generated here. If the table
                    ' enforces uniqueness on ID, a repeated ID makes Update throw and the function
                    ' returns False.
                    r("ID") = oW2.Id
                    r("VertragsNr") = oW2.VertragsNr
                    r("fkAnlagenNr") = oW2.fkAnlagenNr
                    r("Anlagenart") = oW2.Anlagenart
                    r("Bezeichnung") = oW2.Bezeichnung
                    r("Beschreibung") = oW2.Beschreibung
                    ' The object's Text property is stored in the column LText. The property and
                    ' column names differ only at this point in the mapping.
                    r("LText") = oW2.Text
                    r("Datum") = oW2.Datum
                    r("Beginn") = oW2.Beginn
                    r("Ende") = oW2.Ende
                    r("Betrag") = oW2.Betrag
                    r("BetragZuvor") = oW2.BetragZuvor
                    r("LetztePreisAenderung") = oW2.LetztePreisAenderung
                    r("IntervalErhoehung") = oW2.IntervalErhoehung
                    r("ErhoehungsArt") = oW2.ErhoehungsArt
                    r("Erhoehung") = oW2.Erhoehung
                    r("VertragGedrucktAm") = oW2.VertragGedrucktAm
                    r("VertragZurueck") = oW2.VertragZurueck
                    r("KalkStunden") = oW2.KalkStunden
                    r("Rechnungsmonat") = oW2.Rechnungsmonat
                    r("Rechnungszyklus") = oW2.Rechnungszyklus
                    r("Selekt") = oW2.Selekt
                    r("RechTextNr") = oW2.RechTextNr
                    r("LetzteRechnung") = oW2.LetzteRechnung
                    r("AbteilungsNr") = oW2.AbteilungsNr
                    r("Kondition") = oW2.Kondition
                    r("KuendigungsGrund") = oW2.KuendigungsGrund
                    r("KuendigungsDatum") = oW2.KuendigungsDatum
                    r("LetzterLeistungsMonat") = oW2.LetzterLeistungsMonat
                    r("Benutzerfeld1") = oW2.Benutzerfeld1
                    r("Benutzerfeld2") = oW2.Benutzerfeld2
                    r("Benutzerfeld3") = oW2.Benutzerfeld3
                    r("Benutzerfeld4") = oW2.Benutzerfeld4
                    r("Benutzerfeld5") = oW2.Benutzerfeld5
                    r("Benutzerfeld6") = oW2.Benutzerfeld6
                    r("Benutzerfeld7") = oW2.Benutzerfeld7
                    r("Benutzerfeld8") = oW2.Benutzerfeld8
                    r("Benutzerfeld9") = oW2.Benutzerfeld9
                    r("Benutzerfeld10") = oW2.Benutzerfeld10
                    r("AbweichendeRechnungsAdresse") = oW2.AbweichendeRechnungsAdresse
                    r("AutomatischeErhoehungAktiv") = oW2.AutomatischeErhoehungAktiv
                    r("ErfasstDatum") = oW2.ErfasstDatum
                    r("ErfasstUser") = oW2.ErfasstUser
                    r("GeaendertDatum") = oW2.GeaendertDatum
                    r("GeaendertUser") = oW2.GeaendertUser
                    r("Status") = oW2.Status
                    r("AbrechnungNachErbrachterLeistung") = oW2.AbrechnungNachErbrachterLeistung
                    r("Auftragsnummer") = oW2.Auftragsnummer

                    ' Adding the row marks it as Added, which is the state Update turns into an
                    ' INSERT.
                    ds.Tables(0).Rows.Add(r)
                Next
                ' Update sends the added rows one by one over the open connection without a
                ' transaction. If one row fails, the rows sent before it stay in the database, the
                ' exception goes to the Catch, and the function returns False.
                da.Update(ds)
            End Using
        Catch ex As Exception
            ' The message shows ex.ToString(), so the user sees the exception type and stack trace
            ' as well as the message. The call waits until the dialog is closed.
            MessageBox.Show("Fehler beim Einfügen von Wartungsvertrags-Datensätzen (Wv2). Systemmeldung: " & ex.ToString(), "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bRet = False
        End Try
        ' True means the connection opened, every row was built and Update raised no exception.
        Return bRet
    End Function


    ''' <summary>
    ''' Works like insertW2Vertraege, but for WartungsAdresszuordnungen. It adds one row per
    ''' assignment object and writes them all in one Update.
    ''' </summary>
    Public Shared Function insertW2Adresszuordnungen(ByRef oW2As As List(Of cls_W2Adresszuordnungen)) As Boolean
        'Gibt es den Datensatz bereits? Hier hat jeder DS eine eindeutige, künstlich generierte GUID. Zum Update:
        Dim bRet As Boolean = True
        Dim cnWmt As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        ' Loads only the schema row of WartungsAdresszuordnungen, so the new rows get its columns
        ' and the existing row is not written back.
        Dim sql As String = "SELECT TOP 1 WartungsAdresszuordnungen.* FROM WartungsAdresszuordnungen"
        Try
            cnWmt.Open()
            Using cn = cnWmt
                da = New OleDbDataAdapter(sql, cnWmt)
                da.Fill(ds)
                Dim mybuilder As New OleDbCommandBuilder(da)
                For Each oW2 As cls_W2Adresszuordnungen In oW2As
                    Dim r As DataRow
                    r = ds.Tables(0).NewRow

                    ' The Id is taken from the object, so duplicate Ids in the list lead to the
                    ' same insert behaviour as in insertW2Vertraege.
                    r("Id") = oW2.Id
                    r("AnlagenNr") = oW2.AnlagenNr
                    r("Anlagenart") = oW2.Anlagenart
                    r("AdrNrGes") = oW2.AdrNrGes
                    r("Rolle") = oW2.Rolle
                    ' The column is named FkAnsprechpartnerid. DataRow column lookup ignores case
                    ' when no other column differs only in case, so this name still finds the
                    ' column if its case differs from the object's property.
                    r("FkAnsprechpartnerid") = oW2.fkAnsprechpartnerId
                    r("RolleBezeichnung") = oW2.RolleBezeichnung
                    r("RolleStandardRolle") = oW2.RolleStandardRolle

                    ds.Tables(0).Rows.Add(r)
                Next
                ' The adapter inserts all added assignment rows in one call. A failure partway
                ' through leaves the rows sent before it in place.
                da.Update(ds)
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen von Wartungsadresszuordnungs-Datensätzen (Wv2). Systemmeldung: " & ex.ToString(), "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bRet = False
        End Try
        Return bRet
    End Function


    ''' <summary>
    ''' Inserts one WartungsGeraete row per device object. Every row gets the same FkAnlagenNr from
    ''' sWAnlagenNr, so one call writes the devices of a single plant number.
    ''' </summary>
    Public Shared Function insertW2Geräte(ByRef oW2Gs As List(Of cls_W2Geraet), sWAnlagenNr As String) As Boolean
        'Gibt es den Datensatz bereits? Hier hat jeder DS eine eindeutige, künstlich generierte GUID. Zum Update:
        Dim bRet As Boolean = True
        Dim cnWmt As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsGeraete.* FROM WartungsGeraete"
        ' wzlog is overwritten with a marker as each block of column assignments is reached inside
        ' the loop. It holds the last marker reached when an exception occurs.
        Dim wzlog As String = ""
        Try
            cnWmt.Open()
            Using cn = cnWmt
                da = New OleDbDataAdapter(sql, cnWmt)
                da.Fill(ds)
                Dim mybuilder As New OleDbCommandBuilder(da)
                For Each oWSeg As cls_W2Geraet In oW2Gs

                    ' The marker sequence restarts at the first marker for each device, so it only
                    ' reflects the device currently being built.
                    wzlog = "Wartungsgeraetedaten1"
                    'NOTE: hier dann sämtliche Daten überschreiben/einfügen, den INSERT aber nicht löschen! 

                    Dim r As DataRow
                    ' A new detached row with the WartungsGeraete schema, which was taken from the
                    ' TOP 1 fill.
                    r = ds.Tables(0).NewRow

                    wzlog = "Wartungsgeraetedaten2"
                    ' The device fields are copied one to one into columns with the same names,
                    ' except that HerkunftPosKey goes to the column HerkunftPoskey. Fields 1 to 50
                    ' go to the columns Benutzer1 to Benutzer50.
                    r("GeraeteId") = oWSeg.GeraeteId
                    r("Bauteil") = oWSeg.Bauteil
                    r("FkGruppeId") = oWSeg.fkGruppeId
                    r("FkEbeneId") = oWSeg.fkEbeneId
                    r("Hersteller") = oWSeg.Hersteller
                    r("Typ") = oWSeg.Typ
                    r("Leistung") = oWSeg.Leistung
                    r("Baujahr") = oWSeg.Baujahr
                    r("Seriennummer") = oWSeg.Seriennummer
                    r("Wartungsminuten") = oWSeg.Wartungsminuten
                    r("Raumzuordnung") = oWSeg.Raumzuordnung
                    r("HerkunftPoskey") = oWSeg.HerkunftPosKey
                    r("Drucken") = oWSeg.Drucken
                    r("FuehrungsArtikel") = oWSeg.FuehrungsArtikel
                    r("Info") = oWSeg.Info
                    wzlog = "Wartungsgeraetedaten3"
                    r("Benutzer1") = oWSeg.Benutzer1
                    r("Benutzer2") = oWSeg.Benutzer2
                    r("Benutzer3") = oWSeg.Benutzer3
                    r("Benutzer4") = oWSeg.Benutzer4
                    r("Benutzer5") = oWSeg.Benutzer5
                    r("Benutzer6") = oWSeg.Benutzer6
                    r("Benutzer7") = oWSeg.Benutzer7
                    r("Benutzer8") = oWSeg.Benutzer8
                    r("Benutzer9") = oWSeg.Benutzer9
                    wzlog = "Wartungsgeraetedaten4"
                    r("Benutzer10") = oWSeg.Benutzer10
                    r("Benutzer11") = oWSeg.Benutzer11
                    r("Benutzer12") = oWSeg.Benutzer12
                    r("Benutzer13") = oWSeg.Benutzer13
                    r("Benutzer14") = oWSeg.Benutzer14
                    r("Benutzer15") = oWSeg.Benutzer15
                    r("Benutzer16") = oWSeg.Benutzer16
                    r("Benutzer17") = oWSeg.Benutzer17
                    r("Benutzer18") = oWSeg.Benutzer18
                    r("Benutzer19") = oWSeg.Benutzer19
                    r("Benutzer20") = oWSeg.Benutzer20
                    r("Benutzer21") = oWSeg.Benutzer21
                    r("Benutzer22") = oWSeg.Benutzer22
                    r("Benutzer23") = oWSeg.Benutzer23
                    r("Benutzer24") = oWSeg.Benutzer24
                    r("Benutzer25") = oWSeg.Benutzer25
                    r("Benutzer26") = oWSeg.Benutzer26
                    r("Benutzer27") = oWSeg.Benutzer27
                    r("Benutzer28") = oWSeg.Benutzer28
                    r("Benutzer29") = oWSeg.Benutzer29
                    wzlog = "Wartungsgeraetedaten5"
                    r("Benutzer30") = oWSeg.Benutzer30
                    r("Benutzer31") = oWSeg.Benutzer31
                    r("Benutzer32") = oWSeg.Benutzer32
                    r("Benutzer33") = oWSeg.Benutzer33
                    r("Benutzer34") = oWSeg.Benutzer34
                    r("Benutzer35") = oWSeg.Benutzer35
                    r("Benutzer36") = oWSeg.Benutzer36
                    r("Benutzer37") = oWSeg.Benutzer37
                    r("Benutzer38") = oWSeg.Benutzer38
                    r("Benutzer39") = oWSeg.Benutzer39
                    r("Benutzer40") = oWSeg.Benutzer40
                    r("Benutzer41") = oWSeg.Benutzer41
                    r("Benutzer42") = oWSeg.Benutzer42
                    r("Benutzer43") = oWSeg.Benutzer43
                    r("Benutzer44") = oWSeg.Benutzer44
                    r("Benutzer45") = oWSeg.Benutzer45
                    r("Benutzer46") = oWSeg.Benutzer46
                    r("Benutzer47") = oWSeg.Benutzer47
                    r("Benutzer48") = oWSeg.Benutzer48
                    r("Benutzer49") = oWSeg.Benutzer49
                    r("Benutzer50") = oWSeg.Benutzer50
                    r("ErfasstUser") = oWSeg.ErfasstUser
                    r("ErfasstDatum") = oWSeg.ErfasstDatum
                    r("GeaendertUser") = oWSeg.GeaendertUser
                    r("GeaendertDatum") = oWSeg.GeaendertDatum
                    r("Menge") = oWSeg.Menge
                    wzlog = "Wartungsgeraetedaten6"
                    ' The last field copied from the object. Any property of cls_W2Geraet that is
                    ' not listed here is not stored.
                    r("NichtKonvertierbar") = oWSeg.NichtKonvertierbar


                    ' FkAnlagenNr comes from the method argument, not from the object. This
                    ' assignment decides which plant number is written for every device in the
                    ' list.
                    r("FkAnlagenNr") = sWAnlagenNr
                    ds.Tables(0).Rows.Add(r)
                Next
                ' One Update writes all device rows added in the loop. An empty list leaves
                ' nothing to send and the method returns True.
                da.Update(ds)
            End Using
        Catch ex As Exception
            ' The text names the device insert, so a shown error can be traced to this method
            ' rather than to the contract or address inserts.
            MessageBox.Show("Fehler beim Einfügen von Wartungsgerätedaten-Datensätzen (Wv2). Systemmeldung: " & ex.ToString(), "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bRet = False
        End Try
        Return bRet
    End Function

    'NOTE: das folgende ist eine Tabelle, die die bereits in WARTUNG#.MDB vorhandenen, aber neu synchronisierten Wartungsgeräte enthält
    Public Shared Function insertW2GeräteINSERT(sAnlagenNr As String, ByRef oW2G As cls_W2Geraet) As Boolean
        'Gibt es den Datensatz bereits? Hier hat jeder DS eine eindeutige, künstlich generierte GUID. Zum Update:
        Dim bRet As Boolean = True
        ' Writes exactly one row per call into WartungsGeraeteINSERT, using its own connection
        ' each time. A caller with several devices therefore opens the database once per device.
        Dim cnWmt As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        ' The staging table is read with TOP 1 only to get its schema, as the other insert
        ' functions do.
        Dim sql As String = "SELECT TOP 1 WartungsGeraeteINSERT.* FROM WartungsGeraeteINSERT"
        Try
            cnWmt.Open()
            Using cn = cnWmt
                da = New OleDbDataAdapter(sql, cnWmt)
                da.Fill(ds)
                Dim mybuilder As New OleDbCommandBuilder(da)

                Dim r As DataRow
                ' Only one row is built, so the Rows.Add and Update below send at most one INSERT.
                r = ds.Tables(0).NewRow

                'NOTE: 20.09.2016 - durch die Guid bzw. die MontageauftragNr kann der Datensatz bereits richtig zugeorndet werden
                'Hier muss lediglich die Montageauftragsnummer vorhanden sein, mehr nicht.
                r("WGGuid") = oW2G._INSERTGuid
                ' Unlike WartungsGeraete, this table also stores the GUID and the assembly order
                ' number kept in the object's _INSERT fields. updateW2GeräteINSERT later finds the
                ' row again by that GUID.
                r("WGMontageauftragsnummer") = oW2G._INSERTMontageauftragsnummer
                r("GeraeteId") = oW2G.GeraeteId
                r("Bauteil") = oW2G.Bauteil
                r("FkGruppeId") = oW2G.fkGruppeId
                r("FkEbeneId") = oW2G.fkEbeneId
                r("Hersteller") = oW2G.Hersteller
                r("Typ") = oW2G.Typ
                r("Leistung") = oW2G.Leistung
                r("Baujahr") = oW2G.Baujahr
                r("Seriennummer") = oW2G.Seriennummer
                r("Wartungsminuten") = oW2G.Wartungsminuten
                r("Raumzuordnung") = oW2G.Raumzuordnung
                r("HerkunftPoskey") = oW2G.HerkunftPosKey
                r("Drucken") = oW2G.Drucken
                r("FuehrungsArtikel") = oW2G.FuehrungsArtikel
                r("Info") = oW2G.Info
                r("Benutzer1") = oW2G.Benutzer1
                r("Benutzer2") = oW2G.Benutzer2
                r("Benutzer3") = oW2G.Benutzer3
                r("Benutzer4") = oW2G.Benutzer4
                r("Benutzer5") = oW2G.Benutzer5
                r("Benutzer6") = oW2G.Benutzer6
                r("Benutzer7") = oW2G.Benutzer7
                r("Benutzer8") = oW2G.Benutzer8
                r("Benutzer9") = oW2G.Benutzer9
                r("Benutzer10") = oW2G.Benutzer10
                r("Benutzer11") = oW2G.Benutzer11
                r("Benutzer12") = oW2G.Benutzer12
                r("Benutzer13") = oW2G.Benutzer13
                r("Benutzer14") = oW2G.Benutzer14
                r("Benutzer15") = oW2G.Benutzer15
                r("Benutzer16") = oW2G.Benutzer16
                r("Benutzer17") = oW2G.Benutzer17
                r("Benutzer18") = oW2G.Benutzer18
                r("Benutzer19") = oW2G.Benutzer19
                r("Benutzer20") = oW2G.Benutzer20
                r("Benutzer21") = oW2G.Benutzer21
                r("Benutzer22") = oW2G.Benutzer22
                r("Benutzer23") = oW2G.Benutzer23
                r("Benutzer24") = oW2G.Benutzer24
                r("Benutzer25") = oW2G.Benutzer25
                r("Benutzer26") = oW2G.Benutzer26
                r("Benutzer27") = oW2G.Benutzer27
                r("Benutzer28") = oW2G.Benutzer28
                r("Benutzer29") = oW2G.Benutzer29
                r("Benutzer30") = oW2G.Benutzer30
                r("Benutzer31") = oW2G.Benutzer31
                r("Benutzer32") = oW2G.Benutzer32
                r("Benutzer33") = oW2G.Benutzer33
                r("Benutzer34") = oW2G.Benutzer34
                r("Benutzer35") = oW2G.Benutzer35
                r("Benutzer36") = oW2G.Benutzer36
                r("Benutzer37") = oW2G.Benutzer37
                r("Benutzer38") = oW2G.Benutzer38
                r("Benutzer39") = oW2G.Benutzer39
                r("Benutzer40") = oW2G.Benutzer40
                r("Benutzer41") = oW2G.Benutzer41
                r("Benutzer42") = oW2G.Benutzer42
                r("Benutzer43") = oW2G.Benutzer43
                r("Benutzer44") = oW2G.Benutzer44
                r("Benutzer45") = oW2G.Benutzer45
                r("Benutzer46") = oW2G.Benutzer46
                r("Benutzer47") = oW2G.Benutzer47
                r("Benutzer48") = oW2G.Benutzer48
                r("Benutzer49") = oW2G.Benutzer49
                r("Benutzer50") = oW2G.Benutzer50
                r("ErfasstUser") = oW2G.ErfasstUser
                r("ErfasstDatum") = oW2G.ErfasstDatum
                r("GeaendertUser") = oW2G.GeaendertUser
                r("GeaendertDatum") = oW2G.GeaendertDatum
                r("Menge") = oW2G.Menge
                r("NichtKonvertierbar") = oW2G.NichtKonvertierbar
                ' As in insertW2Geräte, the plant number comes from the argument and not from the
                ' device object.
                r("FkAnlagenNr") = sAnlagenNr
                ds.Tables(0).Rows.Add(r)

                ' Update issues the single INSERT through the command built by the
                ' OleDbCommandBuilder. Any failure is reported by the Catch and the method returns
                ' False.
                da.Update(ds)
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen von WartungsgerätedatenINSERT-Datensätzen (Wv2). Systemmeldung: " & ex.ToString(), "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Changes the existing WartungsGeraeteINSERT row whose WGGuid equals the object's _INSERTGuid.
    ''' Every listed column is overwritten from the object, and FkAnlagenNr is set from sAnlagenNr.
    ''' </summary>
    Public Shared Function updateW2GeräteINSERT(sAnlagenNr As String, ByRef updGerät As cls_W2Geraet) As Boolean
        'Gibt es den Datensatz bereits? Hier hat jeder DS eine eindeutige, künstlich generierte GUID. Zum Update:
        Dim bRet As Boolean = True
        Dim cnWmt As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsGeraeteINSERT.* FROM WartungsGeraeteINSERT"
        ' OleDb uses positional ? placeholders, so the parameter added below binds to this
        ' placeholder by its order, and its name is only a label.
        sql &= " WHERE WartungsGeraeteINSERT.WGGuid = ?"
        Try
            cnWmt.Open()
            Using cn = cnWmt
                da = New OleDbDataAdapter(sql, cnWmt)
                ' If() replaces Nothing in _INSERTGuid with String.Empty, so the parameter always
                ' gets a value.
                da.SelectCommand.Parameters.AddWithValue("@WGGuid", If(updGerät._INSERTGuid, String.Empty))
                ' Fills at most one row because of TOP 1. If no row has the GUID, the table stays
                ' empty and the later Rows(0) access throws, so the method shows the error and
                ' returns False.
                da.Fill(ds)
                ' For an UPDATE, the OleDbCommandBuilder derives its WHERE clause from key or
                ' unique column information in the select result. Without such a column it cannot
                ' build the update command, and Update throws.
                Dim mybuilder As New OleDbCommandBuilder(da)


                'NOTE: 20.09.2016 - durch die Guid bzw. die MontageauftragNr kann der Datensatz bereits richtig zugeorndet werden
                'Hier muss lediglich die Montageauftragsnummer vorhanden sein, mehr nicht.
                ds.Tables(0).Rows(0)("WGGuid") = updGerät._INSERTGuid
                ' Assigning values to the loaded row changes its state to Modified, and that state
                ' is what makes Update send an UPDATE rather than an INSERT.
                ds.Tables(0).Rows(0)("WGMontageauftragsnummer") = updGerät._INSERTMontageauftragsnummer
                ds.Tables(0).Rows(0)("GeraeteId") = updGerät.GeraeteId
                ' The plant number is overwritten together with the identifying fields, so an
                ' update can also move the row to another FkAnlagenNr.
                ds.Tables(0).Rows(0)("FkAnlagenNr") = sAnlagenNr

                ds.Tables(0).Rows(0)("Bauteil") = updGerät.Bauteil
                ds.Tables(0).Rows(0)("FkGruppeId") = updGerät.fkGruppeId
                ds.Tables(0).Rows(0)("FkEbeneId") = updGerät.fkEbeneId
                ds.Tables(0).Rows(0)("Hersteller") = updGerät.Hersteller
                ds.Tables(0).Rows(0)("Typ") = updGerät.Typ
                ds.Tables(0).Rows(0)("Leistung") = updGerät.Leistung
                ds.Tables(0).Rows(0)("Baujahr") = updGerät.Baujahr
                ds.Tables(0).Rows(0)("Seriennummer") = updGerät.Seriennummer
                ds.Tables(0).Rows(0)("Wartungsminuten") = updGerät.Wartungsminuten
                ds.Tables(0).Rows(0)("Raumzuordnung") = updGerät.Raumzuordnung
                ds.Tables(0).Rows(0)("HerkunftPoskey") = updGerät.HerkunftPosKey
                ds.Tables(0).Rows(0)("Drucken") = updGerät.Drucken
                ds.Tables(0).Rows(0)("FuehrungsArtikel") = updGerät.FuehrungsArtikel
                ds.Tables(0).Rows(0)("Info") = updGerät.Info
                ds.Tables(0).Rows(0)("Benutzer1") = updGerät.Benutzer1
                ds.Tables(0).Rows(0)("Benutzer2") = updGerät.Benutzer2
                ds.Tables(0).Rows(0)("Benutzer3") = updGerät.Benutzer3
                ds.Tables(0).Rows(0)("Benutzer4") = updGerät.Benutzer4
                ds.Tables(0).Rows(0)("Benutzer5") = updGerät.Benutzer5
                ds.Tables(0).Rows(0)("Benutzer6") = updGerät.Benutzer6
                ds.Tables(0).Rows(0)("Benutzer7") = updGerät.Benutzer7
                ds.Tables(0).Rows(0)("Benutzer8") = updGerät.Benutzer8
                ds.Tables(0).Rows(0)("Benutzer9") = updGerät.Benutzer9
                ds.Tables(0).Rows(0)("Benutzer10") = updGerät.Benutzer10
                ds.Tables(0).Rows(0)("Benutzer11") = updGerät.Benutzer11
                ds.Tables(0).Rows(0)("Benutzer12") = updGerät.Benutzer12
                ds.Tables(0).Rows(0)("Benutzer13") = updGerät.Benutzer13
                ds.Tables(0).Rows(0)("Benutzer14") = updGerät.Benutzer14
                ds.Tables(0).Rows(0)("Benutzer15") = updGerät.Benutzer15
                ds.Tables(0).Rows(0)("Benutzer16") = updGerät.Benutzer16
                ds.Tables(0).Rows(0)("Benutzer17") = updGerät.Benutzer17
                ds.Tables(0).Rows(0)("Benutzer18") = updGerät.Benutzer18
                ds.Tables(0).Rows(0)("Benutzer19") = updGerät.Benutzer19
                ds.Tables(0).Rows(0)("Benutzer20") = updGerät.Benutzer20
                ds.Tables(0).Rows(0)("Benutzer21") = updGerät.Benutzer21
                ds.Tables(0).Rows(0)("Benutzer22") = updGerät.Benutzer22
                ds.Tables(0).Rows(0)("Benutzer23") = updGerät.Benutzer23
                ds.Tables(0).Rows(0)("Benutzer24") = updGerät.Benutzer24
                ds.Tables(0).Rows(0)("Benutzer25") = updGerät.Benutzer25
                ds.Tables(0).Rows(0)("Benutzer26") = updGerät.Benutzer26
                ds.Tables(0).Rows(0)("Benutzer27") = updGerät.Benutzer27
                ds.Tables(0).Rows(0)("Benutzer28") = updGerät.Benutzer28
                ds.Tables(0).Rows(0)("Benutzer29") = updGerät.Benutzer29
                ds.Tables(0).Rows(0)("Benutzer30") = updGerät.Benutzer30
                ds.Tables(0).Rows(0)("Benutzer31") = updGerät.Benutzer31
                ds.Tables(0).Rows(0)("Benutzer32") = updGerät.Benutzer32
                ds.Tables(0).Rows(0)("Benutzer33") = updGerät.Benutzer33
                ds.Tables(0).Rows(0)("Benutzer34") = updGerät.Benutzer34
                ds.Tables(0).Rows(0)("Benutzer35") = updGerät.Benutzer35
                ds.Tables(0).Rows(0)("Benutzer36") = updGerät.Benutzer36
                ds.Tables(0).Rows(0)("Benutzer37") = updGerät.Benutzer37
                ds.Tables(0).Rows(0)("Benutzer38") = updGerät.Benutzer38
                ds.Tables(0).Rows(0)("Benutzer39") = updGerät.Benutzer39
                ds.Tables(0).Rows(0)("Benutzer40") = updGerät.Benutzer40
                ds.Tables(0).Rows(0)("Benutzer41") = updGerät.Benutzer41
                ds.Tables(0).Rows(0)("Benutzer42") = updGerät.Benutzer42
                ds.Tables(0).Rows(0)("Benutzer43") = updGerät.Benutzer43
                ds.Tables(0).Rows(0)("Benutzer44") = updGerät.Benutzer44
                ds.Tables(0).Rows(0)("Benutzer45") = updGerät.Benutzer45
                ds.Tables(0).Rows(0)("Benutzer46") = updGerät.Benutzer46
                ds.Tables(0).Rows(0)("Benutzer47") = updGerät.Benutzer47
                ds.Tables(0).Rows(0)("Benutzer48") = updGerät.Benutzer48
                ds.Tables(0).Rows(0)("Benutzer49") = updGerät.Benutzer49
                ds.Tables(0).Rows(0)("Benutzer50") = updGerät.Benutzer50
                ds.Tables(0).Rows(0)("ErfasstUser") = updGerät.ErfasstUser
                ds.Tables(0).Rows(0)("ErfasstDatum") = updGerät.ErfasstDatum
                ds.Tables(0).Rows(0)("GeaendertUser") = updGerät.GeaendertUser
                ds.Tables(0).Rows(0)("GeaendertDatum") = updGerät.GeaendertDatum
                ds.Tables(0).Rows(0)("Menge") = updGerät.Menge
                ' This is the last column changed. Any column of WartungsGeraeteINSERT that is not
                ' assigned above keeps its stored value.
                ds.Tables(0).Rows(0)("NichtKonvertierbar") = updGerät.NichtKonvertierbar

                ' Only the one Modified row is sent. The UPDATE made by the builder also compares
                ' the original values that Fill loaded.
                da.Update(ds)
            End Using
        Catch ex As Exception
            ' The text names the update of the staging row, which tells it apart from the message
            ' of insertW2GeräteINSERT.
            MessageBox.Show("Fehler beim Update eines Wv2-Geräted-INSERT Datensatzes. Systemmeldung: " & ex.ToString(), "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bRet = False
        End Try
        ' True only when the row was found, changed and written without an exception.
        Return bRet
    End Function

#End Region


End Class
