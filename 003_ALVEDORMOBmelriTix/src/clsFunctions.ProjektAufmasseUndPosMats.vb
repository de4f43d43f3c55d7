' Reads and writes rows of the Aufmass and PosMat tables of one project, where each project has
' its own Access database file opened through the Jet OLE DB provider. Every method builds its own
' connection from Path2App_Data, the result of ReplaceStringFileSafe for the project number and
' ".mdb", opens it, and lets a Using block close it, so calls share no connection state. The
' readers copy each column into a property of cls_ProjektAufmass, cls_ProjektAufmassZusatzinfo or
' cls_ProjektPosMat and skip DBNull, so the object's default value stays in place. The writers
' fill a DataSet from the target table to get its schema, append new rows, and let an
' OleDbCommandBuilder supply the INSERT statements for the adapter's Update. Errors raised inside
' the Try blocks do not reach the caller: each method shows a MessageBox and returns what it has
' built so far, or False for the inserts.
Imports ALVEDOR.MOB.melriTix.clsMOBProjekt

Partial Public Class clsFunctions

    ''' <summary>
    ''' Liest die Projekt-Aufmasse ein
    ''' </summary>
    Public Shared Function getProjektAufmasse(ByVal sProjNr As String) As cls_ProjektAufmasse

        ' The container is created with the ProjektUebertragen origin and is returned in every
        ' case, including no rows and a caught error, so callers always receive an object and
        ' never Nothing.
        Dim cls_PA As New cls_ProjektAufmasse(cls_ProjektAufmasse.enProjektAufmassHerkunft.ProjektUebertragen)
        ' Rows are collected here first and are handed to the container only after the loop has
        ' finished.
        Dim lProjAufmass As New List(Of cls_ProjektAufmass)

        '---------------------------------------------------------
        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjAufM As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; " & _
            "Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        '---------------------------------------------------------
        Dim sCmdPath As String = "SELECT Aufmass.* " & _
                                 "FROM Aufmass " & _
                                 "WHERE Aufmass.ProjektNr = ? " & _
                                 "ORDER BY Aufmass.Nummer ASC, Aufmass.Blatt ASC, Aufmass.ZwBlatt ASC, Aufmass.AufmassKey ASC"
        ' OLE DB placeholders are positional: each '?' takes the next parameter in the order it
        ' was added, and the "@..." names only label them.
        Dim cmdProjAufMInfos As New OleDb.OleDbCommand(sCmdPath, conProjAufM)
        ' A Nothing project number is sent as an empty string, so the query looks for rows with an
        ' empty ProjektNr and the parameter always has a value.
        cmdProjAufMInfos.Parameters.AddWithValue("@ProjektNr", If(sProjNr, String.Empty))
        Dim datr_ProjAufM As OleDb.OleDbDataReader


        ' The connection is opened inside the Try, so a missing or locked project file ends in the
        ' message below and the method still returns the empty container.
        Try
            conProjAufM.Open()
            Using conProjAufM
                datr_ProjAufM = cmdProjAufMInfos.ExecuteReader()

                ' With no matching rows the loop is skipped and oAufmasszeilen is never assigned
                ' here, so it keeps whatever the cls_ProjektAufmasse constructor set.
                If datr_ProjAufM.HasRows = True Then
                    While datr_ProjAufM.Read
                        Dim objAufmass As New cls_ProjektAufmass
                        ' Each column is copied only when it is not DBNull, so a NULL in the
                        ' database leaves the property at its default, for example Nothing for
                        ' strings and 0 for numbers.
                        If Not datr_ProjAufM("AufmassKey") Is System.DBNull.Value Then
                            objAufmass.AufmassKey = datr_ProjAufM("AufmassKey").ToString
                        End If
                        If Not datr_ProjAufM("ProjektNr") Is System.DBNull.Value Then
                            objAufmass.ProjektNr = datr_ProjAufM("ProjektNr").ToString
                        End If
                        If Not datr_ProjAufM("Nummer") Is System.DBNull.Value Then
                            ' The property is passed ByRef to TryParse, so VB writes the parse
                            ' result back, and a failed parse sets it to 0. For example, a stored
                            ' 3 gives "3" and then 3, while a stored 3.5 shown as "3,5" under
                            ' German culture fails and gives 0.
                            Int32.TryParse(datr_ProjAufM("Nummer").ToString, objAufmass.Nummer)
                        End If
                        If Not datr_ProjAufM("Blatt") Is System.DBNull.Value Then
                            Int32.TryParse(datr_ProjAufM("Blatt").ToString, objAufmass.Blatt)
                        End If
                        If Not datr_ProjAufM("ZwBlatt") Is System.DBNull.Value Then
                            Int32.TryParse(datr_ProjAufM("ZwBlatt").ToString, objAufmass.ZwBlatt)
                        End If
                        If Not datr_ProjAufM("Menge") Is System.DBNull.Value Then
                            ' ToString and TryParse both use the current culture, so the value
                            ' survives the round trip. For example, 2.5 becomes "2,5" under a
                            ' German culture and parses back to 2.5.
                            Double.TryParse(datr_ProjAufM("Menge").ToString, objAufmass.Menge)
                        End If
                        If Not datr_ProjAufM("Ergebnis") Is System.DBNull.Value Then
                            Double.TryParse(datr_ProjAufM("Ergebnis").ToString, objAufmass.Ergebnis)
                        End If
                        If Not datr_ProjAufM("ErstDatum") Is System.DBNull.Value Then
                            ' The default DateTime text drops milliseconds, so a value read this
                            ' way is precise only to the second, and a failed parse leaves
                            ' DateTime.MinValue.
                            DateTime.TryParse(datr_ProjAufM("ErstDatum").ToString, objAufmass.ErstDatum)
                        End If
                        If Not datr_ProjAufM("AendDatum") Is System.DBNull.Value Then
                            DateTime.TryParse(datr_ProjAufM("AendDatum").ToString, objAufmass.AendDatum)
                        End If
                        If Not datr_ProjAufM("Summe") Is System.DBNull.Value Then
                            Double.TryParse(datr_ProjAufM("Summe").ToString, objAufmass.Summe)
                        End If
                        If Not datr_ProjAufM("PosKey") Is System.DBNull.Value Then
                            objAufmass.PosKey = datr_ProjAufM("PosKey").ToString
                        End If
                        If Not datr_ProjAufM("Zeile") Is System.DBNull.Value Then
                            objAufmass.Zeile = datr_ProjAufM("Zeile").ToString
                        End If
                        If Not datr_ProjAufM("HeaderMK") Is System.DBNull.Value Then
                            objAufmass.HeaderMK = datr_ProjAufM("HeaderMK").ToString
                        End If
                        If Not datr_ProjAufM("PosAnzeige") Is System.DBNull.Value Then
                            objAufmass.PosAnzeige = datr_ProjAufM("PosAnzeige").ToString
                        End If
                        If Not datr_ProjAufM("Titel") Is System.DBNull.Value Then
                            objAufmass.Titel = datr_ProjAufM("Titel").ToString
                        End If
                        If Not datr_ProjAufM("Pos") Is System.DBNull.Value Then
                            ' The column names Pos and LText map to the properties Position and
                            ' Text, and insertProjektAufmasse uses the same pairing when writing.
                            objAufmass.Position = datr_ProjAufM("Pos").ToString
                        End If
                        If Not datr_ProjAufM("UPosition") Is System.DBNull.Value Then
                            objAufmass.UPosition = datr_ProjAufM("UPosition").ToString
                        End If
                        If Not datr_ProjAufM("Erlaeuterung") Is System.DBNull.Value Then
                            objAufmass.Erlaeuterung = datr_ProjAufM("Erlaeuterung").ToString
                        End If
                        If Not datr_ProjAufM("RechenAnsatz") Is System.DBNull.Value Then
                            objAufmass.RechenAnsatz = datr_ProjAufM("RechenAnsatz").ToString
                        End If
                        If Not datr_ProjAufM("Formel") Is System.DBNull.Value Then
                            objAufmass.Formel = datr_ProjAufM("Formel").ToString
                        End If
                        If Not datr_ProjAufM("TextNrKey") Is System.DBNull.Value Then
                            objAufmass.TextNrKey = datr_ProjAufM("TextNrKey").ToString
                        End If
                        If Not datr_ProjAufM("TextNr") Is System.DBNull.Value Then
                            objAufmass.TextNr = datr_ProjAufM("TextNr").ToString
                        End If
                        If Not datr_ProjAufM("LText") Is System.DBNull.Value Then
                            objAufmass.Text = datr_ProjAufM("LText").ToString
                        End If
                        If Not datr_ProjAufM("Kennung") Is System.DBNull.Value Then
                            objAufmass.Kennung = datr_ProjAufM("Kennung").ToString
                        End If
                        If Not datr_ProjAufM("BearbeiterErst") Is System.DBNull.Value Then
                            objAufmass.BearbeiterErst = datr_ProjAufM("BearbeiterErst").ToString
                        End If
                        If Not datr_ProjAufM("BearbeiterAend") Is System.DBNull.Value Then
                            objAufmass.BearbeiterAend = datr_ProjAufM("BearbeiterAend").ToString
                        End If
                        If Not datr_ProjAufM("Grunddaten") Is System.DBNull.Value Then
                            objAufmass.Grunddaten = datr_ProjAufM("Grunddaten").ToString
                        End If
                        ' Every row read produces one object, even when all of its columns were
                        ' NULL.
                        lProjAufmass.Add(objAufmass)
                    End While
                    ' The list is attached only after a complete read. If an exception occurs
                    ' partway through, the rows already read are discarded and the container keeps
                    ' its constructor state.
                    cls_PA.oAufmasszeilen = lProjAufmass
                End If
            End Using
        Catch ex As Exception
            ' The exception is reported here and then swallowed, so the caller sees only a
            ' container without new rows.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Projektes. " & _
                          "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return cls_PA

    End Function

    ''' <summary>
    ''' Liest die Projekt-Aufmasszeilen in Abhängigkeit von der PositionsNr ein
    ''' </summary>
    Public Shared Function getProjektAufmassZeilenByPosNr(ByVal sProjNr As String, _
                                                          ByVal lPosNr As List(Of String)) As List(Of cls_ProjektAufmass)

        ' This list is returned directly and holds the rows read before any error, because nothing
        ' resets it in the Catch.
        Dim lProjAufmass As New List(Of cls_ProjektAufmass)

        '---------------------------------------------------------
        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjAufM As New OleDb.OleDbConnection( _
            "Provider=Microsoft.Jet.OLEDB.4.0; " & _
            "Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        '---------------------------------------------------------
        Dim cmdProjAufMInfos As OleDb.OleDbCommand
        Dim datr_ProjAufM As OleDb.OleDbDataReader

        ' SQL-Kriterium für die Übergebene(n) PosNr(n):
        Dim sInPosNr As String = "("
        ' The counter puts a comma before every placeholder except the first. For example, three
        ' keys give "(?,?,?)" and one key gives "(?)".
        Dim I As Integer = 0
        ' lPosNr must not be Nothing: this loop runs before the Try block, so a Nothing list
        ' throws straight to the caller instead of showing a message.
        For Each sPosNr As String In lPosNr
            If I > 0 Then
                sInPosNr &= ","
            End If
            sInPosNr &= "?"
            I += 1
        Next
        ' An empty list still produces "()", but that text is used only when the list has entries,
        ' because the check below adds the IN clause only in that case.
        sInPosNr &= ")"

        ' Only rows whose HeaderMK is exactly 'A' are returned, unlike getProjektAufmasse, which
        ' returns all of them.
        Dim sCmdPath As String = "SELECT Aufmass.* " & _
                                 "FROM Aufmass " & _
                                 "WHERE Aufmass.ProjektNr = ? " & _
                                 "AND Aufmass.HeaderMK = 'A'"

        ' With an empty key list the PosKey filter is left out, so every row of the project with
        ' HeaderMK 'A' is returned rather than none.
        If lPosNr.Count > 0 Then
            sCmdPath &= " AND Aufmass.PosKey IN " & sInPosNr
        End If

        ' Nummer is sorted in descending order here, while getProjektAufmasse sorts it in
        ' ascending order. The other keys keep ascending order inside each Nummer.
        sCmdPath &= " ORDER BY Aufmass.Nummer DESC, Aufmass.Blatt ASC, Aufmass.ZwBlatt ASC, Aufmass.AufmassKey ASC"

        cmdProjAufMInfos = New OleDb.OleDbCommand(sCmdPath, conProjAufM)
        ' The project number must be added first, because its '?' comes before the IN list in the
        ' SQL text. The PosKey parameters follow in list order to fill "(?,?,...)".
        cmdProjAufMInfos.Parameters.AddWithValue("@ProjektNr", If(sProjNr, String.Empty))
        If lPosNr.Count > 0 Then
            For Each sPosNr As String In lPosNr
                ' Repeating the name "@PosKey" is harmless because only the position counts. A
                ' duplicate key in the list adds one more placeholder but returns no extra rows,
                ' since IN matches each row once.
                cmdProjAufMInfos.Parameters.AddWithValue("@PosKey", If(sPosNr, String.Empty))
            Next
        End If

        Try
            conProjAufM.Open()
            Using conProjAufM
                datr_ProjAufM = cmdProjAufMInfos.ExecuteReader()

                If datr_ProjAufM.HasRows = True Then
                    While datr_ProjAufM.Read
                        Dim objAufmass As New cls_ProjektAufmass
                        ' The column-to-property mapping and the DBNull and TryParse handling are
                        ' the same as in getProjektAufmasse.
                        If Not datr_ProjAufM("AufmassKey") Is System.DBNull.Value Then
                            objAufmass.AufmassKey = datr_ProjAufM("AufmassKey").ToString
                        End If
                        If Not datr_ProjAufM("ProjektNr") Is System.DBNull.Value Then
                            objAufmass.ProjektNr = datr_ProjAufM("ProjektNr").ToString
                        End If
                        If Not datr_ProjAufM("Nummer") Is System.DBNull.Value Then
                            Int32.TryParse(datr_ProjAufM("Nummer").ToString, objAufmass.Nummer)
                        End If
                        If Not datr_ProjAufM("Blatt") Is System.DBNull.Value Then
                            Int32.TryParse(datr_ProjAufM("Blatt").ToString, objAufmass.Blatt)
                        End If
                        If Not datr_ProjAufM("ZwBlatt") Is System.DBNull.Value Then
                            Int32.TryParse(datr_ProjAufM("ZwBlatt").ToString, objAufmass.ZwBlatt)
                        End If
                        If Not datr_ProjAufM("Menge") Is System.DBNull.Value Then
                            Double.TryParse(datr_ProjAufM("Menge").ToString, objAufmass.Menge)
                        End If
                        If Not datr_ProjAufM("Ergebnis") Is System.DBNull.Value Then
                            Double.TryParse(datr_ProjAufM("Ergebnis").ToString, objAufmass.Ergebnis)
                        End If
                        If Not datr_ProjAufM("ErstDatum") Is System.DBNull.Value Then
                            DateTime.TryParse(datr_ProjAufM("ErstDatum").ToString, objAufmass.ErstDatum)
                        End If
                        If Not datr_ProjAufM("AendDatum") Is System.DBNull.Value Then
                            DateTime.TryParse(datr_ProjAufM("AendDatum").ToString, objAufmass.AendDatum)
                        End If
                        If Not datr_ProjAufM("Summe") Is System.DBNull.Value Then
                            Double.TryParse(datr_ProjAufM("Summe").ToString, objAufmass.Summe)
                        End If
                        If Not datr_ProjAufM("PosKey") Is System.DBNull.Value Then
                            objAufmass.PosKey = datr_ProjAufM("PosKey").ToString
                        End If
                        If Not datr_ProjAufM("Zeile") Is System.DBNull.Value Then
                            objAufmass.Zeile = datr_ProjAufM("Zeile").ToString
                        End If
                        If Not datr_ProjAufM("HeaderMK") Is System.DBNull.Value Then
                            objAufmass.HeaderMK = datr_ProjAufM("HeaderMK").ToString
                        End If
                        If Not datr_ProjAufM("PosAnzeige") Is System.DBNull.Value Then
                            objAufmass.PosAnzeige = datr_ProjAufM("PosAnzeige").ToString
                        End If
                        If Not datr_ProjAufM("Titel") Is System.DBNull.Value Then
                            objAufmass.Titel = datr_ProjAufM("Titel").ToString
                        End If
                        If Not datr_ProjAufM("Pos") Is System.DBNull.Value Then
                            objAufmass.Position = datr_ProjAufM("Pos").ToString
                        End If
                        If Not datr_ProjAufM("UPosition") Is System.DBNull.Value Then
                            objAufmass.UPosition = datr_ProjAufM("UPosition").ToString
                        End If
                        If Not datr_ProjAufM("Erlaeuterung") Is System.DBNull.Value Then
                            objAufmass.Erlaeuterung = datr_ProjAufM("Erlaeuterung").ToString
                        End If
                        If Not datr_ProjAufM("RechenAnsatz") Is System.DBNull.Value Then
                            objAufmass.RechenAnsatz = datr_ProjAufM("RechenAnsatz").ToString
                        End If
                        If Not datr_ProjAufM("Formel") Is System.DBNull.Value Then
                            objAufmass.Formel = datr_ProjAufM("Formel").ToString
                        End If
                        If Not datr_ProjAufM("TextNrKey") Is System.DBNull.Value Then
                            objAufmass.TextNrKey = datr_ProjAufM("TextNrKey").ToString
                        End If
                        If Not datr_ProjAufM("TextNr") Is System.DBNull.Value Then
                            objAufmass.TextNr = datr_ProjAufM("TextNr").ToString
                        End If
                        If Not datr_ProjAufM("LText") Is System.DBNull.Value Then
                            objAufmass.Text = datr_ProjAufM("LText").ToString
                        End If
                        If Not datr_ProjAufM("Kennung") Is System.DBNull.Value Then
                            objAufmass.Kennung = datr_ProjAufM("Kennung").ToString
                        End If
                        If Not datr_ProjAufM("BearbeiterErst") Is System.DBNull.Value Then
                            objAufmass.BearbeiterErst = datr_ProjAufM("BearbeiterErst").ToString
                        End If
                        If Not datr_ProjAufM("BearbeiterAend") Is System.DBNull.Value Then
                            objAufmass.BearbeiterAend = datr_ProjAufM("BearbeiterAend").ToString
                        End If
                        If Not datr_ProjAufM("Grunddaten") Is System.DBNull.Value Then
                            objAufmass.Grunddaten = datr_ProjAufM("Grunddaten").ToString
                        End If
                        lProjAufmass.Add(objAufmass)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is shown and swallowed, so the caller receives the rows read before the
            ' failure, possibly none.
            MessageBox.Show("Fehler beim Zugriff auf die Aufmasszeilen des Projektes. " & _
                          "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lProjAufmass

    End Function

    ''' <summary>
    ''' Schreibt die Projekt-Aufmasse in die Projekt-MDB
    ''' </summary>
    Public Shared Function insertProjektAufmasse(ByVal sProjNr As String, _
                                                 ByVal lAufmasse As List(Of cls_ProjektAufmass)) As Boolean
        ' The result stays True unless an exception reaches the Catch, so an empty input list
        ' returns True without writing anything.
        Dim bReturn As Boolean = True

        ' Verbindung zur Arbeitsdatenbank herstellen
        '-------------------------------------------------------------------------
        Dim conProjAufM As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        ' The DataSet provides the table schema that the new rows are built from, and the adapter
        ' writes its added rows back.
        Dim datsProjAufM As New DataSet

        ' sStep records how far the method got, and the error message includes it to show which
        ' stage failed.
        Dim sStep As String = "0"
        Dim sSQLSelect As String = "SELECT Aufmass.* FROM Aufmass"

        Try
            conProjAufM.Open()
            sStep = "1"
            Using conProjAufM
                sStep = "2"
                Dim datrAd As System.Data.OleDb.OleDbDataAdapter
                ' The command builder derives its INSERT statement from this single-table SELECT,
                ' so the query must stay on the Aufmass table alone.
                datrAd = New System.Data.OleDb.OleDbDataAdapter(sSQLSelect, conProjAufM)
                sStep = "3"
                ' Fill loads every existing Aufmass row of the file, not just this project's.
                ' Those rows stay Unchanged, so Update does not send them back.
                datrAd.Fill(datsProjAufM)
                sStep = "4"
                Dim builder As OleDb.OleDbCommandBuilder
                ' Creating the builder with the adapter attaches it, and that lets Update generate
                ' the INSERT command for each added row.
                builder = New OleDb.OleDbCommandBuilder(datrAd)
                Dim neueZeile As DataRow
                sStep = "5"
                For Each objMengenermittlung As cls_ProjektAufmass In lAufmasse
                    ' NewRow gives a detached row with the table's columns. It is written to the
                    ' database only after Rows.Add marks it as Added.
                    neueZeile = datsProjAufM.Tables(0).NewRow()
                    sStep = "6"
                    ' Every Aufmass column is set from the object, including AufmassKey, so the
                    ' key supplied by the caller is what gets stored.
                    neueZeile("AufmassKey") = objMengenermittlung.AufmassKey
                    neueZeile("ProjektNr") = objMengenermittlung.ProjektNr
                    neueZeile("Nummer") = objMengenermittlung.Nummer
                    neueZeile("Blatt") = objMengenermittlung.Blatt
                    neueZeile("ZwBlatt") = objMengenermittlung.ZwBlatt
                    neueZeile("Menge") = objMengenermittlung.Menge
                    neueZeile("Ergebnis") = objMengenermittlung.Ergebnis
                    ' The dates are stored as they appear in the object. An unset date from a
                    ' failed parse would be written as DateTime.MinValue.
                    neueZeile("ErstDatum") = objMengenermittlung.ErstDatum
                    neueZeile("AendDatum") = objMengenermittlung.AendDatum
                    neueZeile("Summe") = objMengenermittlung.Summe
                    neueZeile("PosKey") = objMengenermittlung.PosKey
                    neueZeile("Zeile") = objMengenermittlung.Zeile
                    neueZeile("HeaderMK") = objMengenermittlung.HeaderMK
                    neueZeile("PosAnzeige") = objMengenermittlung.PosAnzeige
                    neueZeile("Titel") = objMengenermittlung.Titel
                    ' Position and Text go back to the Pos and LText columns, the reverse of the
                    ' mapping used by the readers.
                    neueZeile("Pos") = objMengenermittlung.Position
                    neueZeile("UPosition") = objMengenermittlung.UPosition
                    neueZeile("Erlaeuterung") = objMengenermittlung.Erlaeuterung
                    neueZeile("RechenAnsatz") = objMengenermittlung.RechenAnsatz
                    neueZeile("Formel") = objMengenermittlung.Formel
                    neueZeile("TextNrKey") = objMengenermittlung.TextNrKey
                    neueZeile("TextNr") = objMengenermittlung.TextNr
                    neueZeile("LText") = objMengenermittlung.Text
                    neueZeile("Kennung") = objMengenermittlung.Kennung
                    neueZeile("BearbeiterErst") = objMengenermittlung.BearbeiterErst
                    neueZeile("BearbeiterAend") = objMengenermittlung.BearbeiterAend
                    neueZeile("Grunddaten") = objMengenermittlung.Grunddaten
                    sStep = "6"
                    ' Adding the row gives it the Added state, and only rows in that state produce
                    ' an INSERT in Update.
                    datsProjAufM.Tables(0).Rows.Add(neueZeile)
                    sStep = "7"
                Next
                ' Update sends one INSERT per added row, in order, without a transaction. If a row
                ' fails, for example on a duplicate key, the rows before it are already stored and
                ' the exception goes to the Catch.
                datrAd.Update(datsProjAufM)
                sStep = "8"
            End Using
        Catch ex As Exception
            ' The full exception text and the last recorded step are shown, and the method then
            ' reports failure through its return value.
            MessageBox.Show(ex.ToString & " bei Step " & sStep)
            bReturn = False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Returns the distinct non-NULL Erlaeuterung values of a project in ascending order, or the
    ''' values collected so far if reading fails.
    ''' </summary>
    Public Shared Function getProjektAufmassErlaeuterungenDistinct(ByVal sProjNr As String) As List(Of String)

        Dim lErl As New List(Of String)
        '---------------------------------------------------------
        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjAufM As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; " & _
            "Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        '---------------------------------------------------------
        Dim sCmdPath As String = "SELECT DISTINCT Aufmass.Erlaeuterung " & _
                                 "FROM Aufmass " & _
                                 "WHERE Aufmass.ProjektNr = ? " & _
                                 "ORDER BY Aufmass.Erlaeuterung ASC"
        Dim cmdProjAufMInfos As New OleDb.OleDbCommand(sCmdPath, conProjAufM)
        ' As in the other readers, a Nothing project number is sent as an empty string so the
        ' positional parameter always has a value.
        cmdProjAufMInfos.Parameters.AddWithValue("@ProjektNr", If(sProjNr, String.Empty))
        Dim datr_ProjAufM As OleDb.OleDbDataReader


        Try
            conProjAufM.Open()
            Using conProjAufM
                datr_ProjAufM = cmdProjAufMInfos.ExecuteReader()

                If datr_ProjAufM.HasRows = True Then
                    While datr_ProjAufM.Read
                        ' DISTINCT can return a NULL entry, which is skipped here, so the list
                        ' holds only real texts. An empty string still counts as a value and is
                        ' kept.
                        If Not datr_ProjAufM("Erlaeuterung") Is System.DBNull.Value Then
                            lErl.Add(datr_ProjAufM("Erlaeuterung").ToString)
                        End If
                    End While
                End If
            End Using
        Catch ex As Exception
            ' On error the user sees a message and the caller receives whatever values were
            ' collected before the failure.
            MessageBox.Show("Fehler beim Zugriff auf die Erläuterungen in Aufmasszeilen des Projektes. " & _
                            "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lErl

    End Function

    ''' <summary>
    ''' Returns each distinct pair of TextNr and LText of a project as a
    ''' cls_ProjektAufmassZusatzinfo, sorted by number and then by text.
    ''' </summary>
    Public Shared Function getProjektAufmassZusatztexteDistinct(ByVal sProjNr As String) As List(Of cls_ProjektAufmassZusatzinfo)

        Dim lAufmassinfo As New List(Of cls_ProjektAufmassZusatzinfo)
        '---------------------------------------------------------
        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjAufM As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; " & _
            "Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        '---------------------------------------------------------
        Dim sCmdPath As String = "SELECT DISTINCT Aufmass.TextNr, Aufmass.LText " & _
                                 "FROM Aufmass " & _
                                 "WHERE Aufmass.ProjektNr = ? " & _
                                 "ORDER BY Aufmass.TextNr ASC, Aufmass.LText ASC"
        ' DISTINCT applies to the pair, so one TextNr with two different texts yields two entries.
        Dim cmdProjAufMInfos As New OleDb.OleDbCommand(sCmdPath, conProjAufM)
        cmdProjAufMInfos.Parameters.AddWithValue("@ProjektNr", If(sProjNr, String.Empty))
        Dim datr_ProjAufM As OleDb.OleDbDataReader


        Try
            conProjAufM.Open()
            Using conProjAufM
                datr_ProjAufM = cmdProjAufMInfos.ExecuteReader()

                If datr_ProjAufM.HasRows = True Then
                    While datr_ProjAufM.Read
                        ' One object is created per returned pair, and a column that is NULL
                        ' leaves the matching property at its default.
                        Dim objAufmassZI As New cls_ProjektAufmassZusatzinfo
                        If Not datr_ProjAufM("TextNr") Is System.DBNull.Value Then
                            objAufmassZI.ZusatzinfoNummer = datr_ProjAufM("TextNr").ToString
                        End If
                        If Not datr_ProjAufM("LText") Is System.DBNull.Value Then
                            objAufmassZI.Zusatzinfo = datr_ProjAufM("LText").ToString
                        End If
                        ' A pair in which both columns are NULL still adds an object to the list,
                        ' just one with only default values.
                        lAufmassinfo.Add(objAufmassZI)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is shown and swallowed, and the caller receives the pairs read up to that
            ' point.
            MessageBox.Show("Fehler beim Zugriff auf die Zusatztexte der Aufmasszeilen des Projektes. " & _
                            "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lAufmassinfo

    End Function

    ''' <summary>
    ''' Liest die ProjektPositionsmaterials ein
    ''' </summary>
    Public Shared Function getProjektPosMats(ByVal sProjNr As String) As List(Of cls_ProjektPosMat)

        ' Rows read before any failure stay in this list and are returned.
        Dim lProjektPosMats As New List(Of cls_ProjektPosMat)

        '---------------------------------------------------------
        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjPosMat As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; " & _
            "Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        '---------------------------------------------------------
        Dim sCmdPath As String = "SELECT PosMat.* " & _
                                 "FROM PosMat " & _
                                 "WHERE PosMat.ProjNr = ? " & _
                                 "ORDER BY PosKey ASC"
        ' PosMat uses ProjNr for the project column, not the ProjektNr name used by Aufmass.
        Dim cmdProjPosMats As New OleDb.OleDbCommand(sCmdPath, conProjPosMat)
        cmdProjPosMats.Parameters.AddWithValue("@ProjNr", If(sProjNr, String.Empty))
        Dim datr_ProjPosMat As OleDb.OleDbDataReader

        Try
            conProjPosMat.Open()
            Using conProjPosMat
                datr_ProjPosMat = cmdProjPosMats.ExecuteReader()

                ' No rows means the loop is skipped and an empty list is returned.
                If datr_ProjPosMat.HasRows = True Then
                    While datr_ProjPosMat.Read
                        Dim objProjektPosMat As New cls_ProjektPosMat

                        If Not datr_ProjPosMat("PosMatID") Is System.DBNull.Value Then
                            ' Parse is used here instead of TryParse, so an unparseable value
                            ' throws and jumps to the Catch. The list then holds only the rows
                            ' completed before that row.
                            objProjektPosMat.PosMatID = Int32.Parse(datr_ProjPosMat("PosMatID").ToString)
                        End If

                        If Not datr_ProjPosMat("PosKey") Is System.DBNull.Value Then
                            objProjektPosMat.PosKey = datr_ProjPosMat("PosKey").ToString
                        End If

                        If Not datr_ProjPosMat("ProjNr") Is System.DBNull.Value Then
                            objProjektPosMat.ProjNr = datr_ProjPosMat("ProjNr").ToString
                        End If

                        If Not datr_ProjPosMat("ArtNr") Is System.DBNull.Value Then
                            objProjektPosMat.ArtNr = datr_ProjPosMat("ArtNr").ToString
                        End If

                        If Not datr_ProjPosMat("PosArt") Is System.DBNull.Value Then
                            objProjektPosMat.PosArt = datr_ProjPosMat("PosArt").ToString
                        End If

                        If Not datr_ProjPosMat("Menge") Is System.DBNull.Value Then
                            ' Both ToString and Parse use the current culture. For example, 1.25
                            ' becomes "1,25" under German culture and parses back to 1.25.
                            objProjektPosMat.Menge = Double.Parse(datr_ProjPosMat("Menge").ToString)
                        End If

                        If Not datr_ProjPosMat("MengeNetto") Is System.DBNull.Value Then
                            objProjektPosMat.MengeNetto = Double.Parse(datr_ProjPosMat("MengeNetto").ToString)
                        End If

                        If Not datr_ProjPosMat("NettoMat") Is System.DBNull.Value Then
                            ' Decimal keeps the money values exact, so a stored 12.50 comes back
                            ' as 12.50 and does not pass through Double.
                            objProjektPosMat.NettoMat = Decimal.Parse(datr_ProjPosMat("NettoMat").ToString)
                        End If

                        If Not datr_ProjPosMat("NettoRohst") Is System.DBNull.Value Then
                            objProjektPosMat.NettoRohst = Decimal.Parse(datr_ProjPosMat("NettoRohst").ToString)
                        End If

                        If Not datr_ProjPosMat("SatzSZ") Is System.DBNull.Value Then
                            objProjektPosMat.SatzSZ = datr_ProjPosMat("SatzSZ").ToString
                        End If

                        If Not datr_ProjPosMat("KoArt") Is System.DBNull.Value Then
                            ' A stored KoArt of 3 becomes "3" and then 3. A non-integer text here
                            ' throws and ends the read.
                            objProjektPosMat.KoArt = Int32.Parse(datr_ProjPosMat("KoArt").ToString)
                        End If

                        If Not datr_ProjPosMat("Einheit") Is System.DBNull.Value Then
                            objProjektPosMat.Einheit = datr_ProjPosMat("Einheit").ToString
                        End If

                        ' The object is added only after all its columns have parsed, so a failure
                        ' never leaves a half-filled entry in the list.
                        lProjektPosMats.Add(objProjektPosMat)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' The error is shown and swallowed, and the caller cannot tell a failed read from a
            ' short one except by the message.
            MessageBox.Show("Fehler beim Zugriff auf die PosMat-Tabelle des Projektes. " & _
                          "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lProjektPosMats

    End Function

    ''' <summary>
    ''' Liest die ProjektPositionsmaterials einer bestimmten Position ein
    ''' </summary>
    Public Shared Function getProjektPosMats(ByVal sProjNr As String, ByVal sPosKey As String) As List(Of cls_ProjektPosMat)

        Dim lProjektPosMats As New List(Of cls_ProjektPosMat)

        '---------------------------------------------------------
        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjPosMat As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; " & _
            "Data Source=" & clsFunctions.Path2App_Data & ReplaceStringFileSafe(sProjNr) & ".mdb")
        '---------------------------------------------------------
        Dim sCmdPath As String = "SELECT PosMat.* " & _
                                 "FROM PosMat " & _
                                 "WHERE PosMat.ProjNr = ? " & _
                                 "AND PosMat.PosKey = ? " & _
                                 "ORDER BY PosKey ASC"
        ' The parameters must be added in the order ProjNr and then PosKey, matching the order of
        ' the '?' placeholders.
        Dim cmdProjPosMats As New OleDb.OleDbCommand(sCmdPath, conProjPosMat)
        cmdProjPosMats.Parameters.AddWithValue("@ProjNr", If(sProjNr, String.Empty))
        ' A Nothing PosKey is sent as an empty string, so only rows with an empty PosKey match.
        cmdProjPosMats.Parameters.AddWithValue("@PosKey", If(sPosKey, String.Empty))
        Dim datr_ProjPosMat As OleDb.OleDbDataReader

        Try
            conProjPosMat.Open()
            Using conProjPosMat
                datr_ProjPosMat = cmdProjPosMats.ExecuteReader()

                If datr_ProjPosMat.HasRows = True Then
                    While datr_ProjPosMat.Read
                        Dim objProjektPosMat As New cls_ProjektPosMat
                        ' The parsing rules are the same as in the overload above: Parse throws on
                        ' bad text and sends control to the Catch.
                        If Not datr_ProjPosMat("PosMatID") Is System.DBNull.Value Then
                            objProjektPosMat.PosMatID = Int32.Parse(datr_ProjPosMat("PosMatID").ToString)
                        End If
                        If Not datr_ProjPosMat("PosKey") Is System.DBNull.Value Then
                            objProjektPosMat.PosKey = datr_ProjPosMat("PosKey").ToString
                        End If
                        If Not datr_ProjPosMat("ProjNr") Is System.DBNull.Value Then
                            objProjektPosMat.ProjNr = datr_ProjPosMat("ProjNr").ToString
                        End If
                        If Not datr_ProjPosMat("ArtNr") Is System.DBNull.Value Then
                            objProjektPosMat.ArtNr = datr_ProjPosMat("ArtNr").ToString
                        End If
                        If Not datr_ProjPosMat("PosArt") Is System.DBNull.Value Then
                            objProjektPosMat.PosArt = datr_ProjPosMat("PosArt").ToString
                        End If
                        If Not datr_ProjPosMat("Menge") Is System.DBNull.Value Then
                            objProjektPosMat.Menge = Double.Parse(datr_ProjPosMat("Menge").ToString)
                        End If
                        If Not datr_ProjPosMat("MengeNetto") Is System.DBNull.Value Then
                            objProjektPosMat.MengeNetto = Double.Parse(datr_ProjPosMat("MengeNetto").ToString)
                        End If
                        If Not datr_ProjPosMat("NettoMat") Is System.DBNull.Value Then
                            objProjektPosMat.NettoMat = Decimal.Parse(datr_ProjPosMat("NettoMat").ToString)
                        End If
                        If Not datr_ProjPosMat("NettoRohst") Is System.DBNull.Value Then
                            objProjektPosMat.NettoRohst = Decimal.Parse(datr_ProjPosMat("NettoRohst").ToString)
                        End If
                        If Not datr_ProjPosMat("SatzSZ") Is System.DBNull.Value Then
                            objProjektPosMat.SatzSZ = datr_ProjPosMat("SatzSZ").ToString
                        End If
                        If Not datr_ProjPosMat("KoArt") Is System.DBNull.Value Then
                            objProjektPosMat.KoArt = Int32.Parse(datr_ProjPosMat("KoArt").ToString)
                        End If
                        If Not datr_ProjPosMat("Einheit") Is System.DBNull.Value Then
                            objProjektPosMat.Einheit = datr_ProjPosMat("Einheit").ToString
                        End If
                        lProjektPosMats.Add(objProjektPosMat)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' On error the caller receives the materials read before the failure.
            MessageBox.Show("Fehler beim Zugriff auf die PosMat-Tabelle des Projektes. " & _
                          "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lProjektPosMats

    End Function

    ''' <summary>
    ''' Insert der ProjektPosMats einer (bestimmten) Position
    ''' </summary>
    Public Shared Function insertProjektPosMats(ByVal sProjNr As String, ByVal lPosMats As List(Of cls_ProjektPosMat)) As Boolean

        ' The result stays True unless an exception is caught, so an empty list returns True and
        ' writes nothing.
        Dim bReturn As Boolean = True

        ' Verbindung zur Arbeitsdatenbank herstellen
        Dim conProjPosMat As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                                       "Data Source=" & _
                                                       clsFunctions.Path2App_Data & _
                                                       ReplaceStringFileSafe(sProjNr) & ".mdb")

        Dim datsProjPosMat As New DataSet

        ' TOP 1 limits Fill to at most one existing row, which is enough to give the DataSet the
        ' PosMat schema and the builder a single-table SELECT to derive the INSERT from.
        Dim sSelect As String = "SELECT TOP 1 PosMat.* FROM PosMat"
        ' Holds the PosKey and SatzSZ of the most recently built row so the error message can name
        ' it.
        Dim sPosKeySmall As String = ""


        Try
            conProjPosMat.Open()
            Using conProjPosMat
                Dim datrAd As System.Data.OleDb.OleDbDataAdapter
                datrAd = New System.Data.OleDb.OleDbDataAdapter(sSelect, conProjPosMat)
                ' The row that is loaded stays Unchanged and is not written back. Only the rows
                ' added below produce INSERTs.
                datrAd.Fill(datsProjPosMat)
                Dim builder As OleDb.OleDbCommandBuilder
                ' Creating the builder attaches it to the adapter, and that is what makes Update
                ' able to insert the added rows.
                builder = New OleDb.OleDbCommandBuilder(datrAd)
                Dim neueZeile As DataRow

                For Each objProjektPosMat As cls_ProjektPosMat In lPosMats
                    ' Each list entry becomes one new row built on the filled table's schema.
                    neueZeile = datsProjPosMat.Tables(0).NewRow()

                    neueZeile("PosKey") = objProjektPosMat.PosKey
                    neueZeile("ProjNr") = objProjektPosMat.ProjNr
                    neueZeile("ArtNr") = objProjektPosMat.ArtNr
                    neueZeile("PosArt") = objProjektPosMat.PosArt
                    neueZeile("Menge") = objProjektPosMat.Menge
                    neueZeile("MengeNetto") = objProjektPosMat.MengeNetto
                    neueZeile("NettoMat") = objProjektPosMat.NettoMat
                    neueZeile("NettoRohst") = objProjektPosMat.NettoRohst

                    ' A Nothing SatzSZ turns into an empty part of the text here and is written
                    ' as an empty string below.
                    sPosKeySmall = objProjektPosMat.PosKey & " / " & objProjektPosMat.SatzSZ
                    If Not String.IsNullOrEmpty(objProjektPosMat.SatzSZ) Then
                        neueZeile("SatzSZ") = objProjektPosMat.SatzSZ
                    Else
                        neueZeile("SatzSZ") = ""
                    End If
                    neueZeile("KoArt") = objProjektPosMat.KoArt
                    neueZeile("Einheit") = objProjektPosMat.Einheit

                    ' PosMatID is written with the value from the object, so the caller decides
                    ' which ID each material row receives.
                    neueZeile("PosMatID") = objProjektPosMat.PosMatID

                    ' The row enters the Added state here and is inserted when Update runs.
                    datsProjPosMat.Tables(0).Rows.Add(neueZeile)
                Next
                ' All rows are sent in one Update call without a transaction, so rows inserted
                ' before a failing one stay in the database while the method returns False.
                datrAd.Update(datsProjPosMat)
            End Using
        Catch ex As Exception
            ' The message names the last PosKey and SatzSZ pair and includes the full exception
            ' text.
            MessageBox.Show("Fehler beim Insert der PosMat *" & sPosKeySmall & "*: " & ex.ToString, "DB Schreibfehler")
            bReturn = False
        End Try

        Return bReturn

    End Function

End Class
