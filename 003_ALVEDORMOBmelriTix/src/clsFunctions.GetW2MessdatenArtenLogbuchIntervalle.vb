' Loads maintenance data from a Jet (Access) database file into lists of typed objects:
' measurement-type definitions, the logbook entries of one plant, logbook kinds, the maintenance
' intervals of one plant, interval-to-device assignments (by interval or by plant), and a single
' start-priority record looked up by its code. Each shared function opens its own OleDb connection
' to the file named by Path2App_Data and FileNamebnMOBWartungV2, runs one SELECT, copies each
' non-null column of every row into a new object and appends it to the result. No state is kept
' between calls and no call order is required. Any error while opening or reading shows a German
' error message box, and the function still returns what it had collected, so an empty result can
' mean either no matching rows or a failure.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Web.Script.Serialization
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid


Partial Public Class clsFunctions

#Region "Wartungs-Vorlagen Tabellen laden"
    ''' <summary>
    ''' Reads every row of WartungsMessdatenArten with no filter and no ORDER BY, so the list
    ''' follows whatever order the provider returns. Each row becomes one cls_W2MessdatenArten
    ''' holding an Id, an Art text and fifty MesswertTyp text slots, numbered 01 to 50 with two
    ''' digits.
    ''' </summary>
    Public Shared Function getW2MessdatenArten() As List(Of cls_W2MessdatenArten)
        Dim oRetList As New List(Of cls_W2MessdatenArten)
        ' The connection string is rebuilt on every call by plain concatenation of Path2App_Data
        ' and FileNamebnMOBWartungV2, so one of the two must supply the separator between folder
        ' and file name. Every function here builds the identical string, so a change to the
        ' provider or file must be made in each of them.
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ocomm As OleDb.OleDbCommand
        Dim oreader As OleDb.OleDbDataReader
        ' WartungsMessdatenArten.* fetches every column the table has. The loop below asks for
        ' columns by name, so each named column must exist, or the lookup throws and the read ends
        ' through the catch.
        Dim SQLString As String = "SELECT WartungsMessdatenArten.* FROM WartungsMessdatenArten"
        ocomm = New OleDb.OleDbCommand(SQLString, olistener)
        ' Open sits inside the Try, so a missing database file or any other open failure is
        ' reported by the message box below instead of being thrown to the caller.
        Try
            olistener.Open()
            ' The Using block disposes the connection when it is left, whether normally or by an
            ' exception. The connection enters the Using only after Open has succeeded.
            Using olistener
                oreader = ocomm.ExecuteReader
                ' With no rows the loop is skipped and an empty list is returned.
                If oreader.HasRows Then
                    Do While oreader.Read
                        ' A fresh object per row keeps values from one row out of the next. A null
                        ' column leaves its property at the value the new object starts with.
                        Dim oitem As New cls_W2MessdatenArten

                        ' Every column is tested against DBNull before conversion because ToString
                        ' on DBNull yields an empty string, which Integer.Parse would reject with
                        ' a FormatException.
                        If Not oreader.Item("Id") Is System.DBNull.Value Then
                            ' Id is converted through its text form, so a stored 17 becomes "17"
                            ' and then 17. A value that is not a whole number in the current
                            ' culture's format throws, the catch shows the message, and the list
                            ' keeps only the rows added before the failing one.
                            oitem.Id = Integer.Parse(oreader("Id").ToString())
                        End If

                        If Not oreader.Item("Art") Is System.DBNull.Value Then
                            oitem.Art = oreader("Art").ToString()
                        End If

                        ' The fifty MesswertTyp columns are copied one by one as text with the
                        ' same null test. Their names are zero-padded, so MesswertTyp01 through
                        ' MesswertTyp09 must keep the leading zero to match the table's column
                        ' names.
                        If Not oreader.Item("MesswertTyp01") Is System.DBNull.Value Then
                            oitem.MesswertTyp01 = oreader("MesswertTyp01").ToString()
                        End If

                        If Not oreader.Item("MesswertTyp02") Is System.DBNull.Value Then
                            oitem.MesswertTyp02 = oreader("MesswertTyp02").ToString()
                        End If

                        If Not oreader.Item("MesswertTyp03") Is System.DBNull.Value Then
                            oitem.MesswertTyp03 = oreader("MesswertTyp03").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp04") Is System.DBNull.Value Then
                            oitem.MesswertTyp04 = oreader("MesswertTyp04").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp05") Is System.DBNull.Value Then
                            oitem.MesswertTyp05 = oreader("MesswertTyp05").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp06") Is System.DBNull.Value Then
                            oitem.MesswertTyp06 = oreader("MesswertTyp06").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp07") Is System.DBNull.Value Then
                            oitem.MesswertTyp07 = oreader("MesswertTyp07").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp08") Is System.DBNull.Value Then
                            oitem.MesswertTyp08 = oreader("MesswertTyp08").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp09") Is System.DBNull.Value Then
                            oitem.MesswertTyp09 = oreader("MesswertTyp09").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp10") Is System.DBNull.Value Then
                            oitem.MesswertTyp10 = oreader("MesswertTyp10").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp11") Is System.DBNull.Value Then
                            oitem.MesswertTyp11 = oreader("MesswertTyp11").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp12") Is System.DBNull.Value Then
                            oitem.MesswertTyp12 = oreader("MesswertTyp12").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp13") Is System.DBNull.Value Then
                            oitem.MesswertTyp13 = oreader("MesswertTyp13").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp14") Is System.DBNull.Value Then
                            oitem.MesswertTyp14 = oreader("MesswertTyp14").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp15") Is System.DBNull.Value Then
                            oitem.MesswertTyp15 = oreader("MesswertTyp15").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp16") Is System.DBNull.Value Then
                            oitem.MesswertTyp16 = oreader("MesswertTyp16").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp17") Is System.DBNull.Value Then
                            oitem.MesswertTyp17 = oreader("MesswertTyp17").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp18") Is System.DBNull.Value Then
                            oitem.MesswertTyp18 = oreader("MesswertTyp18").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp19") Is System.DBNull.Value Then
                            oitem.MesswertTyp19 = oreader("MesswertTyp19").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp20") Is System.DBNull.Value Then
                            oitem.MesswertTyp20 = oreader("MesswertTyp20").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp21") Is System.DBNull.Value Then
                            oitem.MesswertTyp21 = oreader("MesswertTyp21").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp22") Is System.DBNull.Value Then
                            oitem.MesswertTyp22 = oreader("MesswertTyp22").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp23") Is System.DBNull.Value Then
                            oitem.MesswertTyp23 = oreader("MesswertTyp23").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp24") Is System.DBNull.Value Then
                            oitem.MesswertTyp24 = oreader("MesswertTyp24").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp25") Is System.DBNull.Value Then
                            oitem.MesswertTyp25 = oreader("MesswertTyp25").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp26") Is System.DBNull.Value Then
                            oitem.MesswertTyp26 = oreader("MesswertTyp26").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp27") Is System.DBNull.Value Then
                            oitem.MesswertTyp27 = oreader("MesswertTyp27").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp28") Is System.DBNull.Value Then
                            oitem.MesswertTyp28 = oreader("MesswertTyp28").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp29") Is System.DBNull.Value Then
                            oitem.MesswertTyp29 = oreader("MesswertTyp29").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp30") Is System.DBNull.Value Then
                            oitem.MesswertTyp30 = oreader("MesswertTyp30").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp31") Is System.DBNull.Value Then
                            oitem.MesswertTyp31 = oreader("MesswertTyp31").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp32") Is System.DBNull.Value Then
                            oitem.MesswertTyp32 = oreader("MesswertTyp32").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp33") Is System.DBNull.Value Then
                            oitem.MesswertTyp33 = oreader("MesswertTyp33").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp34") Is System.DBNull.Value Then
                            oitem.MesswertTyp34 = oreader("MesswertTyp34").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp35") Is System.DBNull.Value Then
                            oitem.MesswertTyp35 = oreader("MesswertTyp35").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp36") Is System.DBNull.Value Then
                            oitem.MesswertTyp36 = oreader("MesswertTyp36").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp37") Is System.DBNull.Value Then
                            oitem.MesswertTyp37 = oreader("MesswertTyp37").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp38") Is System.DBNull.Value Then
                            oitem.MesswertTyp38 = oreader("MesswertTyp38").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp39") Is System.DBNull.Value Then
                            oitem.MesswertTyp39 = oreader("MesswertTyp39").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp40") Is System.DBNull.Value Then
                            oitem.MesswertTyp40 = oreader("MesswertTyp40").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp41") Is System.DBNull.Value Then
                            oitem.MesswertTyp41 = oreader("MesswertTyp41").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp42") Is System.DBNull.Value Then
                            oitem.MesswertTyp42 = oreader("MesswertTyp42").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp43") Is System.DBNull.Value Then
                            oitem.MesswertTyp43 = oreader("MesswertTyp43").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp44") Is System.DBNull.Value Then
                            oitem.MesswertTyp44 = oreader("MesswertTyp44").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp45") Is System.DBNull.Value Then
                            oitem.MesswertTyp45 = oreader("MesswertTyp45").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp46") Is System.DBNull.Value Then
                            oitem.MesswertTyp46 = oreader("MesswertTyp46").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp47") Is System.DBNull.Value Then
                            oitem.MesswertTyp47 = oreader("MesswertTyp47").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp48") Is System.DBNull.Value Then
                            oitem.MesswertTyp48 = oreader("MesswertTyp48").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp49") Is System.DBNull.Value Then
                            oitem.MesswertTyp49 = oreader("MesswertTyp49").ToString()
                        End If
                        If Not oreader.Item("MesswertTyp50") Is System.DBNull.Value Then
                            oitem.MesswertTyp50 = oreader("MesswertTyp50").ToString()
                        End If

                        ' The item is added only after all its columns have been read, so a row
                        ' that throws midway is not added at all.
                        oRetList.Add(oitem)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' Any exception from opening, executing or converting ends up here. A modal error box
            ' shows the provider's message, and execution continues to the return below instead of
            ' rethrowing.
            MessageBox.Show("Fehler beim Zugriff auf die W2-MessdatenArten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        ' The caller always gets a list object, never Nothing. After an error it may be empty or
        ' hold only the rows read before the failure.
        Return oRetList
    End Function
    ''' <summary>
    ''' Alle Logbucheinträge (alle Bereiche, also Gerät und Anlage gemeinsam) einer Anlage holen
    ''' </summary>
    ''' <param name="sAnlagenNr"></param>
    ''' <returns></returns>
    Public Shared Function getW2Logbuch(ByVal sAnlagenNr As String) As List(Of cls_W2Logbuch)
        ' Returns the logbook entries of one plant, sorted by Datum with the oldest first. Each
        ' row is mapped to a cls_W2Logbuch with the same null test and error handling as the other
        ' loaders in this region.
        Dim oRetList As New List(Of cls_W2Logbuch)
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        ' The query uses a positional ? placeholder. OleDb binds parameters by their order in the
        ' Parameters collection, not by name, so "@AnlagenNr" only labels the value. Any further
        ' placeholder would need a further parameter added in matching order.
        Dim ocomm As New OleDb.OleDbCommand("SELECT WartungsLogbuch.* FROM WartungsLogbuch " &
                                             "WHERE WartungsLogbuch.FkAnlagenNr = ? " &
                                             "ORDER BY WartungsLogbuch.Datum ASC", olistener)
        ' If(sAnlagenNr, "") replaces Nothing with an empty string. A missing plant number is
        ' therefore sent as "" and matches only rows whose FkAnlagenNr is an empty string, never
        ' rows where it is NULL.
        ocomm.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        Try
            olistener.Open()
            Using olistener
                Dim oreader As OleDb.OleDbDataReader = ocomm.ExecuteReader
                If oreader.HasRows Then
                    Do While oreader.Read
                        Dim oitem As New cls_W2Logbuch
                        If Not oreader.Item("Id") Is System.DBNull.Value Then
                            oitem.Id = Integer.Parse(oreader("Id").ToString())
                        End If
                        If Not oreader.Item("FkAnlagenNr") Is System.DBNull.Value Then
                            oitem.fkAnlagenNr = oreader("FkAnlagenNr").ToString()
                        End If
                        If Not oreader.Item("Anlagenart") Is System.DBNull.Value Then
                            ' Anlagenart and FkLogbuchArt are parsed as integers. A stored text
                            ' such as "A" would make Integer.Parse throw and stop the load at this
                            ' row.
                            oitem.Anlagenart = Integer.Parse(oreader("Anlagenart").ToString())
                        End If
                        If Not oreader.Item("FkLogbuchArt") Is System.DBNull.Value Then
                            oitem.fkLogbuchArt = Integer.Parse(oreader("FkLogbuchArt").ToString())
                        End If
                        If Not oreader.Item("Datum") Is System.DBNull.Value Then
                            ' Datum is printed in the current culture's general format and parsed
                            ' back with the same culture. The round trip keeps the date and the
                            ' time to the second, but that format has no fractions, so a stored
                            ' 14:05:30.250 comes back as 14:05:30.
                            oitem.Datum = DateTime.Parse(oreader("Datum").ToString)
                        End If
                        If Not oreader.Item("Benutzer") Is System.DBNull.Value Then
                            oitem.Benutzer = oreader("Benutzer").ToString
                        End If
                        If Not oreader.Item("Beschreibung") Is System.DBNull.Value Then
                            oitem.Beschreibung = oreader("Beschreibung").ToString
                        End If
                        If Not oreader.Item("Herkunft") Is System.DBNull.Value Then
                            oitem.Herkunft = oreader("Herkunft").ToString
                        End If
                        If Not oreader.Item("HerkunftId") Is System.DBNull.Value Then
                            ' HerkunftId is kept as text, unlike Id, so no number parsing happens
                            ' for it and any stored content is accepted.
                            oitem.HerkunftId = oreader("HerkunftId").ToString
                        End If
                        If Not oreader.Item("ErfasstUser") Is System.DBNull.Value Then
                            oitem.ErfasstUser = oreader("ErfasstUser").ToString
                        End If
                        If Not oreader.Item("ErfasstDatum") Is System.DBNull.Value Then
                            ' ErfasstDatum and GeaendertDatum below go through the same
                            ' culture-bound text round trip as Datum.
                            oitem.ErfasstDatum = DateTime.Parse(oreader("ErfasstDatum").ToString)
                        End If
                        If Not oreader.Item("GeaendertUser") Is System.DBNull.Value Then
                            oitem.GeaendertUser = oreader("GeaendertUser").ToString
                        End If
                        If Not oreader.Item("GeaendertDatum") Is System.DBNull.Value Then
                            oitem.GeaendertDatum = DateTime.Parse(oreader("GeaendertDatum").ToString)
                        End If
                        ' The entry is appended in query order, so the list stays sorted by Datum
                        ' ascending.
                        oRetList.Add(oitem)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' Same error path as the other loaders: the message is shown, and the entries read so
            ' far are returned.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Logbuchdaten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        ' Returns the list, possibly empty. A caller cannot tell "no entries" from "read failed"
        ' by the result alone.
        Return oRetList
    End Function
    ''' <summary>
    ''' Reads every row of WartungsLogbuchArten, unfiltered and unsorted, into pairs of Id and Art.
    ''' It uses the same connection, null test and error path as the other loaders.
    ''' </summary>
    Public Shared Function getW2LogbuchArten() As List(Of cls_W2LogbuchArt)
        Dim oRetList As New List(Of cls_W2LogbuchArt)
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ocomm As OleDb.OleDbCommand
        Dim oreader As OleDb.OleDbDataReader
        Dim SQLString As String = "SELECT WartungsLogbuchArten.* FROM WartungsLogbuchArten"
        ocomm = New OleDb.OleDbCommand(SQLString, olistener)
        Try
            olistener.Open()
            Using olistener
                oreader = ocomm.ExecuteReader
                If oreader.HasRows Then
                    Do While oreader.Read
                        Dim oitem As New cls_W2LogbuchArt
                        ' Only Id and Art are read. Any further columns the table may have are
                        ' fetched by the * but ignored.
                        If Not oreader.Item("Id") Is System.DBNull.Value Then
                            oitem.Id = Integer.Parse(oreader("Id").ToString())
                        End If
                        If Not oreader.Item("Art") Is System.DBNull.Value Then
                            oitem.Art = oreader("Art").ToString()
                        End If
                        oRetList.Add(oitem)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die W2-LogbuchArten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        ' An empty list is returned both when the table has no rows and when the read failed.
        Return oRetList
    End Function

    ''' <summary>
    ''' Loads all maintenance intervals of one plant, ordered by Id ascending. Each row maps to a
    ''' cls_W2Intervall covering schedule, planning, subcontractor texts, twenty user fields and
    ''' audit fields.
    ''' </summary>
    Public Shared Function getW2Intervalle(ByVal sAnlagenNr As String) As List(Of cls_W2Intervall)
        Dim oRetList As New List(Of cls_W2Intervall)
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        ' ORDER BY Id makes the list order follow Id, whereas the unfiltered loaders above leave
        ' the order to the provider.
        Dim ocomm As New OleDb.OleDbCommand("SELECT WartungsIntervalle.* FROM WartungsIntervalle WHERE WartungsIntervalle.fkAnlagenNr = ? ORDER BY WartungsIntervalle.Id ASC", olistener)
        ' The null-to-empty-string rule and the positional binding of the parameter are the same
        ' as in getW2Logbuch.
        ocomm.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        Try
            olistener.Open()
            Using olistener
                Dim oreader As OleDb.OleDbDataReader = ocomm.ExecuteReader
                If oreader.HasRows Then
                    Do While oreader.Read
                        Dim oitem As New cls_W2Intervall
                        If Not oreader.Item("Id") Is System.DBNull.Value Then
                            oitem.Id = Integer.Parse(oreader("Id").ToString())
                        End If
                        If Not oreader.Item("fkAnlagenNr") Is System.DBNull.Value Then
                            oitem.fkAnlagenNr = oreader("fkAnlagenNr").ToString()
                        End If
                        If Not oreader.Item("fkVertragsId") Is System.DBNull.Value Then
                            ' fkVertragsId, MonatKW, WartungsJahr, Intervall and IntervallArt are
                            ' parsed as integers. Any non-integer text in one of them ends the
                            ' load at that row.
                            oitem.fkVertragsId = Integer.Parse(oreader("fkVertragsId").ToString)
                        End If
                        If Not oreader.Item("MonatKW") Is System.DBNull.Value Then
                            oitem.MonatKW = Integer.Parse(oreader("MonatKW").ToString())
                        End If
                        If Not oreader.Item("WartungsJahr") Is System.DBNull.Value Then
                            oitem.WartungsJahr = Integer.Parse(oreader("WartungsJahr").ToString())
                        End If
                        If Not oreader.Item("Intervall") Is System.DBNull.Value Then
                            ' The column Intervall is stored in the property Interval. The names
                            ' differ, so a text search for one will not find the other.
                            oitem.Interval = Integer.Parse(oreader("Intervall").ToString())
                        End If
                        If Not oreader.Item("IntervallArt") Is System.DBNull.Value Then
                            oitem.IntervallArt = Integer.Parse(oreader("IntervallArt").ToString())
                        End If
                        If Not oreader.Item("InfoText") Is System.DBNull.Value Then
                            oitem.InfoText = oreader("InfoText").ToString()
                        End If
                        If Not oreader.Item("Selekt") Is System.DBNull.Value Then
                            ' Selekt is copied as text, with no conversion to a number or a
                            ' Boolean.
                            oitem.Selekt = oreader("Selekt").ToString()
                        End If
                        If Not oreader.Item("FkGruppeId") Is System.DBNull.Value Then
                            oitem.fkGruppeId = Integer.Parse(oreader("FkGruppeId").ToString())
                        End If
                        If Not oreader.Item("FkEbeneId") Is System.DBNull.Value Then
                            oitem.fkEbeneId = Integer.Parse(oreader("FkEbeneId").ToString())
                        End If
                        If Not oreader.Item("ErfasstUser") Is System.DBNull.Value Then
                            oitem.ErfasstUser = oreader("ErfasstUser").ToString()
                        End If
                        If Not oreader.Item("ErfasstDatum") Is System.DBNull.Value Then
                            ' The two audit dates use the same culture-bound text round trip as
                            ' the logbook dates, which drops fractions of a second.
                            oitem.ErfasstDatum = DateTime.Parse(oreader("ErfasstDatum").ToString())
                        End If
                        If Not oreader.Item("GeaendertUser") Is System.DBNull.Value Then
                            oitem.GeaendertUser = oreader("GeaendertUser").ToString()
                        End If
                        If Not oreader.Item("GeaendertDatum") Is System.DBNull.Value Then
                            oitem.GeaendertDatum = DateTime.Parse(oreader("GeaendertDatum").ToString())
                        End If
                        If Not oreader.Item("Kategorie") Is System.DBNull.Value Then
                            oitem.Kategorie = oreader("Kategorie").ToString
                        End If
                        If Not oreader.Item("fkMontStrgTermine") Is System.DBNull.Value Then
                            oitem.fkMontStrgTermine = Integer.Parse(oreader("fkMontStrgTermine").ToString)
                        End If
                        If Not oreader.Item("HauptMonteur") Is System.DBNull.Value Then
                            oitem.HauptMonteur = oreader("HauptMonteur").ToString
                        End If
                        If Not oreader.Item("PlanStunden") Is System.DBNull.Value Then
                            ' PlanStunden goes through Decimal.Parse on its text form in the
                            ' current culture. A value of 2.5 hours prints as "2,5" under a German
                            ' culture and parses back with the same separator, so the round trip
                            ' holds because both steps use one culture.
                            oitem.PlanStunden = Decimal.Parse(oreader("PlanStunden").ToString)
                        End If
                        If Not oreader.Item("Qualifikation") Is System.DBNull.Value Then
                            oitem.Qualifikation = oreader("Qualifikation").ToString
                        End If
                        ' BenutzerFeld1 to BenutzerFeld20 are read as text into Benutzerfeld1 to
                        ' Benutzerfeld20. The column names use a capital F and the property names
                        ' do not, which the case-sensitive property names require to be kept
                        ' exactly.
                        If Not oreader.Item("BenutzerFeld1") Is System.DBNull.Value Then
                            oitem.Benutzerfeld1 = oreader("BenutzerFeld1").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld2") Is System.DBNull.Value Then
                            oitem.Benutzerfeld2 = oreader("BenutzerFeld2").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld3") Is System.DBNull.Value Then
                            oitem.Benutzerfeld3 = oreader("BenutzerFeld3").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld4") Is System.DBNull.Value Then
                            oitem.Benutzerfeld4 = oreader("BenutzerFeld4").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld5") Is System.DBNull.Value Then
                            oitem.Benutzerfeld5 = oreader("BenutzerFeld5").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld6") Is System.DBNull.Value Then
                            oitem.Benutzerfeld6 = oreader("BenutzerFeld6").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld7") Is System.DBNull.Value Then
                            oitem.Benutzerfeld7 = oreader("BenutzerFeld7").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld8") Is System.DBNull.Value Then
                            oitem.Benutzerfeld8 = oreader("BenutzerFeld8").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld9") Is System.DBNull.Value Then
                            oitem.Benutzerfeld9 = oreader("BenutzerFeld9").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld10") Is System.DBNull.Value Then
                            oitem.Benutzerfeld10 = oreader("BenutzerFeld10").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld11") Is System.DBNull.Value Then
                            oitem.Benutzerfeld11 = oreader("BenutzerFeld11").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld12") Is System.DBNull.Value Then
                            oitem.Benutzerfeld12 = oreader("BenutzerFeld12").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld13") Is System.DBNull.Value Then
                            oitem.Benutzerfeld13 = oreader("BenutzerFeld13").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld14") Is System.DBNull.Value Then
                            oitem.Benutzerfeld14 = oreader("BenutzerFeld14").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld15") Is System.DBNull.Value Then
                            oitem.Benutzerfeld15 = oreader("BenutzerFeld15").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld16") Is System.DBNull.Value Then
                            oitem.Benutzerfeld16 = oreader("BenutzerFeld16").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld17") Is System.DBNull.Value Then
                            oitem.Benutzerfeld17 = oreader("BenutzerFeld17").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld18") Is System.DBNull.Value Then
                            oitem.Benutzerfeld18 = oreader("BenutzerFeld18").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld19") Is System.DBNull.Value Then
                            oitem.Benutzerfeld19 = oreader("BenutzerFeld19").ToString
                        End If
                        If Not oreader.Item("BenutzerFeld20") Is System.DBNull.Value Then
                            oitem.Benutzerfeld20 = oreader("BenutzerFeld20").ToString
                        End If

                        ' The three subcontractor columns are copied as text. The column names
                        ' spell NachUnternehmer with a capital U, but the properties do not.
                        If Not oreader.Item("NachunternehmerAdrKuerzel") Is System.DBNull.Value Then
                            oitem.NachunternehmerAdrKuerzel = oreader("NachunternehmerAdrKuerzel").ToString()
                        End If
                        If Not oreader.Item("NachUnternehmerLeistungstext") Is System.DBNull.Value Then
                            oitem.NachunternehmerLeistungstext = oreader("NachUnternehmerLeistungstext").ToString()
                        End If
                        If Not oreader.Item("NachUnternehmerKonditionstext") Is System.DBNull.Value Then
                            oitem.NachunternehmerKonditionstext = oreader("NachUnternehmerKonditionstext").ToString()
                        End If
                        If Not oreader.Item("NaechsteWartungFaelligAm") Is System.DBNull.Value Then
                            ' NaechsteWartungFaelligAm is read as stored. Nothing here computes it
                            ' from Intervall, IntervallArt or any logbook date.
                            oitem.NaechsteWartungFaelligAm = DateTime.Parse(oreader("NaechsteWartungFaelligAm").ToString())
                        End If
                        If Not oreader.Item("InfoFuerMonteur") Is System.DBNull.Value Then
                            oitem.InfoFuerMonteur = oreader("InfoFuerMonteur").ToString()
                        End If
                        If Not oreader.Item("Detailbeschreibung") Is System.DBNull.Value Then
                            oitem.Detailbeschreibung = oreader("Detailbeschreibung").ToString()
                        End If
                        If Not oreader.Item("DruckeVertrPausch") Is System.DBNull.Value Then
                            ' Boolean.Parse accepts only the texts "True" and "False", ignoring
                            ' case and surrounding spaces. A yes/no column prints as one of these,
                            ' while a numeric text such as "-1" or "0" would throw and stop the
                            ' load at this row.
                            oitem.DruckeVertrPausch = Boolean.Parse(oreader("DruckeVertrPausch").ToString())
                        End If
                        If Not oreader.Item("LinkId") Is System.DBNull.Value Then
                            ' LinkId is the last column read, and the item is appended only after
                            ' it, so a failure on any column of a row drops that whole row.
                            oitem.LinkId = Integer.Parse(oreader("LinkId").ToString)
                        End If
                        oRetList.Add(oitem)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die W2-Intervalldaten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        ' The list holds the plant's intervals in Id order, or fewer after an error, as reported
        ' by the message box above.
        Return oRetList
    End Function
    ''' <summary>
    ''' Returns the device assignments of one interval. This overload is picked when the argument is
    ''' an Integer. The id is concatenated into the SQL instead of being bound as a parameter;
    ''' Integer.ToString yields only digits and an optional minus sign, so 42 gives "...
    ''' FkIntervallID = 42".
    ''' </summary>
    Public Shared Function getW2IntervalleGeraete(ByVal iIntervallId As Integer) As List(Of cls_W2IntervalleGeraete)
        Dim oRetList As New List(Of cls_W2IntervalleGeraete)
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        ' There is no ORDER BY, so the assignments come back in the order the provider returns
        ' them.
        Dim ocomm As New OleDb.OleDbCommand("SELECT WartungsIntervalleGeraete.* FROM WartungsIntervalleGeraete WHERE WartungsIntervalleGeraete.FkIntervallID = " & iIntervallId.ToString, olistener)
        Try
            olistener.Open()
            Using olistener
                Dim oreader As OleDb.OleDbDataReader = ocomm.ExecuteReader
                If oreader.HasRows Then
                    Do While oreader.Read
                        Dim oitem As New cls_W2IntervalleGeraete
                        If Not oreader.Item("Id") Is System.DBNull.Value Then
                            oitem.Id = Integer.Parse(oreader("Id").ToString())
                        End If
                        If Not oreader.Item("FkIntervallID") Is System.DBNull.Value Then
                            ' Every returned row repeats the requested interval id in
                            ' fkIntervallId, because the WHERE clause filters on exactly that
                            ' column.
                            oitem.fkIntervallId = Integer.Parse(oreader("FkIntervallID").ToString)
                        End If
                        If Not oreader.Item("FkGeraeteID") Is System.DBNull.Value Then
                            oitem.fkGeraeteId = Integer.Parse(oreader("FkGeraeteID").ToString())
                        End If
                        oRetList.Add(oitem)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die W2-Intervall-Gerätezuordnungsdaten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        ' An interval without assignments and a failed read both give an empty list.
        Return oRetList
    End Function
    ''' <summary>
    ''' Returns the device assignments of all intervals of one plant in one query. Only rows of
    ''' WartungsIntervalleGeraete whose FkIntervallID equals the Id of an interval belonging to that
    ''' plant are returned. For example, a plant with intervals 5 and 8, each linked to two devices,
    ''' yields four items, and an assignment whose FkIntervallID matches no interval is left out by
    ''' the inner join.
    ''' </summary>
    Public Shared Function getW2IntervalleGeraete(ByVal sAnlagenNr As String) As List(Of cls_W2IntervalleGeraete)
        Dim oRetList As New List(Of cls_W2IntervalleGeraete)
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        ' WartungsIntervalleGeraete.* limits the columns to the assignment table, so the Id read
        ' below belongs to the assignment row, not to the joined interval.
        Dim ocomm As New OleDb.OleDbCommand("SELECT WartungsIntervalleGeraete.* FROM WartungsIntervalleGeraete " &
                                            "INNER JOIN WartungsIntervalle ON WartungsIntervalleGeraete.FkIntervallID = WartungsIntervalle.Id " &
                                            "WHERE WartungsIntervalle.FkAnlagenNr = ?", olistener)
        ' The plant number is bound positionally with the same null-to-empty-string rule as in
        ' getW2Intervalle, so both calls select the same set of intervals for a given number.
        ocomm.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        Try
            olistener.Open()
            Using olistener
                Dim oreader As OleDb.OleDbDataReader = ocomm.ExecuteReader
                If oreader.HasRows Then
                    Do While oreader.Read
                        Dim oitem As New cls_W2IntervalleGeraete
                        If Not oreader.Item("Id") Is System.DBNull.Value Then
                            oitem.Id = Integer.Parse(oreader("Id").ToString())
                        End If
                        If Not oreader.Item("FkIntervallID") Is System.DBNull.Value Then
                            oitem.fkIntervallId = Integer.Parse(oreader("FkIntervallID").ToString)
                        End If
                        If Not oreader.Item("FkGeraeteID") Is System.DBNull.Value Then
                            oitem.fkGeraeteId = Integer.Parse(oreader("FkGeraeteID").ToString())
                        End If
                        ' Items are appended in provider order because there is no ORDER BY.
                        ' Callers that need them grouped by interval must sort or group them
                        ' themselves.
                        oRetList.Add(oitem)
                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die W2-Intervall-Gerätezuordnungsdaten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        Return oRetList
    End Function
    ''' <summary>
    ''' Fetches one priority entry by its Kennziffer. TOP 1 limits the result to one row, so the
    ''' loop body runs at most once and fills the single object created above. If no row matches or
    ''' an error occurs, the returned object is the freshly created one with its starting values,
    ''' never Nothing, so a missing code cannot be detected by testing the reference.
    ''' </summary>
    Public Shared Function getW2AntrittsPriorität(ByVal iKennziffer As Integer) As cls_W2AntrittsPrioritaet
        Dim oRet As New cls_W2AntrittsPrioritaet
        Dim olistener As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ocomm As OleDb.OleDbCommand
        Dim oreader As OleDb.OleDbDataReader
        ' Without ORDER BY, TOP 1 takes whichever matching row the engine returns first when more
        ' than one row has the same Kennziffer. The integer is concatenated into the SQL as
        ' digits, as in getW2IntervalleGeraete.
        Dim SQLString As String = "SELECT TOP 1 WartungsAntrittsPrioritaeten.* FROM WartungsAntrittsPrioritaeten" &
                                    " WHERE WartungsAntrittsPrioritaeten.Kennziffer = " & iKennziffer.ToString
        ocomm = New OleDb.OleDbCommand(SQLString, olistener)
        Try
            olistener.Open()
            Using olistener
                oreader = ocomm.ExecuteReader
                If oreader.HasRows Then
                    Do While oreader.Read

                        If Not oreader.Item("Kennziffer") Is System.DBNull.Value Then
                            oRet.Kennziffer = Integer.Parse(oreader("Kennziffer").ToString())
                        End If

                        If Not oreader.Item("Beschreibung") Is System.DBNull.Value Then
                            oRet.Beschreibung = oreader("Beschreibung").ToString()
                        End If

                        If Not oreader.Item("Farbe") Is System.DBNull.Value Then
                            ' Farbe is kept as the stored integer. No conversion to a Color
                            ' happens here.
                            oRet.Farbe = Integer.Parse(oreader("Farbe").ToString())
                        End If
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' After this message the partly or wholly unfilled object is still returned below.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Antrittsprioritäten. Systemmeldung: " & ex.Message,
                         "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
        ' The returned object is never Nothing. Its fields are filled only if a matching row was
        ' read without error.
        Return oRet
    End Function
#End Region


End Class
