' Reads and writes project positions and project addresses, each project living in its own Jet
' database file whose name is built from Path2App_Data, the project number passed through
' ReplaceStringFileSafe, and ".mdb". The two read methods run a parameterised query, map every row
' to an object while skipping DBNull columns, and on an error show a message box but still return
' what was collected so far. The two insert methods load one row only to obtain the table schema,
' let an OleDbCommandBuilder generate the INSERT, add the new rows and push them with a single
' Update. Every call opens and closes its own connection, so no order of calls is required between
' them.
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Environment

Partial Public Class clsFunctions

#Region "Projekte"
    ''' <summary>
    ''' Returns the positions of one project that either have PosSaKZ equal to 'T' or whose
    ''' PosText1, PosText2 and, when bInclArtNr is True, PosArtNr contain sSuchString, sorted by
    ''' PosKey. Rows with PosSaKZ 'T' come back whatever the search string is.
    ''' </summary>
    Public Shared Function getProjektPositionenSucheMitTitel(sProjNr As String, sSuchString As String, bInclArtNr As Boolean) As cls_Positionen

        ' Created before any database access so that on an error or an empty result the caller
        ' gets an empty container rather than Nothing.
        Dim oPositionen As cls_Positionen = New cls_Positionen(cls_Positionen.enPosArt.Projekt)

        ' Same file naming as the other three methods, so all of them read and write the same
        ' per-project database.
        Dim connectionpos As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim commandpos As OleDb.OleDbCommand
        Dim readerpos As OleDb.OleDbDataReader

        ' The WHERE clause reads PosProj = ? AND ((PosSaKZ = 'T') OR (PosText1 LIKE ? OR PosText2
        ' LIKE ? [OR PosArtNr LIKE ?])). The inner group is left open here and closed together
        ' with the outer group further down, so the optional clause must be appended before that.
        Dim strSql As String = "SELECT Positionen.* FROM Positionen WHERE Positionen.PosProj = ?  AND ((Positionen.PosSaKZ = 'T') " &
            " OR (Positionen.PosText1 LIKE ? OR Positionen.PosText2 LIKE ? "
        If bInclArtNr = True Then
            strSql &= " OR Positionen.PosArtNr LIKE ? "
        End If
        ' The two closing brackets close both the text group and the outer OR group opened above.
        strSql &= " )) ORDER BY Positionen.PosKey ASC"

        ' OleDb binds "?" placeholders by position, not by name, so the parameters must be added
        ' in exactly the order the placeholders appear in strSql.
        commandpos = New OleDb.OleDbCommand(strSql, connectionpos)
        ' A Nothing project number is sent as an empty string instead of an unset parameter value.
        commandpos.Parameters.AddWithValue("@PosProj", If(sProjNr, String.Empty))
        ' The search text is wrapped in "%" for a contains-match, e.g. "Rohr" becomes "%Rohr%" and
        ' matches "Kupferrohr 15mm". An empty search string gives "%%", which matches every
        ' non-null text, so all positions of the project are returned.
        commandpos.Parameters.AddWithValue("@PosText1", "%" & sSuchString & "%")
        commandpos.Parameters.AddWithValue("@PosText2", "%" & sSuchString & "%")
        If bInclArtNr = True Then
            ' Added only together with the PosArtNr clause, keeping the parameter count equal to
            ' the placeholder count.
            commandpos.Parameters.AddWithValue("@PosArtNr", "%" & sSuchString & "%")
        End If

        Try
            connectionpos.Open()
            ' The Using block closes the connection when reading ends, both on success and when an
            ' exception is thrown inside it.
            Using connectionpos
                readerpos = commandpos.ExecuteReader()
                ' hier werden die Positionen abgerufen
                If readerpos.HasRows Then
                    ' Each row becomes one cls_Position appended to the container in PosKey order.
                    Do While readerpos.Read()

                        Dim oPos As cls_Position = New cls_Position(cls_Position.enPosArt.Projekt)

                        ' Every column is checked for DBNull first; on DBNull the assignment is
                        ' skipped and the property keeps whatever the cls_Position constructor
                        ' gave it.
                        If Not readerpos("PosKey") Is DBNull.Value Then oPos.PosKey = readerpos("PosKey").ToString
                        ' Numeric columns are turned into text and parsed back with the current
                        ' culture, so formatting and parsing match. If the text does not parse,
                        ' TryParse writes 0 into the property rather than leaving the old value.
                        If Not readerpos("PosSaNT") Is DBNull.Value Then Integer.TryParse(readerpos("PosSaNT").ToString, oPos.PosSaNT)
                        If Not readerpos("PosMenge") Is DBNull.Value Then Double.TryParse(readerpos("PosMenge").ToString, oPos.PosMenge)
                        If Not readerpos("PosAufmMenge") Is DBNull.Value Then Double.TryParse(readerpos("PosAufmMenge").ToString, oPos.PosAufmMenge)
                        If Not readerpos("PosPEinh") Is DBNull.Value Then Double.TryParse(readerpos("PosPEinh").ToString, oPos.PosPEinh)
                        If Not readerpos("PosMatM") Is DBNull.Value Then Double.TryParse(readerpos("PosMatM").ToString, oPos.PosMatM)
                        If Not readerpos("PosMatZ") Is DBNull.Value Then Double.TryParse(readerpos("PosMatZ").ToString, oPos.PosMatZ)
                        If Not readerpos("PosMat") Is DBNull.Value Then Double.TryParse(readerpos("PosMat").ToString, oPos.PosMat)
                        If Not readerpos("PosZubM") Is DBNull.Value Then Double.TryParse(readerpos("PosZubM").ToString, oPos.PosZubM)
                        If Not readerpos("PosZubZ") Is DBNull.Value Then Double.TryParse(readerpos("PosZubZ").ToString, oPos.PosZubZ)
                        If Not readerpos("PosZub") Is DBNull.Value Then Double.TryParse(readerpos("PosZub").ToString, oPos.PosZub)
                        If Not readerpos("PosLohnW") Is DBNull.Value Then Double.TryParse(readerpos("PosLohnW").ToString, oPos.PosLohnW)
                        If Not readerpos("PosLohnB") Is DBNull.Value Then Double.TryParse(readerpos("PosLohnB").ToString, oPos.PosLohnB)
                        If Not readerpos("PosLohnM") Is DBNull.Value Then Double.TryParse(readerpos("PosLohnM").ToString, oPos.PosLohnM)
                        If Not readerpos("PosLohn") Is DBNull.Value Then Double.TryParse(readerpos("PosLohn").ToString, oPos.PosLohn)
                        If Not readerpos("PosEP") Is DBNull.Value Then Double.TryParse(readerpos("PosEP").ToString, oPos.PosEP)
                        If Not readerpos("PosGP") Is DBNull.Value Then Double.TryParse(readerpos("PosGP").ToString, oPos.PosGP)
                        If Not readerpos("PosAZtBNetto") Is DBNull.Value Then Double.TryParse(readerpos("PosAZtBNetto").ToString, oPos.PosAZtBNetto)
                        If Not readerpos("PosAZtWNetto") Is DBNull.Value Then Double.TryParse(readerpos("PosAZtWNetto").ToString, oPos.PosAZtWNetto)
                        If Not readerpos("PosKoArt") Is DBNull.Value Then Integer.TryParse(readerpos("PosKoArt").ToString, oPos.PosKoArt)

                        If Not readerpos("PosNMatM") Is DBNull.Value Then Double.TryParse(readerpos("PosNMatM").ToString, oPos.PosNMatM)
                        If Not readerpos("PosNMatZ") Is DBNull.Value Then Double.TryParse(readerpos("PosNMatZ").ToString, oPos.PosNMatZ)
                        If Not readerpos("PosNMat") Is DBNull.Value Then Double.TryParse(readerpos("PosNMat").ToString, oPos.PosNMat)
                        If Not readerpos("PosNZubM") Is DBNull.Value Then Double.TryParse(readerpos("PosNZubM").ToString, oPos.PosNZubM)
                        If Not readerpos("PosNZubZ") Is DBNull.Value Then Double.TryParse(readerpos("PosNZubZ").ToString, oPos.PosNZubZ)
                        If Not readerpos("PosNZub") Is DBNull.Value Then Double.TryParse(readerpos("PosNZub").ToString, oPos.PosNZub)

                        If Not readerpos("PosVK1") Is DBNull.Value Then Double.TryParse(readerpos("PosVK1").ToString, oPos.PosVK1)
                        If Not readerpos("PosVK2") Is DBNull.Value Then Double.TryParse(readerpos("PosVK2").ToString, oPos.PosVK2)
                        If Not readerpos("PosVK3") Is DBNull.Value Then Double.TryParse(readerpos("PosVK3").ToString, oPos.PosVK3)
                        If Not readerpos("PosBrutto") Is DBNull.Value Then Double.TryParse(readerpos("PosBrutto").ToString, oPos.PosBrutto)
                        If Not readerpos("PosAZtW") Is DBNull.Value Then Double.TryParse(readerpos("PosAZtW").ToString, oPos.PosAZtW)
                        If Not readerpos("PosAZtB") Is DBNull.Value Then Double.TryParse(readerpos("PosAZtB").ToString, oPos.PosAZtB)
                        If Not readerpos("PosAZt") Is DBNull.Value Then Double.TryParse(readerpos("PosAZt").ToString, oPos.PosAZt)
                        If Not readerpos("PosMwst") Is DBNull.Value Then Double.TryParse(readerpos("PosMwst").ToString, oPos.PosMwst)
                        ' Dates take the same text round trip; a value that fails to parse leaves
                        ' the property at Date.MinValue.
                        If Not readerpos("PosDatErfas") Is DBNull.Value Then Date.TryParse(readerpos("PosDatErfas").ToString, oPos.PosDatErfas)
                        If Not readerpos("PosDatAend") Is DBNull.Value Then Date.TryParse(readerpos("PosDatAend").ToString, oPos.PosDatAend)
                        If Not readerpos("PosDatKalk") Is DBNull.Value Then Date.TryParse(readerpos("PosDatKalk").ToString, oPos.PosDatKalk)

                        If Not readerpos("PosProj") Is DBNull.Value Then oPos.PosProj = readerpos("PosProj").ToString
                        If Not readerpos("PosTitel") Is DBNull.Value Then oPos.PosTitel = readerpos("PosTitel").ToString
                        If Not readerpos("PosNr") Is DBNull.Value Then oPos.PosNr = readerpos("PosNr").ToString
                        If Not readerpos("PosUNr") Is DBNull.Value Then oPos.PosUNr = readerpos("PosUNr").ToString
                        If Not readerpos("PosSaKZ") Is DBNull.Value Then oPos.PosSaKZ = readerpos("PosSaKZ").ToString
                        If Not readerpos("PosSaSZ") Is DBNull.Value Then oPos.PosSaSZ = readerpos("PosSaSZ").ToString
                        If Not readerpos("PosTexKZ") Is DBNull.Value Then oPos.PosTexKZ = readerpos("PosTexKZ").ToString
                        If Not readerpos("PosArtNr") Is DBNull.Value Then oPos.PosArtNr = readerpos("PosArtNr").ToString
                        If Not readerpos("PosEinh") Is DBNull.Value Then oPos.PosEinh = readerpos("PosEinh").ToString
                        If Not readerpos("PosText1") Is DBNull.Value Then oPos.PosText1 = readerpos("PosText1").ToString
                        If Not readerpos("PosText2") Is DBNull.Value Then oPos.PosText2 = readerpos("PosText2").ToString
                        If Not readerpos("PosLText") Is DBNull.Value Then oPos.PosLText = readerpos("PosLText").ToString
                        If Not readerpos("PosZTab") Is DBNull.Value Then oPos.PosZTab = readerpos("PosZTab").ToString
                        If Not readerpos("PosAZtEH") Is DBNull.Value Then oPos.PosAZtEH = readerpos("PosAZtEH").ToString
                        If Not readerpos("PosKalkMerk") Is DBNull.Value Then oPos.PosKalkMerk = readerpos("PosKalkMerk").ToString
                        If Not readerpos("PosVonErfas") Is DBNull.Value Then oPos.PosVonErfas = readerpos("PosVonErfas").ToString
                        If Not readerpos("PosVonAend") Is DBNull.Value Then oPos.PosVonAend = readerpos("PosVonAend").ToString
                        If Not readerpos("PosVerarb") Is DBNull.Value Then oPos.PosVerarb = readerpos("PosVerarb").ToString
                        ' BruttoByIncl is stored in a Double property even though its name
                        ' suggests a flag.
                        If Not readerpos("BruttoByIncl") Is DBNull.Value Then Double.TryParse(readerpos("BruttoByIncl").ToString, oPos.BruttoByIncl)
                        If Not readerpos("CheckDate") Is DBNull.Value Then Date.TryParse(readerpos("CheckDate").ToString, oPos.CheckDate)
                        If Not readerpos("LvSeite") Is DBNull.Value Then Integer.TryParse(readerpos("LvSeite").ToString, oPos.LvSeite)
                        If Not readerpos("PosZsKZ") Is DBNull.Value Then oPos.PosZsKZ = readerpos("PosZsKZ").ToString
                        ' Boolean.TryParse accepts only the texts True or False (any case); any
                        ' other text, such as "1" or "-1", yields False.
                        If Not readerpos("UPosDrucken") Is DBNull.Value Then Boolean.TryParse(readerpos("UPosDrucken").ToString, oPos.UPosDrucken)
                        If Not readerpos("PosNachlass") Is DBNull.Value Then Double.TryParse(readerpos("PosNachlass").ToString, oPos.PosNachlass)
                        If Not readerpos("DelNotiz") Is DBNull.Value Then Double.TryParse(readerpos("DelNotiz").ToString, oPos.DelNotiz)
                        If Not readerpos("LtDrucken") Is DBNull.Value Then Boolean.TryParse(readerpos("LtDrucken").ToString, oPos.LtDrucken)
                        If Not readerpos("PosInfo") Is DBNull.Value Then oPos.PosInfo = readerpos("PosInfo").ToString

                        ' oPositionen is the container's inner list; the container itself only
                        ' wraps it together with its enPosArt kind.
                        oPositionen.oPositionen.Add(oPos)

                    Loop
                End If 'check of Rows>0
            End Using
        Catch ex As Exception

            ' Only ex.Message is shown; the method does not rethrow, so the caller cannot tell a
            ' failed read from a short result except by the message box.
            MessageBox.Show("Fehler beim Zugriff auf die Positionen des Projektes. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        getProjektPositionenSucheMitTitel = oPositionen
    End Function
    ''' <summary>
    ''' Appends every given position as a new row to the Positionen table of the project database
    ''' and returns True, or False after showing the exception. Nothing is updated or deleted; the
    ''' caller must supply the PosKey values.
    ''' </summary>
    Public Shared Function insertProjektPositionen(sProjNr As String, lPositionen As List(Of cls_Position)) As Boolean
        insertProjektPositionen = True

        Dim connectionadr As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim dtsAdr As New DataSet
        ' The single row is fetched only so that Fill creates a table with the right columns and
        ' the adapter has a one-table SELECT to derive commands from. That row stays unchanged, so
        ' Update writes only the rows added below.
        Dim sqlstr As String = "SELECT TOP 1 Positionen.* FROM Positionen"
        Dim dadapterAdressen As OleDb.OleDbDataAdapter
        Dim dcmdbAdressen As OleDb.OleDbCommandBuilder
        Dim drowAdressen As DataRow

        Try
            connectionadr.Open()
            Using connectionadr

                dadapterAdressen = New OleDb.OleDbDataAdapter(sqlstr, connectionadr)
                dadapterAdressen.Fill(dtsAdr)
                ' The builder is never referenced again but must exist: it attaches to the adapter
                ' so Update can generate the INSERT command; without it Update throws because no
                ' InsertCommand is set.
                dcmdbAdressen = New OleDb.OleDbCommandBuilder(dadapterAdressen)

                For Each oPos As cls_Position In lPositionen

                    ' PosEinh is cut to four characters, e.g. "Stunde" becomes "Stun". The cut is
                    ' written back to the caller's object, so the list passed in is changed too. A
                    ' Nothing PosEinh throws here, ending in the Catch with False and no rows
                    ' written.
                    If (oPos.PosEinh.Length > 4) Then
                        oPos.PosEinh = oPos.PosEinh.Substring(0, 4)
                    End If

                    ' NewRow gives a detached row with the table's columns; it only counts for
                    ' Update once Rows.Add marks it as Added.
                    drowAdressen = dtsAdr.Tables(0).NewRow
                    ' Values are copied one to one from the object; any column not listed here is
                    ' left to the database default.
                    drowAdressen("PosKey") = oPos.PosKey
                    drowAdressen("PosSaNT") = oPos.PosSaNT
                    drowAdressen("PosMenge") = oPos.PosMenge
                    drowAdressen("PosAufmMenge") = oPos.PosAufmMenge
                    drowAdressen("PosPEinh") = oPos.PosPEinh
                    drowAdressen("PosMatM") = oPos.PosMatM
                    drowAdressen("PosMatZ") = oPos.PosMatZ
                    drowAdressen("PosMat") = oPos.PosMat
                    drowAdressen("PosZubM") = oPos.PosZubM
                    drowAdressen("PosZubZ") = oPos.PosZubZ
                    drowAdressen("PosZub") = oPos.PosZub
                    drowAdressen("PosLohnW") = oPos.PosLohnW
                    drowAdressen("PosLohnB") = oPos.PosLohnB
                    drowAdressen("PosLohnM") = oPos.PosLohnM
                    drowAdressen("PosLohn") = oPos.PosLohn
                    drowAdressen("PosEP") = oPos.PosEP
                    drowAdressen("PosGP") = oPos.PosGP
                    drowAdressen("PosAZtBNetto") = oPos.PosAZtBNetto
                    drowAdressen("PosAZtWNetto") = oPos.PosAZtWNetto
                    drowAdressen("PosKoArt") = oPos.PosKoArt

                    drowAdressen("PosNMatM") = oPos.PosNMatM
                    drowAdressen("PosNMatZ") = oPos.PosNMatZ
                    drowAdressen("PosNMat") = oPos.PosNMat
                    drowAdressen("PosNZubM") = oPos.PosNZubM
                    drowAdressen("PosNZubZ") = oPos.PosNZubZ
                    drowAdressen("PosNZub") = oPos.PosNZub

                    drowAdressen("PosVK1") = oPos.PosVK1
                    drowAdressen("PosVK2") = oPos.PosVK2
                    drowAdressen("PosVK3") = oPos.PosVK3
                    drowAdressen("PosBrutto") = oPos.PosBrutto
                    drowAdressen("PosAZtW") = oPos.PosAZtW
                    drowAdressen("PosAZtB") = oPos.PosAZtB
                    drowAdressen("PosAZt") = oPos.PosAZt
                    drowAdressen("PosMwst") = oPos.PosMwst
                    ' Dates are written as they stand, so a position whose dates were never set
                    ' sends Date.MinValue.
                    drowAdressen("PosDatErfas") = oPos.PosDatErfas
                    drowAdressen("PosDatAend") = oPos.PosDatAend
                    drowAdressen("PosDatKalk") = oPos.PosDatKalk

                    drowAdressen("PosProj") = oPos.PosProj
                    drowAdressen("PosTitel") = oPos.PosTitel
                    drowAdressen("PosNr") = oPos.PosNr
                    drowAdressen("PosUNr") = oPos.PosUNr
                    drowAdressen("PosSaKZ") = oPos.PosSaKZ
                    drowAdressen("PosSaSZ") = oPos.PosSaSZ
                    drowAdressen("PosZsKZ") = oPos.PosZsKZ
                    drowAdressen("PosTexKZ") = oPos.PosTexKZ
                    drowAdressen("PosArtNr") = oPos.PosArtNr
                    drowAdressen("PosEinh") = oPos.PosEinh
                    drowAdressen("PosText1") = oPos.PosText1
                    drowAdressen("PosText2") = oPos.PosText2
                    drowAdressen("PosLText") = oPos.PosLText
                    drowAdressen("PosZTab") = oPos.PosZTab
                    drowAdressen("PosAZtEH") = oPos.PosAZtEH
                    drowAdressen("PosKalkMerk") = oPos.PosKalkMerk
                    drowAdressen("PosVonErfas") = oPos.PosVonErfas
                    drowAdressen("PosVonAend") = oPos.PosVonAend
                    drowAdressen("PosVerarb") = oPos.PosVerarb
                    drowAdressen("BruttoByIncl") = oPos.BruttoByIncl
                    drowAdressen("CheckDate") = oPos.CheckDate
                    drowAdressen("LvSeite") = oPos.LvSeite
                    drowAdressen("UPosDrucken") = oPos.UPosDrucken
                    drowAdressen("PosNachlass") = oPos.PosNachlass
                    drowAdressen("DelNotiz") = oPos.DelNotiz
                    drowAdressen("LtDrucken") = oPos.LtDrucken
                    drowAdressen("PosInfo") = oPos.PosInfo

                    ' Rows accumulate in memory; nothing reaches the database until Update below.
                    dtsAdr.Tables(0).Rows.Add(drowAdressen)

                Next
                ' Update sends one INSERT per added row in list order. If one fails, e.g. on a
                ' duplicate key, it stops there and the Catch returns False, while rows inserted
                ' before it stay in the database because no transaction wraps the loop.
                dadapterAdressen.Update(dtsAdr)

            End Using
        Catch ex As Exception
            ' Unlike the read methods, the full exception text including the stack trace is shown.
            MessageBox.Show(ex.ToString)
            insertProjektPositionen = False
        End Try

    End Function

    ''' <summary>
    ''' Returns all additional addresses stored for the project, sorted by Bemerkung; on an error
    ''' the list holds only the rows read before it.
    ''' </summary>
    Public Shared Function getProjektAdressen(ByVal sProjNr As String) As List(Of cls_ProjektAdresse)

        Dim lAdressen As List(Of cls_ProjektAdresse) = New List(Of cls_ProjektAdresse)

        Dim connectionadr As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim commandadr As OleDb.OleDbCommand
        Dim readeradr As OleDb.OleDbDataReader
        commandadr = New OleDb.OleDbCommand("SELECT ProjektAdressen.* FROM ProjektAdressen WHERE ProjNr = ? ORDER BY Bemerkung ASC", connectionadr)
        ' Same guard as in the position search: Nothing becomes an empty string parameter.
        commandadr.Parameters.AddWithValue("@ProjNr", If(sProjNr, String.Empty))

        Try
            connectionadr.Open()
            Using connectionadr
                readeradr = commandadr.ExecuteReader()
                ' hier werden die Adressen abgerufen
                If readeradr.HasRows Then
                    Do While readeradr.Read()
                        Dim oAdr As cls_ProjektAdresse = New cls_ProjektAdresse
                        ' AdressId is parsed without a DBNull check, so a null or non-numeric id
                        ' throws, jumps to the Catch and ends the loop early.
                        oAdr.AdressId = Integer.Parse(readeradr("AdressId").ToString)
                        ' The raw column value is assigned directly and converted to the
                        ' property's type at run time, unlike the ToString and TryParse pattern
                        ' used for positions.
                        If Not readeradr("ProjNr") Is DBNull.Value Then oAdr.ProjNr = readeradr("ProjNr")
                        If Not readeradr("AdrNrGes") Is DBNull.Value Then oAdr.AdrNrGes = readeradr("AdrNrGes")
                        If Not readeradr("Bemerkung") Is DBNull.Value Then oAdr.Bemerkung = readeradr("Bemerkung")

                        lAdressen.Add(oAdr)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' Errors are reported to the user and swallowed; the partly filled list is still
            ' returned below.
            MessageBox.Show("Fehler beim Zugriff auf die Projekt-Zusatzadressen. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        getProjektAdressen = lAdressen
    End Function

    ''' <summary>
    ''' Appends the given addresses as new rows to ProjektAdressen and returns True, or False after
    ''' showing the exception. The same schema-then-Update pattern as insertProjektPositionen is
    ''' used.
    ''' </summary>
    Public Shared Function insertProjektAdressen(sProjNr As String, lAdressen As List(Of cls_ProjektAdresse)) As Boolean
        insertProjektAdressen = True

        Dim connectionadr As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + ReplaceStringFileSafe(sProjNr) & ".mdb")
        Dim dtsAdr As New DataSet
        ' Loads one row only for the schema and for the SELECT the command builder derives the
        ' INSERT from.
        Dim sqlstr As String = "SELECT TOP 1 ProjektAdressen.* FROM ProjektAdressen"
        Dim dadapterAdressen As OleDb.OleDbDataAdapter
        Dim dcmdbAdressen As OleDb.OleDbCommandBuilder
        Dim drowAdressen As DataRow

        Try
            connectionadr.Open()
            Using connectionadr

                dadapterAdressen = New OleDb.OleDbDataAdapter(sqlstr, connectionadr)
                dadapterAdressen.Fill(dtsAdr)
                ' Needed solely for its side effect on the adapter: it supplies the INSERT command
                ' that Update uses.
                dcmdbAdressen = New OleDb.OleDbCommandBuilder(dadapterAdressen)

                For Each oAdr As cls_ProjektAdresse In lAdressen
                    drowAdressen = dtsAdr.Tables(0).NewRow
                    ' AdressId is taken from the object, so the stored id is whatever the caller
                    ' set, including 0 for an object that never received one.
                    drowAdressen("AdressId") = oAdr.AdressId
                    drowAdressen("ProjNr") = oAdr.ProjNr
                    drowAdressen("AdrNrGes") = oAdr.AdrNrGes
                    drowAdressen("Bemerkung") = oAdr.Bemerkung

                    dtsAdr.Tables(0).Rows.Add(drowAdressen)
                Next
                ' Inserts the added rows in list order; a failure stops the remaining inserts
                ' while earlier ones stay written.
                dadapterAdressen.Update(dtsAdr)

            End Using
        Catch ex As Exception
            ' Shows the full exception and reports the failure through the False return value.
            MessageBox.Show(ex.ToString)
            insertProjektAdressen = False
        End Try

    End Function

#End Region
End Class
