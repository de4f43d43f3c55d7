' Part of the stand-in for System.Data.OleDb (Jet 4.0 provider): turns the Jet SQL that the code sends into
' SQLite SQL, and parameter values into the form Jet stores (True = -1, dates as text SQLite orders right).
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend Module JetSql

        Friend Const DatumsFormat As String = "yyyy-MM-dd HH:mm:ss"

        Friend ReadOnly AlterColumn As New Regex("^\s*ALTER\s+TABLE\s+(\S+)\s+ALTER\s+COLUMN\s+(\S+)\s+.+$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private ReadOnly DeleteJoin As New Regex("^\s*DELETE\s+(\[?\w+\]?)\.\*\s+FROM\s+(.*\bJOIN\b.*?);?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private ReadOnly DeleteStern As New Regex("^(\s*DELETE)\s+(?:[\w\[\]]+\.)?\*(?=\s+FROM\b)", RegexOptions.IgnoreCase)
        Private ReadOnly SelectTop As New Regex("^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
        Private ReadOnly DateValue As New Regex("\bDateValue\s*\(", RegexOptions.IgnoreCase)
        Private ReadOnly LeftFunktion As New Regex("\bLEFT\s*\(([^,()]+),", RegexOptions.IgnoreCase)
        Private ReadOnly Memo As New Regex("\bmemo\b", RegexOptions.IgnoreCase)
        ' A text type after a column name (not yet followed by a collation)
        Private ReadOnly TextTyp As New Regex("(?<=[\w\]]\s+)(?>(?:LONGTEXT|TEXT|VARCHAR|CHAR|LONGCHAR|STRING)\b(?:\s*\(\s*\d+\s*\))?)(?!\s*COLLATE\b)", RegexOptions.IgnoreCase)
        Private ReadOnly Zaehler As New Regex("\b(?:AUTOINCREMENT|COUNTER)(?:\s*\(\s*\d+\s*,\s*\d+\s*\))?(\s+CONSTRAINT\s+\w+)?(?:\s+PRIMARY\s+KEY)?", RegexOptions.IgnoreCase)
        Private ReadOnly UpdateTabelle As New Regex("^\s*UPDATE\s+(\[?\w+\]?)\s+SET\b", RegexOptions.IgnoreCase)
        Private ReadOnly Ddl As New Regex("^\s*(CREATE|ALTER)\s+TABLE\b", RegexOptions.IgnoreCase)

        ''' <summary>
        ''' Jet SQL to SQLite SQL. Each "?" and each new "@Name" becomes "@p0", "@p1", ... in the order they
        ''' stand (the same "@Name" again takes the same number); iAnzahl gets how many parameters it needs.
        ''' </summary>
        Friend Function Uebersetzen(sJet As String, ByRef iAnzahl As Integer) As String
            Dim s As String = If(sJet, "")
            Dim sb As New StringBuilder(s.Length + 16)
            Dim oNamen As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            iAnzahl = 0
            Dim i As Integer = 0
            Dim bNachText As Boolean = False
            While i < s.Length
                Dim c As Char = s(i)
                Dim bText As Boolean = False
                If c = "'"c OrElse c = """"c Then
                    bText = True
                    ' Jet takes '...' and "..." as text; SQLite only '...'.
                    Dim sText As New StringBuilder()
                    Dim j As Integer = i + 1
                    While j < s.Length
                        If s(j) = c Then
                            If j + 1 < s.Length AndAlso s(j + 1) = c Then
                                sText.Append(c)
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        sText.Append(s(j))
                        j += 1
                    End While
                    ' Jet reads a text such as Date.ToString ('09.05.2016 13:00:00') into a date by the current
                    ' culture; it is stored in the form SQLite orders and reads back as a date.
                    Dim dText As DateTime
                    If DateTime.TryParseExact(sText.ToString(), "G", CultureInfo.CurrentCulture, DateTimeStyles.None, dText) Then
                        sText = New StringBuilder(dText.ToString(DatumsFormat, CultureInfo.InvariantCulture))
                    End If
                    sb.Append("'"c).Append(sText.ToString().Replace("'", "''")).Append("'"c)
                    i = j + 1
                ElseIf c = "["c Then
                    Dim j As Integer = s.IndexOf("]"c, i)
                    If j < 0 Then j = s.Length - 1
                    sb.Append(s, i, j - i + 1)
                    i = j + 1
                ElseIf c = "#"c AndAlso s.IndexOf("#"c, i + 1) > i Then
                    ' #05/09/2016 13:00:00# (US order) or #2016-05-09#
                    Dim j As Integer = s.IndexOf("#"c, i + 1)
                    Dim d As DateTime
                    If DateTime.TryParse(s.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                        sb.Append("'"c).Append(d.ToString(DatumsFormat, CultureInfo.InvariantCulture)).Append("'"c)
                    Else
                        sb.Append(s, i, j - i + 1)
                    End If
                    i = j + 1
                ElseIf c = "&"c OrElse (c = "+"c AndAlso (bNachText OrElse s.Substring(i + 1).TrimStart().StartsWith("'"))) Then
                    ' Jet joins text with & (and with + next to a text literal); SQLite with ||.
                    sb.Append("||")
                    i += 1
                ElseIf c = "?"c Then
                    sb.Append("@p").Append(iAnzahl)
                    iAnzahl += 1
                    i += 1
                ElseIf c = "@"c AndAlso i + 1 < s.Length AndAlso (Char.IsLetter(s(i + 1)) OrElse s(i + 1) = "_"c) Then
                    Dim j As Integer = i + 1
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c)
                        j += 1
                    End While
                    Dim sName As String = s.Substring(i, j - i)
                    If Not oNamen.ContainsKey(sName) Then
                        oNamen(sName) = iAnzahl
                        iAnzahl += 1
                    End If
                    sb.Append("@p").Append(oNamen(sName))
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "."c)
                        j += 1
                    End While
                    Dim sWort As String = s.Substring(i, j - i)
                    If String.Equals(sWort, "True", StringComparison.OrdinalIgnoreCase) Then
                        sb.Append("-1")
                    ElseIf String.Equals(sWort, "False", StringComparison.OrdinalIgnoreCase) Then
                        sb.Append("0")
                    Else
                        sb.Append(sWort)
                    End If
                    i = j
                Else
                    sb.Append(c)
                    i += 1
                    If Char.IsWhiteSpace(c) Then bText = bNachText
                End If
                bNachText = bText
            End While

            s = sb.ToString()
            Dim oDelete As Match = DeleteJoin.Match(s)
            If oDelete.Success Then
                ' DELETE Tabelle.* FROM Tabelle INNER JOIN ...: SQLite deletes from one table only, so the join picks the rows.
                s = "DELETE FROM " & oDelete.Groups(1).Value & " WHERE rowid IN (SELECT " & oDelete.Groups(1).Value & ".rowid FROM " & oDelete.Groups(2).Value & ")"
            Else
                s = DeleteStern.Replace(s, "$1")
            End If
            Dim oTop As Match = SelectTop.Match(s)
            If oTop.Success Then s = SelectTop.Replace(s, "$1").TrimEnd().TrimEnd(";"c) & " LIMIT " & oTop.Groups(2).Value
            Dim oUpdate As Match = UpdateTabelle.Match(s)
            ' Jet takes "SET Tabelle.Spalte = ...", SQLite only the bare column name.
            If oUpdate.Success Then s = Regex.Replace(s, "(?<![\w.\]])" & Regex.Escape(oUpdate.Groups(1).Value) & "\.(?=[\w\[])", "", RegexOptions.IgnoreCase)
            s = DateValue.Replace(s, "date(")
            s = LeftFunktion.Replace(s, "substr($1, 1,")
            If Ddl.IsMatch(s) Then
                s = Memo.Replace(s, "LONGTEXT")
                ' Jet compares text, and keys on text, regardless of case.
                s = TextTyp.Replace(s, "$0 COLLATE NOCASE")
                s = Zaehler.Replace(s, "INTEGER$1 PRIMARY KEY AUTOINCREMENT")
            End If
            Return s
        End Function

        ''' <summary>A parameter value as Jet stores it.</summary>
        Friend Function Wert(o As Object) As Object
            If o Is Nothing Then Return DBNull.Value
            If TypeOf o Is Boolean Then Return If(CBool(o), -1, 0)
            If TypeOf o Is DateTime Then Return CDate(o).ToString(DatumsFormat, CultureInfo.InvariantCulture)
            If TypeOf o Is Decimal OrElse TypeOf o Is Single Then Return Convert.ToDouble(o)
            If TypeOf o Is Char Then Return o.ToString()
            If TypeOf o Is [Enum] Then Return Convert.ToInt32(o)
            Return o
        End Function

        ''' <summary>A table or column name quoted for SQLite.</summary>
        Friend Function Bezeichner(sName As String) As String
            Return "[" & sName & "]"
        End Function

    End Module

End Namespace
