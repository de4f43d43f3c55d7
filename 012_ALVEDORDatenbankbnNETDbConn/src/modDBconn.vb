' Adapts SQL text written in Access syntax for SQL Server when the open type is OpenSQL, and
' passes it unchanged for OpenACCESS. The conversion runs four passes in order: date literals
' between # marks, DATEPART interval arguments, LIKE wildcards, and DATEVALUE calls.
Option Explicit On

Imports Microsoft.VisualBasic.FileSystem
Friend Module modDBconn

    Public Function CheckSQL(ByVal strSQL As String, ByVal OpenType As clsConnDB.enumOpenType) As String

        Select Case OpenType
            ' Any other open type returns Nothing.
            Case OpenType.OpenACCESS : CheckSQL = strSQL
            Case OpenType.OpenSQL : CheckSQL = convert2MSSQL(strSQL)
        End Select

    End Function

    ' Datumsumwandlung und ähnliches
    Private Function convert2MSSQL(ByVal SQL As String) As String

        Dim i As Integer
        Dim StrComp As String
        Dim z1 As Integer
        Dim z2 As Integer

        'convert sql-select-date
        i = InStr(1, UCase(SQL), "#")
        ' Example: #12/31/2023# becomes '31.12.2023'. If a space lies between the two # marks, the
        ' date ends at that space and the rest, such as a time, is appended after the reordered
        ' date. Text shorter than six characters or rejected by IsDate stays unchanged.
        If i > 0 Then
            For i = 1 To Len(SQL)
                If Mid(SQL, i, 1) = "#" Then
                    z1 = InStr(i + 1, SQL, "#")

                    If z1 > 0 Then
                        z2 = InStr(i + 1, SQL, " ")

                        If z2 > z1 Or z2 = 0 Then
                            z2 = z1
                        End If


                        StrComp = Mid(SQL, i + 1, z2 - i - 1)
                        If Len(StrComp) >= 6 Then StrComp = StrComp.Substring(3, 2) & "." & StrComp.Substring(0, 2) & "." & StrComp.Substring(6) Else StrComp = ""

                        If IsDate(StrComp) Then
                            If z1 > z2 Then StrComp = StrComp & Mid(SQL, z2, z1 - z2)
                            SQL = Mid(SQL, 1, i - 1) & "'" & StrComp & "'" & Mid(SQL, z1 + 1)
                            i = z1
                        End If
                    End If
                End If
            Next
        End If

        i = InStr(1, UCase(SQL), "DATEPART", CompareMethod.Binary)
        If i > 0 Then
            ' Only the DATEPART arguments are rewritten; the rest of the statement keeps its case.
            SQL = Replace(SQL, "DATEPART('YYYY'", "DatePart(YYYY", Compare:=CompareMethod.Text)
            SQL = Replace(SQL, "DATEPART('M'", "DatePart(M", Compare:=CompareMethod.Text)
        End If

        i = InStr(1, UCase(SQL), "LIKE")
        If i > 0 Then
            Do While i <> 0
                z1 = 0
                ' Scans from LIKE up to the closing quote of its pattern. A * next to a quote
                ' becomes %, so '*abc*' becomes '%abc%' while a*b is kept; the added space keeps
                ' the look-ahead inside the string.
                For i = i To Len(SQL)
                    Select Case Mid(SQL, i, 1)
                        Case "'"
                            z1 = z1 + 1
                            If z1 > 1 Then Exit For

                        Case "*"
                            If Mid(SQL, i - 1, 1) = "'" _
                               OrElse Mid(SQL & Space(1), i + 1, 1) = "'" Then

                                Mid(SQL, i, 1) = "%"

                            End If

                    End Select
                Next
                i = InStr(i, UCase(SQL), "LIKE")
            Loop

        End If

        i = InStr(1, UCase(SQL), "DATEVALUE", CompareMethod.Binary)
        If i > 0 Then
            Do While i <> 0
                i = InStr(1, UCase(SQL), "DATEVALUE", CompareMethod.Binary)
                If i > 0 Then
                    ' Removes the nine letters of DATEVALUE but keeps its argument, so
                    ' DateValue('31.12.2023') becomes ('31.12.2023').
                    SQL = Mid(SQL, 1, i - 1) & Mid(SQL, i + 9)
                End If
            Loop
        End If
        convert2MSSQL = SQL
    End Function

End Module
