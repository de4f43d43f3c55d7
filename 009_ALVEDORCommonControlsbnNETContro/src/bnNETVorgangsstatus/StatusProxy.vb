' Builds the status lists for the three display kinds. Each list starts with a fixed set of
' built-in Auftragsstatus entries, whose sort positions are read from the Grunddaten store. For
' Projekt and Regie, user-defined statuses from the Projektstatus or Regiestatus table are added.
' Initialize must run first: it resolves the three database paths once, and each list method
' returns an empty list until it has. Built-in entries are linked through AddSubStatus, and each
' user-defined row is attached under the top-level entry whose Nummer equals the row's status ID.
' Read errors on the user tables are logged, and the partly filled list is still returned.
Imports ALVEDOR.Basics.bnNETDBConnect
Imports ALVEDOR.Basics.bnNETDbConn
Imports ALVEDOR.Common.bnNETBasis

Namespace bnNETVorgangsstatus
Friend Class StatusProxy
    ''' <summary>
    ''' Later calls return at once, so the paths are resolved only on the first call; if
    ''' DBConnect.Init or GetDBPfad throws, _initialized stays False and the next call tries again.
    ''' </summary>
    Friend Sub Initialize()
        If _initialized Then
            Exit Sub
        End If
        ' DBConnect is set up from the application path, login info and own-Grunddaten setting
        ' held globally by clsBnNETInit, so those values must already be in place.
        Dim dbPfade As New ALVEDOR.Basics.bnNETDBConnect.DBConnect
        dbPfade.Init(ALVEDOR.Common.bnNETBasis.clsBnNETInit.AppPath, ALVEDOR.Common.bnNETBasis.clsBnNETInit.LoginInfo, ALVEDOR.Common.bnNETBasis.clsBnNETInit.EigeneGrundDaten)

        _pfadGrunddaten = dbPfade.GetDBPfad(DBArten.DBGrund)
        _pfadProjektDB = dbPfade.GetDBPfad(DBArten.DBMain)
        _pfadRegieDB = dbPfade.GetDBPfad(DBArten.DBRegie)

        _initialized = True

    End Sub

    ''' <summary>
    ''' The top-level Nummer values 1000, 3000, 5000, 7000 and 8000 are the keys that user-defined
    ''' Projektstatus rows are matched against; NummerOriginal and StatusOriginal carry each
    ''' built-in entry's separate codes.
    ''' </summary>
    Friend Function ListeFüllenProjekt() As List(Of Auftragsstatus)
        Dim listeStatus As New List(Of Auftragsstatus)

        ' Without Initialize the Grunddaten and database paths are unset, so neither built-in nor
        ' user entries are produced.
        If Not _initialized Then
            Return listeStatus
        End If

        Dim statusNichtVergeben As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_NichtVergeben, .Nummer = 1000, .NummerOriginal = 0, .SortIndex = 1, .StatusOriginal = 0}
        listeStatus.Add(statusNichtVergeben)

        'Einzelprojekt
        Dim statusAuftragErhalten As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragErhalten, .Nummer = 3000, .NummerOriginal = 1, .SortIndex = 2, .StatusOriginal = 8}
        ' SortIndex comes from Grunddaten field ProjSort1 when it holds a non-zero integer;
        ' otherwise the fallback 11 is used.
        Dim statusAuftragZugesagt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragZugesagt, .Nummer = 3000, .NummerOriginal = 11, .StatusOriginal = 7, .SortIndex = ErmittleSortIndex("ProjSort1", 11)}
        Dim statusAuftragEingegangen As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragEingegangen, .Nummer = 3100, .NummerOriginal = 12, .StatusOriginal = 8, .SortIndex = ErmittleSortIndex("ProjSort2", 12)}
        statusAuftragErhalten.AddSubStatus(statusAuftragZugesagt)
        statusAuftragErhalten.AddSubStatus(statusAuftragEingegangen)
        listeStatus.Add(statusAuftragErhalten)
        'Einzelprojekte END
        Dim statusAuftragAbgeschlossen As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragAbgeschlossen, .Nummer = 5000, .NummerOriginal = 3, .StatusOriginal = 9}
        listeStatus.Add(statusAuftragAbgeschlossen)

        Dim statusNichtErhalten As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragNichtErhalten, .Nummer = 7000, .NummerOriginal = 4, .SortIndex = 4, .StatusOriginal = 1}

        Dim statusNichtAusgeführt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_BauvorhWirdNichtausgeführ, .Nummer = 7000, .NummerOriginal = 5, .StatusOriginal = 1, .SortIndex = ErmittleSortIndex("ProjSort3", 5)}
        Dim statusNeuAusgeschrieben As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_BauvorhNeuAusgeschrieben, .Nummer = 7100, .NummerOriginal = 6, .StatusOriginal = 2, .SortIndex = ErmittleSortIndex("ProjSort4", 6)}
        Dim statusMitErsatzangebot As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_BauvorhMitErsatzangebot, .Nummer = 7200, .NummerOriginal = 7, .StatusOriginal = 3, .SortIndex = ErmittleSortIndex("ProjSort5", 7)}
        Dim statusZurückgestellt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragZurückgestellt, .Nummer = 7300, .NummerOriginal = 8, .StatusOriginal = 4, .SortIndex = ErmittleSortIndex("ProjSort6", 8)}
        Dim statusZuTeuer As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragNichtErhaltenZuTeuer, .Nummer = 7400, .NummerOriginal = 9, .StatusOriginal = 5, .SortIndex = ErmittleSortIndex("ProjSort7", 9)}
        Dim statusSonstiges As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragNichtErhaltenSontiges, .Nummer = 7500, .NummerOriginal = 10, .StatusOriginal = 6, .SortIndex = ErmittleSortIndex("ProjSort8", 10)}

        ' The user-status pass searches only the entries in listeStatus itself, so a user row
        ' cannot land under a sub-status such as Nummer 7200.
        statusNichtErhalten.AddSubStatus(statusNichtAusgeführt)
        statusNichtErhalten.AddSubStatus(statusNeuAusgeschrieben)
        statusNichtErhalten.AddSubStatus(statusMitErsatzangebot)
        statusNichtErhalten.AddSubStatus(statusZurückgestellt)
        statusNichtErhalten.AddSubStatus(statusZuTeuer)
        statusNichtErhalten.AddSubStatus(statusSonstiges)
        listeStatus.Add(statusNichtErhalten)

        Dim statusVersioniert As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragVersioniert, .Nummer = 8000, .NummerOriginal = 13, .StatusOriginal = 9, .SortIndex = ErmittleSortIndex("ProjSort8", 13)}
        listeStatus.Add(statusVersioniert)

        ' Runs after all built-in entries exist so every user row can find its parent.
        ErmittleBenutzerStatusAusProjekt(listeStatus)

        Return listeStatus
    End Function

    ''' <summary>
    ''' Uses the same top-level Nummer keys 1000, 3000, 5000 and 7000 as Projekt, but different
    ''' NummerOriginal and StatusOriginal codes; user rows come from the Regiestatus table.
    ''' </summary>
    Friend Function ListeFüllenRegie() As List(Of Auftragsstatus)
        Dim listeStatus As New List(Of Auftragsstatus)

        If Not _initialized Then
            Return listeStatus
        End If

        Dim statusNichtVergeben As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_NichtVergeben, .Nummer = 1000, .NummerOriginal = 4, .SortIndex = 1, .StatusOriginal = 4}
        listeStatus.Add(statusNichtVergeben)

        ' This parent sets no StatusOriginal; its sub-statuses carry the codes.
        Dim statusAuftragErhalten As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragErhalten, .Nummer = 3000, .NummerOriginal = 5, .SortIndex = 2}

        Dim statusNichtFreigegeben As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_NichtFreigegeben, .Nummer = 3000, .SortIndex = ErmittleSortIndex("REGSort1", 6)}
        Dim statusOhneRechnung As New Auftragsstatus With {.Bezeichnung = "ohne Rechnung", .Nummer = 3100, .NummerOriginal = 1, .StatusOriginal = 1, .SortIndex = ErmittleSortIndex("REGSort2", 7)}

        statusAuftragErhalten.AddSubStatus(statusNichtFreigegeben)
        statusAuftragErhalten.AddSubStatus(statusOhneRechnung)
        listeStatus.Add(statusAuftragErhalten)

        Dim statusAuftragAbgeschlossen As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragAbgeschlossen, .Nummer = 5000, .NummerOriginal = 6}
        Dim statusRechGedruckt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_RechGedruckt, .Nummer = 5000, .NummerOriginal = 2, .StatusOriginal = 2, .SortIndex = ErmittleSortIndex("REGSort3", 8)}
        statusAuftragAbgeschlossen.AddSubStatus(statusRechGedruckt)
        listeStatus.Add(statusAuftragAbgeschlossen)

        Dim statusnichtErhalten As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragNichtErhalten, .Nummer = 7000, .NummerOriginal = 7, .StatusOriginal = 3, .SortIndex = 4}
        Dim statusOhneRech2 As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_RechOhne, .Nummer = 7000, .NummerOriginal = 3, .StatusOriginal = 3, .SortIndex = ErmittleSortIndex("REGSort4", 5)}
        statusnichtErhalten.AddSubStatus(statusOhneRech2)
        listeStatus.Add(statusnichtErhalten)

        ErmittleBenutzerStatusAusRegie(listeStatus)

        Return listeStatus
    End Function

    ''' <summary>
    ''' Wartung gives a flat list of seven entries in which Nummer, NummerOriginal, SortIndex and
    ''' StatusOriginal share one value from 0 to 6; nothing is read from Grunddaten or a database,
    ''' and no user statuses are added.
    ''' </summary>
    Friend Function ListeFüllenWartung() As List(Of Auftragsstatus)
        Dim listeStatus As New List(Of Auftragsstatus)

        If Not _initialized Then
            Return listeStatus
        End If

        Dim status As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_Angebot, .Nummer = 0, .NummerOriginal = 0, .SortIndex = 0, .StatusOriginal = 0}
        listeStatus.Add(status)

        Dim statusAngelegt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragAngelegt, .Nummer = 1, .NummerOriginal = 1, .SortIndex = 1, .StatusOriginal = 1}
        listeStatus.Add(statusAngelegt)

        Dim statusGedruckt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_AuftragGedruckt, .Nummer = 2, .NummerOriginal = 2, .SortIndex = 2, .StatusOriginal = 2}
        listeStatus.Add(statusGedruckt)

        Dim statusPosAngelegt As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_PosAngelegt, .Nummer = 3, .NummerOriginal = 3, .SortIndex = 3, .StatusOriginal = 3}
        listeStatus.Add(statusPosAngelegt)

        Dim statusRechFr As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_RechFreigegeben, .Nummer = 4, .NummerOriginal = 4, .SortIndex = 4, .StatusOriginal = 4}
        listeStatus.Add(statusRechFr)

        Dim statusRechFrGed As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_RechGedruckt, .Nummer = 5, .NummerOriginal = 5, .SortIndex = 5, .StatusOriginal = 5}
        listeStatus.Add(statusRechFrGed)

        Dim statusRechOhne As New Auftragsstatus With {.Bezeichnung = My.Resources.labels.Status_RechOhne, .Nummer = 6, .NummerOriginal = 6, .SortIndex = 6, .StatusOriginal = 6}
        listeStatus.Add(statusRechOhne)


        Return listeStatus
    End Function


    ''' <summary>
    ''' Opens a new Grunddaten server instance for every lookup, using the stored Grunddaten path,
    ''' and reads one field as text, so each SortIndex in a list costs one separate read.
    ''' </summary>
    Private Function ErmittleSortIndex(grdFeld As String) As Integer
        Dim sortIndex As Integer = -1
        Dim wert As String = [String].Empty
        Using clsGrd As New ALVEDOR.Basics.bnNETGrdSrv.clsBnNETGrdSrv
            clsGrd.init(_pfadGrunddaten, clsBnNETInit.LoginInfo, clsBnNETInit.EigeneGrundDaten.ToString)
            wert = clsGrd.Lesen(grdFeld)
            ' TryParse writes 0 into sortIndex when it fails, so the reset keeps -1 as the
            ' unreadable marker.
            If Not Integer.TryParse(wert, sortIndex) Then
                sortIndex = -1
            End If
        End Using
        Return sortIndex
    End Function

    ''' <summary>
    ''' Treats both -1 and 0 as unset: ProjSort3 holding 15 gives 15, while holding 0 or non-numeric
    ''' text gives the fallback 5. Any other negative value is returned as it is.
    ''' </summary>
    Private Function ErmittleSortIndex(grdFeld As String, defWert As Integer) As Integer
        Dim res As Integer = ErmittleSortIndex(grdFeld)
        If res = -1 Or res = 0 Then
            Return defWert
        End If
        Return res
    End Function

    ''' <summary>
    ''' Reads every Projektstatus row ordered by ProjektstatusID and makes each a Benutzerdefiniert
    ''' entry whose Nummer is the row's ID and whose NummerOriginal is its ProjektstatusID. The
    ''' entry is attached under the top-level item whose Nummer equals that ProjektstatusID, so a
    ''' row matching no top-level item is dropped.
    ''' </summary>
    Private Sub ErmittleBenutzerStatusAusProjekt(listeStatus As List(Of Auftragsstatus))
        Using cDB As New clsConnDB()
            Using cRS As New clsConnRS()
                Try
                    cDB.OpenDatabase(_pfadProjektDB)
                    cRS.Database = cDB
                    ' The second argument joins the recordset type name with a new Guid, giving a
                    ' different value on each call.
                    cRS.SQL("SELECT Projektstatus.* FROM Projektstatus order by Projektstatus.ProjektstatusID", GetType(clsConnRS).ToString & Guid.NewGuid().ToString)
                    cRS.MoveFirst()
                    Dim basisStatus As Auftragsstatus
                    Do While Not cRS.EOF

                        Dim statusNeu = New Auftragsstatus With {.Benutzerdefiniert = True, .Bezeichnung = CStr(cRS.Field("ProjektstatusText")), .Nummer = CInt(cRS.Field("ID")), .NummerOriginal = CInt(cRS.Field("ProjektstatusID"))}
                        ' Copies the matching built-in parent's StatusOriginal: a row with
                        ' ProjektstatusID 7000 gets 1, like statusNichtErhalten. Any ID other than
                        ' the four listed, including 8000, leaves StatusOriginal untouched.
                        Select Case statusNeu.NummerOriginal
                            Case 1000

                                statusNeu.StatusOriginal = 0
                            Case 3000

                                statusNeu.StatusOriginal = 8
                            Case 5000

                                statusNeu.StatusOriginal = 9
                            Case 7000

                                statusNeu.StatusOriginal = 1
                        End Select
                        ' The user row's own SortIndex column is used, not a Grunddaten value.
                        statusNeu.SortIndex = CInt(cRS.Field("SortIndex"))
                        For Each basisStatus In listeStatus
                            If (basisStatus.Nummer = statusNeu.NummerOriginal) Then
                                basisStatus.AddSubStatus(statusNeu)
                            End If
                        Next
                        cRS.MoveNext(1)
                    Loop
                Catch ex As Exception

                    ' Reached when opening, querying or a CInt or CStr conversion fails; the loop
                    ' ends, the error is logged, and the rows attached so far stay in the list.
                    clsBnNETErrorLog.Init(clsBnNETInit.AppPath, clsBnNETInit.LoginInfo, clsBnNETInit.EigeneGrundDaten, clsBnNETInit.Param)
                    clsBnNETErrorLog.ErrorLog(ex, "Fehler beim Auslesen der Benutzerspezifischen Status", ex.Message, MessageBoxIcon.Error)
                    clsBnNETErrorLog.Dispose()
                Finally
                    ' Runs on both paths so the recordset is released and the database closed; the
                    ' enclosing Using blocks then dispose both objects as well.
                    cRS.Dispose()
                    cDB.CloseDatabase()

                End Try
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Same procedure as the project reader, but against the Regie database and the Regiestatus
    ''' table.
    ''' </summary>
    Private Sub ErmittleBenutzerStatusAusRegie(listeStatus As List(Of Auftragsstatus))
        Using cDB As New clsConnDB()
            Using cRS As New clsConnRS()
                Try
                    cDB.OpenDatabase(_pfadRegieDB)
                    cRS.Database = cDB
                    cRS.SQL("SELECT Regiestatus.* FROM Regiestatus ORDER BY Regiestatus.RegiestatusID", GetType(clsConnRS).ToString & Guid.NewGuid().ToString)
                    cRS.MoveFirst()
                    Dim basisStatus As Auftragsstatus
                    Do While Not cRS.EOF

                        Dim statusNeu = New Auftragsstatus With {.Benutzerdefiniert = True, .Bezeichnung = CStr(cRS.Field("RegiestatusText")), .Nummer = CInt(cRS.Field("ID")), .NummerOriginal = CInt(cRS.Field("RegiestatusID"))}
                        ' Row ID 1000 gets StatusOriginal 4, 3000 gets 0, 5000 gets 2 and 7000
                        ' gets 3; any other ID leaves it untouched.
                        Select Case statusNeu.NummerOriginal
                            Case 1000

                                statusNeu.StatusOriginal = 4
                            Case 3000

                                statusNeu.StatusOriginal = 0
                            Case 5000

                                statusNeu.StatusOriginal = 2
                            Case 7000

                                statusNeu.StatusOriginal = 3
                        End Select
                        statusNeu.SortIndex = CInt(cRS.Field("SortIndex"))
                        For Each basisStatus In listeStatus
                            If (basisStatus.Nummer = statusNeu.NummerOriginal) Then
                                basisStatus.AddSubStatus(statusNeu)
                            End If
                        Next
                        cRS.MoveNext(1)
                    Loop
                Catch ex As Exception
                    clsBnNETErrorLog.Init(clsBnNETInit.AppPath, clsBnNETInit.LoginInfo, clsBnNETInit.EigeneGrundDaten, clsBnNETInit.Param)
                    clsBnNETErrorLog.ErrorLog(ex, "Fehler beim Auslesen der Benutzerspezifischen Status", ex.Message, MessageBoxIcon.Error)
                    clsBnNETErrorLog.Dispose()
                Finally
                    cRS.Dispose()
                    cDB.CloseDatabase()

                End Try
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' These three paths are set once by Initialize and read by the Grunddaten lookups and the two
    ''' user-status readers.
    ''' </summary>
    Private _pfadGrunddaten As String
    Private _pfadProjektDB As String
    Private _pfadRegieDB As String
    ''' <summary>
    ''' Stops Initialize from repeating its work and keeps the list builders from running with unset
    ''' paths.
    ''' </summary>
    Private _initialized As Boolean
End Class
End Namespace
