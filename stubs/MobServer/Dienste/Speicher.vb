' Stand-in for the company server: its store. SQLite (Mono.Data.Sqlite) in App_Data/MobServer.db,
' made from schema.sql and seed.sql on first use. Rows are mapped to the wire types by column name =
' property name.
Imports System.Reflection
Imports Mono.Data.Sqlite

Namespace Global.MobServer

    Public Class Speicher

        Private Shared ReadOnly oSperre As New Object

        Public Shared ReadOnly Property Ordner As String
            Get
                Return IO.Path.Combine(System.Web.HttpRuntime.AppDomainAppPath, "App_Data")
            End Get
        End Property

        ''' <summary>Führt sAktion mit offener Verbindung aus; alle Zugriffe nacheinander (SQLite).</summary>
        Public Shared Function Mit(Of T)(ByVal sAktion As Func(Of SqliteConnection, T)) As T
            SyncLock oSperre
                Dim sDb = IO.Path.Combine(Ordner, "MobServer.db")
                Using con As New SqliteConnection("Data Source=" & sDb & ";Version=3;")
                    con.Open()
                    ' a store without tables (new, or its making was broken off) is made in one transaction
                    Dim bNeu As Boolean
                    Using cmd = con.CreateCommand()
                        cmd.CommandText = "SELECT COUNT(*) FROM sqlite_master"
                        bNeu = CLng(cmd.ExecuteScalar()) = 0
                    End Using
                    If bNeu Then
                        Using tr = con.BeginTransaction()
                            For Each sDatei In {"schema.sql", "seed.sql"}
                                Using cmd = con.CreateCommand()
                                    cmd.CommandText = IO.File.ReadAllText(IO.Path.Combine(Ordner, sDatei))
                                    cmd.ExecuteNonQuery()
                                End Using
                            Next
                            tr.Commit()
                        End Using
                    End If
                    Return sAktion(con)
                End Using
            End SyncLock
        End Function

        Private Shared Function Befehl(ByVal con As SqliteConnection, ByVal sSql As String, ByVal p() As Object) As SqliteCommand
            Dim cmd = con.CreateCommand()
            cmd.CommandText = sSql
            For i = 0 To p.Length - 1
                Dim v = p(i)
                If TypeOf v Is Boolean Then v = If(CBool(v), 1, 0)
                If TypeOf v Is Date Then v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss")
                If TypeOf v Is Guid Then v = v.ToString()
                If TypeOf v Is [Enum] Then v = CInt(v)
                cmd.Parameters.Add(New SqliteParameter("@p" & i, If(v, DBNull.Value)))
            Next
            Return cmd
        End Function

        Public Shared Function Tabelle(ByVal sSql As String, ByVal ParamArray p() As Object) As DataTable
            Return Mit(Function(con)
                           Dim dt As New DataTable("Table")
                           Using cmd = Befehl(con, sSql, p), rd = cmd.ExecuteReader()
                               dt.Load(rd)
                           End Using
                           Return dt
                       End Function)
        End Function

        Public Shared Function Ausfuehren(ByVal sSql As String, ByVal ParamArray p() As Object) As Integer
            Return Mit(Function(con)
                           Using cmd = Befehl(con, sSql, p)
                               Return cmd.ExecuteNonQuery()
                           End Using
                       End Function)
        End Function

        Public Shared Function Wert(ByVal sSql As String, ByVal ParamArray p() As Object) As Object
            Return Mit(Function(con)
                           Using cmd = Befehl(con, sSql, p)
                               Dim v = cmd.ExecuteScalar()
                               Return If(TypeOf v Is DBNull, Nothing, v)
                           End Using
                       End Function)
        End Function

        ''' <summary>Zeilen der Abfrage als Objekte vom Typ T (Spalte = Eigenschaft).</summary>
        Public Shared Function Lade(Of T As New)(ByVal sSql As String, ByVal ParamArray p() As Object) As T()
            Dim l As New List(Of T)
            For Each r As DataRow In Tabelle(sSql, p).Rows
                Dim o As New T
                Fuelle(o, r)
                l.Add(o)
            Next
            Return l.ToArray()
        End Function

        Public Shared Function LadeEins(Of T As New)(ByVal sSql As String, ByVal ParamArray p() As Object) As T
            Return Lade(Of T)(sSql, p).FirstOrDefault()
        End Function

        Private Shared Function Einfach(ByVal t As Type) As Boolean
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date) OrElse t Is GetType(Guid)
        End Function

        Private Shared Function Eigenschaften(ByVal t As Type) As IEnumerable(Of PropertyInfo)
            Return t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(pi) pi.CanRead AndAlso pi.CanWrite AndAlso Einfach(pi.PropertyType))
        End Function

        Public Shared Function Wandle(ByVal v As Object, ByVal t As Type) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If t.IsEnum Then
                If TypeOf v Is String Then Return [Enum].Parse(t, CStr(v))
                Return [Enum].ToObject(t, Convert.ToInt32(v))
            End If
            If t Is GetType(Guid) Then Return New Guid(v.ToString())
            If t Is GetType(Date) AndAlso TypeOf v Is String Then Return Date.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
            If t Is GetType(Boolean) AndAlso TypeOf v Is String Then Return CStr(v) = "1" OrElse String.Equals(CStr(v), "true", StringComparison.OrdinalIgnoreCase)
            Return Convert.ChangeType(v, t, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Sub Fuelle(ByVal o As Object, ByVal r As DataRow)
            For Each pi In Eigenschaften(o.GetType())
                If r.Table.Columns.Contains(pi.Name) Then
                    Dim v = Wandle(r(pi.Name), pi.PropertyType)
                    If v IsNot Nothing Then pi.SetValue(o, v, Nothing)
                End If
                ' Text, für die der Speicher keinen Wert hat, geht als "" hinaus (wie das Hauptsystem sie liefert).
                If pi.PropertyType Is GetType(String) AndAlso pi.GetValue(o, Nothing) Is Nothing Then pi.SetValue(o, "", Nothing)
            Next
        End Sub

        Private Shared Function Spalten(ByVal con As SqliteConnection, ByVal sTabelle As String) As List(Of String)
            Dim l As New List(Of String)
            Using cmd = Befehl(con, "PRAGMA table_info(" & sTabelle & ")", New Object() {}), rd = cmd.ExecuteReader()
                While rd.Read()
                    l.Add(CStr(rd("name")))
                End While
            End Using
            Return l
        End Function

        ''' <summary>Werte für die Spalten der Tabelle: aus lZusatz (Name, Wert, ...) vor den Eigenschaften von o.</summary>
        Private Shared Function Werte(ByVal lSpalten As List(Of String), ByVal o As Object, ByVal lZusatz() As Object) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If o IsNot Nothing Then
                For Each pi In Eigenschaften(o.GetType())
                    If lSpalten.Contains(pi.Name, StringComparer.OrdinalIgnoreCase) Then d(pi.Name) = pi.GetValue(o, Nothing)
                Next
            End If
            For i = 0 To lZusatz.Length - 2 Step 2
                d(CStr(lZusatz(i))) = lZusatz(i + 1)
            Next
            Return d
        End Function

        ''' <summary>Fügt o (und lZusatz: Name, Wert, ...) in sTabelle ein; gibt die neue rowid zurück.</summary>
        Public Shared Function Einfuegen(ByVal sTabelle As String, ByVal o As Object, ByVal ParamArray lZusatz() As Object) As Integer
            Return Mit(Function(con)
                           Dim d = Werte(Spalten(con, sTabelle), o, lZusatz)
                           Dim sSql = "INSERT INTO " & sTabelle & " (" & String.Join(",", d.Keys) & ") VALUES (" &
                                      String.Join(",", Enumerable.Range(0, d.Count).Select(Function(i) "@p" & i)) & ")"
                           Using cmd = Befehl(con, sSql, d.Values.ToArray())
                               cmd.ExecuteNonQuery()
                           End Using
                           Using cmd = Befehl(con, "SELECT last_insert_rowid()", New Object() {})
                               Return CInt(cmd.ExecuteScalar())
                           End Using
                       End Function)
        End Function

        ''' <summary>Schreibt die Eigenschaften von o (ohne lAusser) in die Zeile sTabelle.sSchluessel = vSchluessel.</summary>
        Public Shared Function Aktualisiere(ByVal sTabelle As String, ByVal o As Object, ByVal sSchluessel As String, ByVal vSchluessel As Object, ByVal ParamArray lAusser() As String) As Integer
            Return Mit(Function(con)
                           Dim d = Werte(Spalten(con, sTabelle), o, New Object() {})
                           d.Remove(sSchluessel)
                           For Each s In lAusser
                               d.Remove(s)
                           Next
                           Dim lWerte = d.Values.ToList()
                           lWerte.Add(vSchluessel)
                           Dim sSql = "UPDATE " & sTabelle & " SET " & String.Join(",", d.Keys.Select(Function(k, i) k & "=@p" & i)) &
                                      " WHERE " & sSchluessel & "=@p" & d.Count
                           Using cmd = Befehl(con, sSql, lWerte.ToArray())
                               Return cmd.ExecuteNonQuery()
                           End Using
                       End Function)
        End Function

        ''' <summary>Ein Wert aus der Tabelle Einstellungen (Name/Wert).</summary>
        Public Shared Function Einstellung(ByVal sName As String) As String
            Return CStr(Wert("SELECT Wert FROM Einstellungen WHERE Name=@p0", sName))
        End Function

        ''' <summary>Objekt als XML (für gespeicherte Rückmeldungen).</summary>
        Public Shared Function AlsXml(ByVal o As Object) As String
            Dim sw As New IO.StringWriter
            Dim ser As New Xml.Serialization.XmlSerializer(o.GetType())
            ser.Serialize(sw, o)
            Return sw.ToString()
        End Function

    End Class

End Namespace
