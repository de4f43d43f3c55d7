' Removes and writes the maintenance records of one installation (Anlage) in a Jet/Access database
' reached through OLE DB, and clears a few lookup tables as a whole. deleteW2Anlage can first run
' the per-table delete helpers in a fixed chain, then removes the main row from the group or the
' standard table, chosen by the installation type. insertW2Anlage first calls deleteW2Anlage with
' detail tables included, so it replaces rather than adds; it then inserts the main row and hands
' each child collection that is not Nothing to its insert routine. Each database helper opens its
' own connection, shows any exception in a message box and reports the outcome only as a Boolean;
' each chain stops at the first False.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class clsFunctions

    '************************************************************************************************
    Public Shared Function deleteW2Anlage(ByVal sAnlagenNr As String, ByVal iAnlagenArt As Integer, ByVal bInclDetailtabellen As Boolean) As Boolean
        ' bresult starts True, and each step runs only while it stays True, so the first helper
        ' that returns False skips every later helper and also keeps the main row. Every helper
        ' commits on its own connection, so tables already cleared before a failure stay cleared.
        ' With bInclDetailtabellen False only the main row is deleted and child rows are left as
        ' they are.
        Dim bresult As Boolean = True
        If (bInclDetailtabellen) Then
            If (bresult) Then bresult = deleteW2Geräte(sAnlagenNr)
            If (bresult) Then bresult = deleteW2GeräteEbenen(sAnlagenNr)
            If (bresult) Then bresult = deleteW2GeräteGruppen(sAnlagenNr)
            If (bresult) Then bresult = deleteW2Messdaten(sAnlagenNr)
            If (bresult) Then bresult = deleteW2Vertraege(sAnlagenNr)
            ' Orders are removed through deleteRegieaufträgeForWAnlageNr instead of a table delete
            ' of its own, but its Boolean feeds the chain like the other helpers.
            If (bresult) Then bresult = deleteW2Aufträge(sAnlagenNr)
            If (bresult) Then bresult = deleteW2Adresszuordnungen(sAnlagenNr)
            If (bresult) Then bresult = deleteW2Logbuch(sAnlagenNr)
            ' Interval-device rows are found through a join on WartungsIntervalle by fkAnlagenNr,
            ' so they must be deleted while the interval rows still exist. Swapping this line with
            ' the next would leave the interval-device rows behind, because the join would then
            ' match nothing.
            If (bresult) Then bresult = deleteW2IntervalleGeraete(sAnlagenNr)
            If (bresult) Then bresult = deleteW2Intervalle(sAnlagenNr)
        End If
        If (bresult) Then
            '---------------------------------------
            '-löschen in WAnlagen / WGruppenanlagen
            '---------------------------------------
            Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
            Try
                Dim SQLmyCommand As OleDbCommand
                Dim sqlT As String = ""

                ' Type 1 targets WartungsGruppenanlagen. Type 2 and every other value, such as 0
                ' or 3, go to WartungsAnlagen, so an unknown type is handled like a standard
                ' installation.
                Select Case iAnlagenArt
                    Case 1 'Gruppenanlage
                        ' DELETE * FROM is the Jet form of DELETE, and the question mark is a
                        ' positional OLE DB placeholder filled by the single parameter below.
                        sqlT = "DELETE * FROM WartungsGruppenanlagen WHERE AnlagenNr=?"
                    Case 2 'Standardanlage
                        sqlT = "DELETE * FROM WartungsAnlagen WHERE AnlagenNr=?"
                    Case Else
                        sqlT = "DELETE * FROM WartungsAnlagen WHERE AnlagenNr=?"
                End Select
                ' The open sits inside the Try, so a failed open is reported like any other error.
                ' The Using block closes the connection once the delete has run.
                cn.Open()
                Using cn
                    SQLmyCommand = New OleDbCommand(sqlT, cn)
                    ' OLE DB binds parameters by position, not by name, so "@AnlagenNr" is only a
                    ' label. A Nothing number is replaced by an empty string, so the delete
                    ' matches rows whose key is empty instead of binding a null.
                    SQLmyCommand.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
                    ' The affected-row count is discarded. Deleting zero rows, for example for a
                    ' number that does not exist, still counts as success.
                    SQLmyCommand.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                ' The full exception text is shown to the user and then swallowed. Callers learn
                ' of the failure only through the False result.
                MessageBox.Show(ex.ToString)
                bresult = False
            End Try
        End If
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Aufträge(ByVal sAnlagenNr As String) As Boolean
        ' Returns the result of deleteRegieaufträgeForWAnlageNr unchanged. The initial True is
        ' always overwritten.
        Dim bresult As Boolean = True
        bresult = deleteRegieaufträgeForWAnlageNr(sAnlagenNr)

        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Auftrag(ByVal sWAuftragNr As String) As Boolean
        ' Removes a single order by its own number through deleteRegieauftrag, rather than all
        ' orders of an installation. It is not part of the deleteW2Anlage chain.
        Dim bresult As Boolean = True
        bresult = deleteRegieauftrag(sWAuftragNr)

        Return bresult
    End Function

    '************************************************************************************************
    Public Shared Function deleteW2Geräte(ByVal sAnlagenNr As String) As Boolean
        ' Deletes every device row whose FkAnlagenNr equals sAnlagenNr. The pattern is the same as
        ' in the other per-installation helpers: its own connection, one parameterized DELETE, and
        ' False plus a message box on any exception.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger Geraete
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsGeraete WHERE FkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2GeräteEbenen(ByVal sAnlagenNr As String) As Boolean
        ' Deletes the device-level rows of the installation, keyed by FkAnlagenNr. In
        ' deleteW2Anlage this runs after the devices and before the device groups.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger GeraeteEbenen
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsGeraeteEbenen WHERE FkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2GeräteGruppen(ByVal sAnlagenNr As String) As Boolean
        ' Deletes the device-group rows of the installation, keyed by FkAnlagenNr. A failure here
        ' stops the chain before measurement data, contracts and later tables.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger Geräte-Gruppen
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsGeraeteGruppen WHERE FkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Messdaten(ByVal sAnlagenNr As String) As Boolean
        ' Deletes the measurement rows of the installation, keyed by FkAnlagenNr.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger messdaten
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsMessdaten WHERE FkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2MessdatenArten() As Boolean
        ' This statement has no WHERE clause and no parameter, so it clears the whole
        ' WartungsMessdatenArten table for every installation. deleteW2Anlage does not call it.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger messdatenarten
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsMessdatenArten "
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function

    '************************************************************************************************
    Public Shared Function deleteW2Adresszuordnungen(ByVal sAnlagenNr As String) As Boolean
        ' Here the filter column is AnlagenNr, not FkAnlagenNr as in most other helpers. Renaming
        ' that column means updating this string and the parameter label together.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger adresszuordnungen
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsAdresszuordnungen WHERE AnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2AnlagenBilder(ByVal sAnlagenNr As String) As Boolean
        Dim bresult As Boolean = True

        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Blockartikel(ByVal sAnlagenNr As String) As Boolean
        Dim bresult As Boolean = True

        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2GeraeteArtikel(ByVal sAnlagenNr As String) As Boolean
        Dim bresult As Boolean = True

        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Vertraege(ByVal sAnlagenNr As String) As Boolean
        ' Deletes the contracts of the installation. The column is written fkAnlagenNr here and
        ' FkAnlagenNr elsewhere; Jet column names are case-insensitive, so both forms match the
        ' same column.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger Verträge
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsVertraege WHERE fkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@fkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Logbuch(ByVal sAnlagenNr As String) As Boolean
        ' Deletes the logbook entries of the installation, keyed by FkAnlagenNr.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger Logbucheinträge
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsLogbuch WHERE FkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2LogbuchArten() As Boolean
        ' This statement has no WHERE clause, so it clears the whole WartungsLogbuchArten lookup
        ' table regardless of installation.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger Logbucharten
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsLogbuchArten "
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2Intervalle(ByVal sAnlagenNr As String) As Boolean
        ' Deletes the interval rows of the installation. In deleteW2Anlage it has to run after
        ' deleteW2IntervalleGeraete, whose join needs these rows.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger Intervalle
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsIntervalle WHERE fkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@fkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    ''' <summary>
    ''' Interval-device rows carry FkIntervallID rather than an installation number, so the DELETE
    ''' joins them to WartungsIntervalle and filters on the interval's fkAnlagenNr. Example:
    ''' intervals 7 and 9 belong to installation "A1"; then every WartungsIntervalleGeraete row with
    ''' FkIntervallID 7 or 9 is removed, and intervals 7 and 9 themselves stay.
    ''' </summary>
    Public Shared Function deleteW2IntervalleGeraete(ByVal sAnlagenNr As String) As Boolean
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger IntervalleGeräte
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            ' With a join in the FROM clause, Jet needs the target written as
            ' WartungsIntervalleGeraete.*, which also limits the delete to that table.
            Dim sqlT As String = "DELETE WartungsIntervalleGeraete.* FROM WartungsIntervalleGeraete INNER JOIN WartungsIntervalle ON WartungsIntervalleGeraete.FkIntervallID = WartungsIntervalle.Id WHERE WartungsIntervalle.fkAnlagenNr=?"
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.Parameters.AddWithValue("@fkAnlagenNr", If(sAnlagenNr, ""))
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    Public Shared Function deleteW2IntervalleInfotexte(ByVal sAnlagenNr As String) As Boolean
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger IntervalleInfotexte
        '---------------------------------------
        Return bresult
    End Function
    Public Shared Function deleteW2IntervallVertragsPositionen(ByVal sAnlagenNr As String) As Boolean
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger IntervallVertrags-positionen
        '---------------------------------------
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function deleteW2AntrittsPrioritaeten() As Boolean
        ' This statement has no WHERE clause, so it clears the whole WartungsAntrittsPrioritaeten
        ' table. The installation rows refer to it through FkAntrittsprioritaetKennziffer.
        Dim bresult As Boolean = True
        '---------------------------------------
        '-löschen etwaiger AntrittsPrioritäten
        '---------------------------------------
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Try
            Dim SQLmyCommand As OleDbCommand

            Dim sqlT As String = "DELETE * FROM WartungsAntrittsPrioritaeten "
            cn.Open()
            Using cn
                SQLmyCommand = New OleDbCommand(sqlT, cn)
                SQLmyCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            bresult = False
        End Try
        Return bresult
    End Function
    '************************************************************************************************
    Public Shared Function insertW2Anlage(ByVal oW2A As cls_W2Anlage) As Boolean
        ' The installation and all its detail tables are deleted first, so calling this for an
        ' existing number replaces everything. If that delete fails, nothing is inserted and False
        ' is returned.
        Dim bresult As Boolean = True
        bresult = deleteW2Anlage(oW2A.AnlagenNr, oW2A._AnlagenArt, True)
        If (bresult) Then
            '---------------------------------------
            '-einfügen in WAnlagen / WGruppenanlagen
            '---------------------------------------
            Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
            Dim myData As New DataSet
            Dim myAdapter As OleDbDataAdapter
            Dim sqlT As String = ""

            ' The SELECT TOP 1 fetches the table's columns and at most one row. This gives the
            ' DataSet typed columns and lets OleDbCommandBuilder build an INSERT; the fetched row
            ' is never changed. As in deleteW2Anlage, type 1 uses the group table and every other
            ' value the standard table.
            Select Case oW2A._AnlagenArt
                Case 1 'Gruppenanlage
                    sqlT = "SELECT TOP 1 WartungsGruppenanlagen.* FROM WartungsGruppenanlagen"
                Case 2 'Standardanlage
                    sqlT = "SELECT TOP 1 WartungsAnlagen.* FROM WartungsAnlagen"
                Case Else
                    sqlT = "SELECT TOP 1 WartungsAnlagen.* FROM WartungsAnlagen"
            End Select
            Try
                cn.Open()
                Using cn
                    myAdapter = New OleDbDataAdapter(sqlT, cn)
                    ' The connection is already open, so Fill leaves it open. The adapter closes
                    ' only connections that it opened itself.
                    myAdapter.Fill(myData)
                    ' The builder attaches to the adapter and produces the INSERT from the
                    ' SELECT's table and columns when Update runs, so it must exist before Update
                    ' is called.
                    Dim CmdBuilder As New OleDbCommandBuilder(myAdapter)
                    Dim myRow As DataRow
                    ' NewRow takes its columns from the filled table. Any column not assigned
                    ' below keeps its DataColumn default.
                    myRow = myData.Tables(0).NewRow

                    ' These columns are written for every type, so each must exist in both tables.
                    ' A missing column name makes Item throw, which the Catch below reports as a
                    ' failed insert.
                    myRow.Item("AnlagenNr") = oW2A.AnlagenNr
                    myRow.Item("Abteilungsnummer") = oW2A.Abteilungsnummer
                    myRow.Item("Bemerkung") = oW2A.Bemerkung
                    myRow.Item("Bezeichnung") = oW2A.Bezeichnung
                    myRow.Item("Benutzerfeld1") = oW2A.Benutzerfeld1
                    myRow.Item("Benutzerfeld2") = oW2A.Benutzerfeld2
                    myRow.Item("Benutzerfeld3") = oW2A.Benutzerfeld3
                    myRow.Item("Benutzerfeld4") = oW2A.Benutzerfeld4
                    myRow.Item("Benutzerfeld5") = oW2A.Benutzerfeld5
                    myRow.Item("Benutzerfeld6") = oW2A.Benutzerfeld6
                    myRow.Item("Benutzerfeld7") = oW2A.Benutzerfeld7
                    myRow.Item("Benutzerfeld8") = oW2A.Benutzerfeld8
                    myRow.Item("Benutzerfeld9") = oW2A.Benutzerfeld9
                    myRow.Item("Benutzerfeld10") = oW2A.Benutzerfeld10
                    myRow.Item("Benutzerfeld11") = oW2A.Benutzerfeld11
                    myRow.Item("Benutzerfeld12") = oW2A.Benutzerfeld12
                    myRow.Item("Benutzerfeld13") = oW2A.Benutzerfeld13
                    myRow.Item("Benutzerfeld14") = oW2A.Benutzerfeld14
                    myRow.Item("Benutzerfeld15") = oW2A.Benutzerfeld15
                    myRow.Item("Benutzerfeld16") = oW2A.Benutzerfeld16
                    myRow.Item("Benutzerfeld17") = oW2A.Benutzerfeld17
                    myRow.Item("Benutzerfeld18") = oW2A.Benutzerfeld18
                    myRow.Item("Benutzerfeld19") = oW2A.Benutzerfeld19
                    myRow.Item("Benutzerfeld20") = oW2A.Benutzerfeld20
                    myRow.Item("AdresseEigentuemer") = oW2A.AdresseEigentuemer
                    myRow.Item("ErfasstDatum") = oW2A.ErfasstDatum
                    myRow.Item("ErfasstUser") = oW2A.ErfasstUser
                    myRow.Item("GeaendertDatum") = oW2A.GeaendertDatum
                    myRow.Item("GeaendertUser") = oW2A.GeaendertUser
                    myRow.Item("InfoText") = oW2A.InfoText
                    myRow.Item("Monteur") = oW2A.Monteur
                    myRow.Item("AdresseRechnung") = oW2A.AdresseRechnung
                    myRow.Item("Selekt") = oW2A.Selekt
                    myRow.Item("ZuProjNr") = oW2A.ZuProjNr
                    myRow.Item("Rufname") = oW2A.Rufname
                    myRow.Item("EntstandenAusProjNr") = oW2A.EntstandenAusProjNr
                    myRow.Item("Ansprechzeiten") = oW2A.Ansprechzeiten
                    myRow.Item("AnsprechpartnerVorOrt") = oW2A.AnsprechpartnerVorOrt
                    ' Column and property names differ here: PositionAnsprechpartner and
                    ' RufnummerAnsprechpartner receive the properties ending in VorOrt.
                    myRow.Item("PositionAnsprechpartner") = oW2A.PositionAnsprechpartnerVorOrt
                    myRow.Item("RufnummerAnsprechpartner") = oW2A.RufnummerAnsprechpartnerVorOrt
                    myRow.Item("Organisation") = oW2A.Organisation
                    myRow.Item("ZuBeachten") = oW2A.ZuBeachten
                    myRow.Item("AdresseAnlage") = oW2A.AdresseAnlage
                    myRow.Item("AnlagenOrt") = oW2A.AnlagenOrt
                    myRow.Item("AdresseHausmeister") = oW2A.AdresseHausmeister
                    myRow.Item("AdresseHausverwalter") = oW2A.AdresseHausverwalter
                    myRow.Item("AdresseMieter") = oW2A.AdresseMieter
                    myRow.Item("AdressePaechter") = oW2A.AdressePaechter
                    myRow.Item("AdresseLeistungsempfaenger") = oW2A.AdresseLeistungsempfaenger
                    myRow.Item("Qualifikation") = oW2A.Qualifikation
                    myRow.Item("AnlagenStrasse") = oW2A.AnlagenStrasse
                    myRow.Item("AnlagenPlz") = oW2A.AnlagenPlz
                    myRow.Item("AnlagenStadt") = oW2A.AnlagenStadt
                    myRow.Item("Geokoordinaten") = oW2A.Geokoordinaten
                    myRow.Item("Parkmoeglichkeiten") = oW2A.Parkmoeglichkeiten
                    myRow.Item("ZugangHaupteingang") = oW2A.ZugangHaupteingang
                    myRow.Item("ZugangTechnikraeume") = oW2A.ZugangTechnikraeume
                    myRow.Item("Schluesselnummer") = oW2A.Schluesselnummer
                    myRow.Item("LockUser") = oW2A.LockUser
                    myRow.Item("LockDate") = oW2A.LockDate
                    myRow.Item("FkAnsprechpartnerIdEigentuemer") = oW2A.fkAnsprechpartnerIDEigentuemer
                    myRow.Item("FkAnsprechpartnerIdRechnung") = oW2A.fkAnsprechpartnerIDRechnung
                    myRow.Item("FkAnsprechpartnerIdAnlage") = oW2A.fkAnsprechpartnerIDAnlage
                    myRow.Item("FkAnsprechpartnerIdHausmeister") = oW2A.fkAnsprechpartnerIDHausmeister
                    myRow.Item("FkAnsprechpartnerIdHausverwalter") = oW2A.fkAnsprechpartnerIDHausverwalter
                    myRow.Item("FkAnsprechpartnerIdMieter") = oW2A.fkAnsprechpartnerIDMieter
                    myRow.Item("FkAnsprechpartnerIdPaechter") = oW2A.fkAnsprechpartnerIDPaechter
                    myRow.Item("FkAnsprechpartnerIdLeistungsempfaenger") = oW2A.fkAnsprechpartnerIDLeistungsempfaenger
                    myRow.Item("EmailAdresse") = oW2A.EmailAdresse
                    myRow.Item("NaechsterEinsatzInfos") = oW2A.NaechsterEinsatzInfos
                    myRow.Item("FkAntrittsprioritaetKennziffer") = oW2A.fkAntrittsprioritaetKennziffer
                    myRow.Item("Kondition") = oW2A.Kondition
                    myRow.Item("Zusatzartikel") = oW2A.Zusatzartikel

                    ' Only group installations get the frame-installation reference and the
                    ' next-due fields. Only standard installations get fuel type, group link and
                    ' NaechsterEinsatzAusfuehrenBei. Any other type value writes just the common
                    ' columns into WartungsAnlagen.
                    Select Case oW2A._AnlagenArt
                        Case 1 'Gruppenanlage
                            myRow.Item("fkRahmenanlage") = oW2A._fkRahmenanlage
                            myRow.Item("NaechsteWartungFaelligAm") = oW2A._NaechsteWartungFaelligAm
                            myRow.Item("NaechsteWartungInfo") = oW2A._NaechsteWartungInfo

                        Case 2 'Standardanlage
                            myRow.Item("Brennstoffart") = oW2A.Brennstoffart
                            myRow.Item("fkGruppenanlage") = oW2A.fkGruppenanlage
                            myRow.Item("NaechsterEinsatzAusfuehrenBei") = oW2A.NaechsterEinsatzAusfuehrenBei
                    End Select
                    ' Rows.Add marks the new row as Added, so Update sends one INSERT for it. The
                    ' row read by TOP 1 is Unchanged and is not written back.
                    myData.Tables(0).Rows.Add(myRow)
                    myAdapter.Update(myData)
                End Using

            Catch ex As Exception
                ' The message carries the full exception text and an error caption. The exception
                ' is swallowed, and the child inserts below are skipped because bresult becomes
                ' False.
                MessageBox.Show("Fehler beim Einfügen eines Wartungsanlage(V2) Datensatzes. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                bresult = False
            End Try
        End If
        ' Child collections follow in a fixed order. Each is inserted only when it is not Nothing,
        ' and the first False stops all later inserts.
        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger  Verträge
            '---------------------------------------
            If (Not oW2A.W2Verträge Is Nothing) Then
                bresult = insertW2Vertraege(oW2A.W2Verträge)
            End If
        End If
        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger  adresszuordnungen
            '----------------------------------------
            If (Not oW2A.W2Adresszuordnungen Is Nothing) Then
                bresult = insertW2Adresszuordnungen(oW2A.W2Adresszuordnungen)
            End If
        End If
        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger Geräte
            '---------------------------------------
            If (Not oW2A.W2Geräte Is Nothing) Then
                ' Devices is the only child insert that also receives the installation number; the
                ' others get only their collection.
                bresult = insertW2Geräte(oW2A.W2Geräte, oW2A.AnlagenNr)
            End If
        End If

        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger Geraete-Ebenen
            '---------------------------------------
            If (Not oW2A.W2GeräteEbenen Is Nothing) Then
                bresult = insertW2GeräteEbenen(oW2A.W2GeräteEbenen)
            End If
        End If
        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger Geraete-Gruppen
            '---------------------------------------
            If (Not oW2A.W2GeräteGruppen Is Nothing) Then
                bresult = insertW2GeräteGruppen(oW2A.W2GeräteGruppen)
            End If
        End If


        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger messdaten
            '---------------------------------------
            If (Not oW2A.W2Messdaten Is Nothing) Then
                bresult = insertW2Messdaten(oW2A.W2Messdaten)
            End If
        End If
        If (bresult) Then
            '---------------------------------------
            '-einfügen etwaiger Logbucheinträge
            '---------------------------------------
            If (Not oW2A.W2Logbuch Is Nothing) Then
                bresult = insertW2Logbuch(oW2A.W2Logbuch)
            End If
        End If


        '-------------------------------------------------------------
        ' einfügen 1:n clWRegieauftrag table
        '-------------------------------------------------------------
        If (bresult) Then
            If (Not oW2A.W2Aufträge Is Nothing) Then
                ' Orders go through insertRegieaufträge, the counterpart of
                ' deleteRegieaufträgeForWAnlageNr in the delete chain.
                bresult = insertRegieaufträge(oW2A.W2Aufträge)
            End If
        End If

        If (bresult) Then
            '----------------------------------------------------------
            ' einfügen 1:n der Wartungsintervalle table
            '----------------------------------------------------------
            If (Not oW2A.W2Intervalle Is Nothing) Then
                ' Intervals are inserted before the interval-device rows. The delete side links
                ' those rows by FkIntervallID to WartungsIntervalle.Id, so the intervals they
                ' point to exist first.
                bresult = insertW2Intervalle(oW2A.W2Intervalle)
            End If
        End If
        If (bresult) Then
            '------------------------------------------------------------
            ' einfügen 1:n für WINTERVALLEGERAETE table
            '------------------------------------------------------------
            If (Not oW2A.W2IntervalleGeraete Is Nothing) Then
                bresult = insertW2IntervalleGeraete(oW2A.W2IntervalleGeraete)

            End If
        End If
        ' True only if the delete and every insert that was attempted succeeded. On False,
        ' whatever ran before stays in the database, including the removal of the old data.
        Return bresult
    End Function
End Class
