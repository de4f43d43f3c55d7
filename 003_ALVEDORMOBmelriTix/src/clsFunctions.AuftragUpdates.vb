' Writes single groups of fields of a MontAuftrag row back to an Access database through the Jet
' OLE DB provider. Every function except the last picks the database file from the order kind and
' the history flag, then builds an UPDATE that targets one row by its numeric ID. Text values are
' bound to positional placeholders, while numbers, flags, dates and some texts are written
' straight into the statement. Each call opens and closes its own connection and keeps no state,
' so the functions can be called in any order. Errors are shown in a message box and reported to
' the caller as False.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports C1.Win.C1FlexGrid

Partial Public Class clsFunctions

    ''' <summary>
    ''' Overwrites the nine address and contact columns of one order in a single statement. Returns
    ''' True when the statement ran without an exception. It also returns True when no row has this
    ''' ID, because the affected-row count from ExecuteNonQuery is not checked.
    ''' </summary>
    Public Shared Function updateAuftragAdresse(ByVal iAuftragsID As Integer, _
                                         ByVal sName As String, _
          ByVal sVorname As String, _
          ByVal sZusatz As String, _
          ByVal sStrasse As String, _
          ByVal sPLZ As String, _
          ByVal sOrt As String, _
          ByVal sKontakt1 As String, _
          ByVal sKontakt2 As String, _
          ByVal sKontakt3 As String, _
          ByVal iMontageauftragsART As Integer, _
          ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        ' The file is chosen in two steps. The order-kind check below overrides the default. For
        ' example, kind 4 with history 0 gives FileNamebnMOBAufmasse, and kind 2 with history 1
        ' gives FileNamebnMOBAuftraegeHistoryConst().
        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        ' Only exactly 1 selects the history file; 0, 2 or any other value keeps the current file.
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        ' Only kinds 3 and 4 switch to another file. Every other kind value stays on the order
        ' file chosen above, and in each branch the history flag is applied again.
        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        ' The folder and file name are joined with no separator in between, so Path2App_Data must
        ' already end with one. The connection is created here but only opened inside the Try
        ' below.
        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' OLE DB text commands bind "?" placeholders by position, not by name. The nine
        ' placeholders are filled in the order the parameters are added below, so reordering
        ' either list silently swaps columns.
        sCMD = sCMD & "Name = ?, " & _
          "Vorname = ?, " & _
          "Zusatz = ?, " & _
          "Strasse = ?, " & _
          "PLZ = ?, " & _
          "Ort = ?, " & _
          "Kontakt1 = ?, " & _
          "Kontakt2 = ?, " & _
          "Kontakt3 = ? "
        ' The ID is an Integer, so it is appended as plain digits and needs no quoting.
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        ' If(x, String.Empty) stores Nothing as an empty string rather than NULL. The
        ' "@Name"-style names are labels only; only the order of these calls matters.
        dbCommand.Parameters.AddWithValue("@Name", If(sName, String.Empty))
        dbCommand.Parameters.AddWithValue("@Vorname", If(sVorname, String.Empty))
        dbCommand.Parameters.AddWithValue("@Zusatz", If(sZusatz, String.Empty))
        dbCommand.Parameters.AddWithValue("@Strasse", If(sStrasse, String.Empty))
        dbCommand.Parameters.AddWithValue("@PLZ", If(sPLZ, String.Empty))
        dbCommand.Parameters.AddWithValue("@Ort", If(sOrt, String.Empty))
        dbCommand.Parameters.AddWithValue("@Kontakt1", If(sKontakt1, String.Empty))
        dbCommand.Parameters.AddWithValue("@Kontakt2", If(sKontakt2, String.Empty))
        dbCommand.Parameters.AddWithValue("@Kontakt3", If(sKontakt3, String.Empty))

        ' Opening inside the Try means a missing file or locked database is caught like an
        ' execution error. The Using block closes the connection after the statement runs.
        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            ' The full exception text, including the stack trace, is shown to the user, and the
            ' caller only learns of the failure through the False result.
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Overload that writes only AdrNrGes, picking the file the same way as the address overload
    ''' above.
    ''' </summary>
    Public Shared Function updateAuftragAdresse(ByVal iAuftragsID As Integer, _
                                         ByVal sAdrNrGes As String, _
          ByVal iMontageauftragsART As Integer, _
          ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        sCMD = sCMD & "AdrNrGes = ? "
        ' The placeholder text already ends with a space, so WHERE can follow directly.
        sCMD = sCMD & "WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        ' The only placeholder gets the only parameter; Nothing becomes an empty string.
        dbCommand.Parameters.AddWithValue("@AdrNrGes", If(sAdrNrGes, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Overwrites the six Rech-prefixed address columns. Unlike the address overload above, it has
    ''' no contact fields.
    ''' </summary>
    Public Shared Function updateAuftragRechAdresse(ByVal iAuftragsID As Integer, _
                                         ByVal sName As String, _
          ByVal sVorname As String, _
          ByVal sZusatz As String, _
          ByVal sStrasse As String, _
          ByVal sPLZ As String, _
          ByVal sOrt As String, _
          ByVal iMontageauftragsART As Integer, _
          ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        sCMD = sCMD & "RechName = ?, " & _
          "RechVorname = ?, " & _
          "RechZusatz = ?, " & _
          "RechStrasse = ?, " & _
          "RechPLZ = ?, " & _
          "RechOrt = ? "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        ' The parameters are added in the same order as the six placeholders: name, first name,
        ' addition, street, PLZ, place.
        dbCommand.Parameters.AddWithValue("@RechName", If(sName, String.Empty))
        dbCommand.Parameters.AddWithValue("@RechVorname", If(sVorname, String.Empty))
        dbCommand.Parameters.AddWithValue("@RechZusatz", If(sZusatz, String.Empty))
        dbCommand.Parameters.AddWithValue("@RechStrasse", If(sStrasse, String.Empty))
        dbCommand.Parameters.AddWithValue("@RechPLZ", If(sPLZ, String.Empty))
        dbCommand.Parameters.AddWithValue("@RechOrt", If(sOrt, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Overload that writes only RechAdrNrGes, choosing the file by the same kind and history
    ''' rules.
    ''' </summary>
    Public Shared Function updateAuftragRechAdresse(ByVal iAuftragsID As Integer, _
                                         ByVal sRechAdrNrGes As String, _
          ByVal iMontageauftragsART As Integer, _
          ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        sCMD = sCMD & "RechAdrNrGes = ? "
        sCMD = sCMD & "WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        dbCommand.Parameters.AddWithValue("@RechAdrNrGes", If(sRechAdrNrGes, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Stores the signer and the Zustellungsart code together in one UPDATE.
    ''' </summary>
    Public Shared Function updateAuftragAbschlussdetails(ByVal iAuftragsID As Integer, _
                                         ByVal iZustellArt As Integer, _
                                         ByVal sUnterzeichner As String, _
                                         ByVal iMontageauftragsART As Integer, _
                                         ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' Zustellungsart is an Integer written into the statement as digits, so only Unterzeichner
        ' uses a placeholder and exactly one parameter is added below.
        sCMD = sCMD & "Unterzeichner = ?, " & _
          "Zustellungsart = " & iZustellArt.ToString & " "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        dbCommand.Parameters.AddWithValue("@Unterzeichner", If(sUnterzeichner, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Sets the start and end columns of the appointment. Each one is written as a date literal, or
    ''' as NULL when its argument holds no date.
    ''' </summary>
    Public Shared Function updateAuftragTermin(ByVal iAuftragsID As Integer, _
                                    ByVal dtAuftragVon As DateTime, _
                                    ByVal dtAuftragBis As DateTime, _
                                   ByVal iMontageauftragsART As Integer, _
                                   ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' For a DateTime, Nothing is the default value DateTime.MinValue. Passing an uninitialised
        ' DateTime therefore clears the column to NULL instead of storing that minimum date.
        If dtAuftragVon <> Nothing Then
            ' Jet SQL delimits date literals with #. The fixed year-month-day order keeps the
            ' value independent of the machine's short date format. The trailing comma separates
            ' this assignment from TerminBis.
            sCMD = sCMD & "Termin = #" & dtAuftragVon.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            sCMD = sCMD & "Termin = " & "NULL" & ", "
        End If

        ' TerminBis is the last assignment, so both branches end with a space and no comma before
        ' WHERE.
        If dtAuftragBis <> Nothing Then
            sCMD = sCMD & "TerminBis = #" & dtAuftragBis.ToString("yyyy-MM-dd HH:mm:ss") & "# "
        Else
            sCMD = sCMD & "TerminBis = " & "NULL" & " "
        End If

        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        ' Both dates are part of the SQL text, so this command carries no parameters.
        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Stores the completion status, its extra text, the work done, and the planned hours and
    ''' description for a follow-up order in one UPDATE.
    ''' </summary>
    Public Shared Function updateAuftragSonstiges(ByVal iAuftragsID As Integer, _
                                                  ByVal iAuftrErledigt As Integer, _
                                                  ByVal sAuftrErledigtZusatz As String, _
                                                  ByVal sAuftrAusgefArb As String, _
                                                  ByVal iMontageauftragsART As Integer, _
                                                  ByVal iHistoryDaten As Integer, _
                                                  ByVal planstundenFolgeauftrag As Double, _
                                                  ByVal bemerkungFolgeauftrag As String) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' Only AuftrAusgefArb and FolgeauftragBeschreibung use placeholders; the other three
        ' values are written into the text. Apostrophes are removed from AuftrErledigtZusatz so it
        ' cannot end its quoted literal early. A Nothing value there throws before the Try, so the
        ' exception reaches the caller instead of the message box. The hours go through ToString,
        ' then any "." becomes ",": for example, 2.5 is stored as the text '2,5'.
        sCMD = sCMD & "AuftrErledigt = " & iAuftrErledigt.ToString & ", " & _
          "AuftrErledigtZusatz = '" & sAuftrErledigtZusatz.Replace("'", "") & "', " & _
          "AuftrAusgefArb = ?, " & _
          "FolgeauftragPlanstunden = '" & planstundenFolgeauftrag.ToString.Replace(".", ",") & "', " & _
          "FolgeauftragBeschreibung = ? "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        ' The two parameters are added in placeholder order, work done first and follow-up
        ' description second. The literal values written into the text take no placeholder
        ' positions.
        dbCommand.Parameters.AddWithValue("@AuftrAusgefArb", If(sAuftrAusgefArb, String.Empty))
        dbCommand.Parameters.AddWithValue("@FolgeauftragBeschreibung", If(bemerkungFolgeauftrag, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function


    ''' <summary>
    ''' Replaces the remark text of one order, with the file chosen by kind and history flag.
    ''' </summary>
    Public Shared Function updateAuftragBemerkung(ByVal iAuftragsID As Integer, _
                                     ByVal sBemerkung As String, _
                                     ByVal iMontageauftragsART As Integer, _
                                   ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' The remark goes into the SQL as a quoted literal with every apostrophe removed, so
        ' "it's" is stored as "its". Because Replace runs before the Try, a Nothing remark throws
        ' to the caller rather than returning False.
        sCMD = sCMD & "Bemerkung = '" & sBemerkung.Replace("'", "") & "' "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Replaces the info-for-fitter text of one order, with the file chosen by kind and history
    ''' flag.
    ''' </summary>
    Public Shared Function updateAuftragInfoFuerMonteur(ByVal iAuftragsID As Integer, _
                                                        ByVal sInfoFuerMonteur As String, _
                                                        ByVal iMontageauftragsART As Integer, _
                                                        ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' Same handling as the remark: apostrophes are dropped to keep the single-quoted literal
        ' intact, and Nothing raises before the Try.
        sCMD = sCMD & "InfoFuerMonteur = '" & sInfoFuerMonteur.Replace("'", "") & "' "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Sets the AmpelKennzeichenMobMonteur flag of one order.
    ''' </summary>
    Public Shared Function updateAuftragAmpelkennzeichen(ByVal iAuftragsID As Integer, _
                                     ByVal bAKZ As Boolean, _
                                     ByVal iMontageauftragsART As Integer, _
                                   ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' Boolean.ToString yields True or False, which Jet SQL reads as its boolean keywords, so
        ' no quoting or parameter is needed.
        sCMD = sCMD & "AmpelKennzeichenMobMonteur = " & bAKZ.ToString & " "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Links an order to a TerminID by writing the given number as-is. Zero and negative values are
    ''' written like any other.
    ''' </summary>
    Public Shared Function updateAuftragTerminVerknuepfung(ByVal iAuftragsID As Integer, _
                                     ByVal iTerminID As Integer, _
                                     ByVal iMontageauftragsART As Integer, _
                                   ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' An Integer literal needs no quotes, so this statement has no placeholders.
        sCMD = sCMD & "TerminID = " & iTerminID.ToString & " "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Stores a MontJournID on the order, written as an integer literal just like TerminID above.
    ''' </summary>
    Public Shared Function updateAuftragMontJournID(ByVal iAuftragsID As Integer, _
                                     ByVal iMontJournID As Integer, _
                                     ByVal iMontageauftragsART As Integer, _
                                   ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        sCMD = sCMD & "MontJournID = " & iMontJournID.ToString & " "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Stores the WAnlagenNr text of one order.
    ''' </summary>
    Public Shared Function updateAuftragWAnlagenNr(ByVal iAuftragsID As Integer, _
                                     ByVal sWAnlagenNr As String, _
                                     ByVal iMontageauftragsART As Integer, _
                                   ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        ' The number is text, so it goes through a placeholder rather than into the statement;
        ' Nothing is stored as an empty string.
        sCMD = sCMD & "WAnlagenNr = ? "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        dbCommand.Parameters.AddWithValue("@WAnlagenNr", If(sWAnlagenNr, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Stores the numeric Anlagenart code of one order, written as an integer literal.
    ''' </summary>
    Public Shared Function updateAuftragWAnlagenArt(ByVal iAuftragsID As Integer, _
                                               ByVal iAnlagenArt As Integer, _
                                               ByVal iMontageauftragsART As Integer, _
                                             ByVal iHistoryDaten As Integer) As Boolean

        Dim bOK As Boolean = True

        Dim sDBName As String
        sDBName = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            sDBName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sDBName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sDBName = FileNamebnMOBAufmasseHistory
        End If

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        Dim sCMD As String = "UPDATE MontAuftrag SET "

        sCMD = sCMD & "Anlagenart = " & iAnlagenArt.ToString & " "
        sCMD = sCMD & " WHERE ID = " & iAuftragsID.ToString

        dbCommand = New OleDbCommand(sCMD, dbConnection)

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Sets mobBedarfsmeldung on every row whose Montageauftragsnummer matches the given text. It
    ''' returns True when the statement runs, whether one, several or no rows matched.
    ''' </summary>
    Public Shared Function updateAuftragMobBedarfsmeldung(ByVal montageauftragsnummer As String, ByVal mobBedarfsmeldung As Integer) As Boolean

        Dim bOK As Boolean = True

        ' There is no order-kind or history argument here, so this always writes to the current
        ' order file and never to the history, Tagesberichte or Aufmasse files.
        Dim sDBName As String = FileNamebnMOBAuftraege

        Dim dbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sDBName)
        Dim dbCommand As OleDbCommand
        ' The flag value is formatted into the text as digits. Matching uses LIKE with a
        ' placeholder, so wildcard characters in the given number widen the match, and a number
        ' without them matches equal values only.
        Dim sCMD As String = String.Format("UPDATE MontAuftrag SET mobBedarfsmeldung = {0} WHERE Montageauftragsnummer LIKE ?", mobBedarfsmeldung)

        dbCommand = New OleDbCommand(sCMD, dbConnection)
        ' The single parameter fills the LIKE placeholder. Nothing becomes an empty string, which
        ' matches only rows whose number is empty.
        dbCommand.Parameters.AddWithValue("@Montageauftragsnummer", If(montageauftragsnummer, String.Empty))

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using

        Catch e As Exception
            MessageBox.Show(e.ToString)
            bOK = False
        End Try

        Return bOK
    End Function

End Class
