Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid
Imports System.Math
Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Copies one edited cell of Grid_Messdaten_Bestehende into the matching cls_W2Messdaten
    ''' record, stamps it with the user and time, and saves it. Each finished cell edit triggers its
    ''' own save. A failed save is reported and the tab is refreshed; a row that cannot be matched
    ''' is reported and nothing is saved.
    ''' </summary>
    Private Sub Grid_Messdaten_Bestehende_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Messdaten_Bestehende.AfterEdit
        '****optimiert 4.12.2017
        If Not Grid_Messdaten_Bestehende.GetData(e.Row, "WMGuid") Is Nothing Then
            ' An empty WMGuid is treated like a missing one and gets the same message.
            If Not Grid_Messdaten_Bestehende.GetData(e.Row, "WMGuid").ToString = "" Then

                ' The lookup key. The record is matched on _INSERTGuid only, not on any other id
                ' of the row.
                Dim strGuid As String = Grid_Messdaten_Bestehende.GetData(e.Row, "WMGuid").ToString
                ' objW2MD starts as Nothing, and only the loop below can set it. Its state after
                ' the loop picks the branch: if it is set, a record was found and will be written
                ' and saved; if it is still Nothing, the not-found message is shown.
                ' cls_W2Messdaten is tested with Is Nothing, so it is a reference type, and
                ' objW2MD ends up pointing at the very object held in myWartungMessdaten rather
                ' than at a copy.
                Dim objW2MD As cls_W2Messdaten = Nothing
                ' With no list loaded, the handler ends silently: no message, no stamp, no save.
                If Not myWartungMessdaten Is Nothing Then
                    ' Linear search; the first record whose _INSERTGuid matches wins. With
                    ' duplicate GUIDs, only that first record is ever updated. The match compares
                    ' the GUID as text, so both sides must use the same text form; for example,
                    ' one with braces and one without do not match.
                    For Each objMD As cls_W2Messdaten In myWartungMessdaten
                        ' strGuid is never empty at this point, so a record whose _INSERTGuid is
                        ' empty text can never be picked. With n records the loop makes at most n
                        ' comparisons: exactly n when nothing matches, and fewer when a match ends
                        ' it early.
                        If objMD._INSERTGuid = strGuid Then
                            ' The assignment shares the object, so every field write in the Select
                            ' Case below changes the entry inside myWartungMessdaten directly,
                            ' before any save has been attempted. The in-memory list is therefore
                            ' already altered by the time the save is called, whatever its
                            ' outcome.
                            objW2MD = objMD
                            ' Leaving the loop here fixes the first match and skips the remaining
                            ' comparisons. For example, with the match at position 3 of 200
                            ' records, only 3 comparisons are made.
                            Exit For
                        End If
                    Next
                    ' No match means the grid row and the loaded list are out of step. Nothing is
                    ' changed or saved, and the user is told.
                    If Not objW2MD Is Nothing Then

                        ' Dispatch is on the column's Name, not its caption. A column added to the
                        ' grid needs its own case here; otherwise its edits are not copied into
                        ' the record, although the record is still stamped and saved below.
                        Select Case Grid_Messdaten_Bestehende.Cols(e.Col).Name
                            ' Datum is the only column whose text is converted to another type;
                            ' Benutzer, Beschreibung and every Messwert case store text. Each case
                            ' label is a string literal compared with the column's Name. A
                            ' misspelt label or a renamed column is therefore not caught when
                            ' compiling: the edit then reaches no case, and only the stamp and the
                            ' save below run.
                            Case "Datum"
                                ' The cell is read twice, once for this test and once for the
                                ' value, and both reads see the same content because nothing
                                ' writes the cell in between. Only Nothing counts as empty here.
                                ' If the cell holds empty text or DBNull.Value, it passes this
                                ' test, ToString gives empty text, TryParse fails, and Datum keeps
                                ' its old value instead of being cleared.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' Datum is written only when TryParse succeeds. For text that
                                    ' is not a date, Datum keeps its previous value. The text is
                                    ' parsed with the current culture, so the same typed date can
                                    ' read differently on machines with other regional settings.
                                    Dim datEingabe As Date
                                    ' When the day 31 is written first, the text parses under a
                                    ' day-first culture, but under a month-first culture there is
                                    ' no month 31, so TryParse returns False and the old Datum
                                    ' stays. If the cell already holds a Date, ToString and
                                    ' TryParse both use the current culture, so the value normally
                                    ' parses back to the same date. When parsing fails, the record
                                    ' is still stamped and saved below with its old date, while
                                    ' the grid cell keeps showing the typed text.
                                    If Date.TryParse(Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString, datEingabe) Then objW2MD.Datum = datEingabe
                                Else
                                    ' An empty cell clears the date instead of keeping the
                                    ' previous value.
                                    objW2MD.Datum = Nothing
                                End If
                            ' Benutzer is the row's own user field and is filled from this cell.
                            ' It is separate from GeaendertUser, which the stamp below sets from
                            ' the settings no matter what is typed here.
                            Case "Benutzer"
                                ' Only Nothing takes the else branch. A cell holding empty text,
                                ' or DBNull.Value, gives empty text through ToString, which is the
                                ' same result the else branch stores.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' The field first receives the full text and is cut in a
                                    ' second step, so the 8-character rule depends entirely on the
                                    ' check that follows. Without that check, text of any length
                                    ' would be stored.
                                    objW2MD.Benutzer = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    ' Benutzer is kept to 8 characters: "ABCDEFGHIJ" is stored as
                                    ' "ABCDEFGH". Text of 8 characters or fewer is kept unchanged.
                                    If objW2MD.Benutzer.Length > 8 Then
                                        ' Substring(0, 8) keeps the characters at positions 0 to
                                        ' 7. Only the record is cut: this handler writes back only
                                        ' the two stamp cells, so the grid cell still shows the
                                        ' longer text until it is filled anew from stored data.
                                        ' Length counts UTF-16 code units, so a character made of
                                        ' two units and sitting at the limit can be split in half.
                                        objW2MD.Benutzer = objW2MD.Benutzer.Substring(0, 8)
                                    End If
                                Else
                                    ' A cleared cell becomes empty text rather than Nothing. Later
                                    ' reads of the field therefore never meet Nothing from this
                                    ' path, and the stored value is an empty string.
                                    objW2MD.Benutzer = ""
                                End If
                            ' Select Case runs only the first case whose label matches, so a label
                            ' written twice would leave its later block unreachable. Every label
                            ' here appears once, so one edit changes at most one data field
                            ' besides the two stamps.
                            Case "Beschreibung"
                                ' No trimming happens. Leading and trailing spaces and line breaks
                                ' typed into the cell become part of Beschreibung, and each line
                                ' break adds its characters to the stored text.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' Beschreibung is copied at full length. Unlike Benutzer and
                                    ' the Messwert fields, it is not cut here.
                                    objW2MD.Beschreibung = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                Else
                                    ' A cleared description is stored as empty text, so a cleared
                                    ' cell never leaves Beschreibung as Nothing, just as with the
                                    ' other text fields written here.
                                    objW2MD.Beschreibung = ""
                                End If

                            ' Every Messwert and MesswertZuvor case follows the same rule. Text
                            ' longer than 50 characters keeps its first 50; for example, 53
                            ' characters lose the last 3. Shorter text stays as typed, and an
                            ' empty cell stores empty text. The value stays text: no numeric check
                            ' or conversion happens here. If the cell holds a non-text value,
                            ' ToString formats it in the current culture.
                            Case "Messwert01"
                                ' Only a cell holding Nothing takes the else branch. Empty text
                                ' and DBNull.Value both pass this test, and ToString turns each of
                                ' them into empty text, so they end with the same stored value as
                                ' the else branch.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' If the cell holds a number rather than text, ToString
                                    ' depends on the culture: 12.5 becomes "12,5" where the
                                    ' decimal separator is a comma and "12.5" where it is a point.
                                    ' The same reading can therefore be stored as different text
                                    ' on different machines.
                                    objW2MD.Messwert01 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    ' Text of exactly 50 characters is kept whole; 51 is the
                                    ' shortest length that gets cut. The limit appears twice, here
                                    ' and in the Substring call, and both must change together.
                                    ' For example, if this test were lowered to 40 while Substring
                                    ' kept 50, a 45-character value would make Substring throw,
                                    ' because it would ask for more characters than the text has.
                                    If objW2MD.Messwert01.Length > 50 Then
                                        ' Spaces count toward the 50. Forty-eight visible
                                        ' characters followed by 3 spaces make 51, so only the
                                        ' last space is removed. Only the record is cut; the grid
                                        ' cell keeps the full text it was edited to.
                                        objW2MD.Messwert01 = objW2MD.Messwert01.Substring(0, 50)
                                    End If
                                Else
                                    ' After a cleared cell, the record handed to the save below
                                    ' holds empty text in Messwert01 instead of its former
                                    ' reading.
                                    objW2MD.Messwert01 = ""
                                End If
                            ' MesswertZuvor cases exist only for 01 to 10. Each one sits next to
                            ' the Messwert case with the same number and follows the same cut and
                            ' empty rules.
                            Case "MesswertZuvor01"
                                ' MesswertZuvor01 is set only from its own column. Editing
                                ' Messwert01 leaves it unchanged, editing this column leaves
                                ' Messwert01 unchanged, and nothing here copies the current
                                ' reading into the previous one.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' A non-text cell value is turned into text here. A Boolean
                                    ' gives "True" or "False", and a Date gives its date and time
                                    ' in the current culture, so the field always receives text
                                    ' whatever type the column carries.
                                    objW2MD.MesswertZuvor01 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    ' The length is measured on the text after ToString, not on
                                    ' the raw cell value, so every digit and separator of a
                                    ' formatted number counts toward the limit.
                                    If objW2MD.MesswertZuvor01.Length > 50 Then
                                        ' Sixty typed characters leave the first 50 in
                                        ' MesswertZuvor01. The last 10 are not kept anywhere in
                                        ' the record, while the grid cell still shows all 60.
                                        objW2MD.MesswertZuvor01 = objW2MD.MesswertZuvor01.Substring(0, 50)
                                    End If
                                Else
                                    ' A cleared previous value becomes empty text, so the record
                                    ' passed to the save holds "" in MesswertZuvor01 rather than
                                    ' its old content.
                                    objW2MD.MesswertZuvor01 = ""
                                End If

                            ' The literal must match the column Name exactly, including the
                            ' leading zero. A column named Messwert2 would reach no case, and its
                            ' edits would be stamped and saved without Messwert02 changing.
                            Case "Messwert02"
                                ' Text made only of spaces is not Nothing, so it takes this branch
                                ' and is stored as those spaces.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' The assignment replaces the whole field; once this line
                                    ' runs, the earlier content of Messwert02 is not kept anywhere
                                    ' in the record.
                                    objW2MD.Messwert02 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert02.Length > 50 Then
                                        objW2MD.Messwert02 = objW2MD.Messwert02.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert02 = ""
                                End If
                            ' MesswertZuvor02 holds text only. Whether the entered previous value
                            ' looks like a number or not, it is stored without any check against
                            ' Messwert02.
                            Case "MesswertZuvor02"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor02 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor02.Length > 50 Then
                                        ' Fifty-two characters become 50 here; the last 2 are
                                        ' dropped.
                                        objW2MD.MesswertZuvor02 = objW2MD.MesswertZuvor02.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor02 = ""
                                End If

                            ' This block changes only Messwert03. All other fields of objW2MD go
                            ' to the save below with the values the object had when the loop found
                            ' it.
                            Case "Messwert03"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert03 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert03.Length > 50 Then
                                        ' One hundred characters become their first 50; the whole
                                        ' second half is dropped.
                                        objW2MD.Messwert03 = objW2MD.Messwert03.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert03 = ""
                                End If
                            ' The handler does not compare the new text with the old. If AfterEdit
                            ' runs with unchanged text, the field is assigned the same value, and
                            ' the record is still stamped and saved.
                            Case "MesswertZuvor03"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor03 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor03.Length > 50 Then
                                        ' Fifty-one characters lose just the final one.
                                        objW2MD.MesswertZuvor03 = objW2MD.MesswertZuvor03.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor03 = ""
                                End If

                            ' Every Messwert case stores the text untrimmed, so "   " is kept as
                            ' three spaces and not as empty text.
                            Case "Messwert04"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert04 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    ' At exactly 50 characters this test is false and the text is
                                    ' stored whole, so the cut below runs only from the 51st
                                    ' character on.
                                    If objW2MD.Messwert04.Length > 50 Then
                                        objW2MD.Messwert04 = objW2MD.Messwert04.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert04 = ""
                                End If
                            ' Editing MesswertZuvor04 changes only the previous value. Messwert04
                            ' in the same record keeps what it held, although both carry the
                            ' number 04.
                            Case "MesswertZuvor04"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor04 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor04.Length > 50 Then
                                        objW2MD.MesswertZuvor04 = objW2MD.MesswertZuvor04.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor04 = ""
                                End If

                            ' Line breaks count as characters: one CR LF pair inside the value
                            ' uses 2 of the 50 characters.
                            Case "Messwert05"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert05 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert05.Length > 50 Then
                                        ' Forty-nine characters followed by CR LF make 51, so the
                                        ' cut removes the LF and leaves a trailing CR in
                                        ' Messwert05.
                                        objW2MD.Messwert05 = objW2MD.Messwert05.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert05 = ""
                                End If
                            ' The cut keeps the beginning of the text, so the end of an over-long
                            ' entry is what gets lost in MesswertZuvor05.
                            Case "MesswertZuvor05"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor05 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor05.Length > 50 Then
                                        objW2MD.MesswertZuvor05 = objW2MD.MesswertZuvor05.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor05 = ""
                                End If

                            ' The value and the record come from the same grid row, because the
                            ' lookup above and the read here both use e.Row. The column comes from
                            ' e.Col, and its Name chose this case.
                            Case "Messwert06"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert06 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert06.Length > 50 Then
                                        ' Seventy characters keep their first 50, and 20 are
                                        ' dropped.
                                        objW2MD.Messwert06 = objW2MD.Messwert06.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert06 = ""
                                End If
                            ' All pairs from 01 to 10 use the same limit of 50, for the previous
                            ' values as well as the current readings.
                            Case "MesswertZuvor06"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor06 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor06.Length > 50 Then
                                        ' A character made of two UTF-16 units in the 50th and
                                        ' 51st positions is split here, and only its first unit
                                        ' remains at the end of MesswertZuvor06.
                                        objW2MD.MesswertZuvor06 = objW2MD.MesswertZuvor06.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor06 = ""
                                End If


                            ' Seventy-five characters make the check below see 75 > 50, and
                            ' Substring(0, 50) then drops the last 25.
                            Case "Messwert07"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert07 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert07.Length > 50 Then
                                        objW2MD.Messwert07 = objW2MD.Messwert07.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert07 = ""
                                End If
                            ' Clearing this cell clears only the previous value of number 07;
                            ' Messwert07 stays as it was.
                            Case "MesswertZuvor07"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor07 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor07.Length > 50 Then
                                        objW2MD.MesswertZuvor07 = objW2MD.MesswertZuvor07.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor07 = ""
                                End If

                            ' No numeric check is made. A reading typed as letters is stored as
                            ' those letters, exactly like digits.
                            Case "Messwert08"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert08 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert08.Length > 50 Then
                                        objW2MD.Messwert08 = objW2MD.Messwert08.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert08 = ""
                                End If
                            ' A cleared cell and a cell holding empty text both end as "", so the
                            ' record cannot tell a deleted value from one entered as empty.
                            Case "MesswertZuvor08"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor08 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor08.Length > 50 Then
                                        objW2MD.MesswertZuvor08 = objW2MD.MesswertZuvor08.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor08 = ""
                                End If

                            ' AfterEdit runs after the editor has committed its value to the cell,
                            ' so GetData here already returns the new text.
                            Case "Messwert09"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert09 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert09.Length > 50 Then
                                        ' A 45-digit value followed by a 6-character unit makes
                                        ' 51, so only the last letter of the unit is cut.
                                        objW2MD.Messwert09 = objW2MD.Messwert09.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert09 = ""
                                End If
                            Case "MesswertZuvor09"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor09 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor09.Length > 50 Then
                                        objW2MD.MesswertZuvor09 = objW2MD.MesswertZuvor09.Substring(0, 50)
                                    End If
                                Else
                                    ' Emptying this cell clears the previous value of number 09;
                                    ' Messwert09 is not touched.
                                    objW2MD.MesswertZuvor09 = ""
                                End If

                            Case "Messwert10"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert10 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert10.Length > 50 Then
                                        ' Fifty spaces are not over the limit, so they are kept
                                        ' whole and stored as spaces.
                                        objW2MD.Messwert10 = objW2MD.Messwert10.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert10 = ""
                                End If
                            Case "MesswertZuvor10"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.MesswertZuvor10 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.MesswertZuvor10.Length > 50 Then
                                        objW2MD.MesswertZuvor10 = objW2MD.MesswertZuvor10.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.MesswertZuvor10 = ""
                                End If

                            ' From Messwert11 through Messwert50 there is no MesswertZuvor case.
                            ' Editing one of these columns writes only the Messwert field of that
                            ' number.
                            Case "Messwert11"
                                ' The 40 cases from 11 to 50 differ only in their number. Changing
                                ' the rule for all readings means editing each case; a change made
                                ' to only some of them would give the numbers different limits or
                                ' different empty handling.
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert11 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert11.Length > 50 Then
                                        ' Two hundred characters are cut to their first 50, and
                                        ' 150 are dropped.
                                        objW2MD.Messwert11 = objW2MD.Messwert11.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert11 = ""
                                End If
                            Case "Messwert12"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert12 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert12.Length > 50 Then
                                        objW2MD.Messwert12 = objW2MD.Messwert12.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert12 = ""
                                End If
                            Case "Messwert13"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert13 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert13.Length > 50 Then
                                        objW2MD.Messwert13 = objW2MD.Messwert13.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert13 = ""
                                End If
                            Case "Messwert14"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert14 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert14.Length > 50 Then
                                        objW2MD.Messwert14 = objW2MD.Messwert14.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert14 = ""
                                End If
                            Case "Messwert15"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert15 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert15.Length > 50 Then
                                        objW2MD.Messwert15 = objW2MD.Messwert15.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert15 = ""
                                End If

                            Case "Messwert16"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert16 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert16.Length > 50 Then
                                        objW2MD.Messwert16 = objW2MD.Messwert16.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert16 = ""
                                End If
                            Case "Messwert17"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert17 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert17.Length > 50 Then
                                        objW2MD.Messwert17 = objW2MD.Messwert17.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert17 = ""
                                End If
                            Case "Messwert18"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert18 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert18.Length > 50 Then
                                        objW2MD.Messwert18 = objW2MD.Messwert18.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert18 = ""
                                End If

                            ' Each number has its own hard-coded property and label, and nothing
                            ' is computed from the number. Handling one more reading therefore
                            ' needs its own case added here.
                            Case "Messwert19"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert19 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert19.Length > 50 Then
                                        objW2MD.Messwert19 = objW2MD.Messwert19.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert19 = ""
                                End If
                            Case "Messwert20"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert20 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert20.Length > 50 Then
                                        objW2MD.Messwert20 = objW2MD.Messwert20.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert20 = ""
                                End If
                            Case "Messwert21"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert21 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert21.Length > 50 Then
                                        objW2MD.Messwert21 = objW2MD.Messwert21.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert21 = ""
                                End If
                            Case "Messwert22"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert22 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert22.Length > 50 Then
                                        objW2MD.Messwert22 = objW2MD.Messwert22.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert22 = ""
                                End If
                            Case "Messwert23"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert23 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert23.Length > 50 Then
                                        objW2MD.Messwert23 = objW2MD.Messwert23.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert23 = ""
                                End If
                            Case "Messwert24"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert24 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert24.Length > 50 Then
                                        objW2MD.Messwert24 = objW2MD.Messwert24.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert24 = ""
                                End If
                            Case "Messwert25"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert25 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert25.Length > 50 Then
                                        objW2MD.Messwert25 = objW2MD.Messwert25.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert25 = ""
                                End If
                            Case "Messwert26"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert26 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert26.Length > 50 Then
                                        objW2MD.Messwert26 = objW2MD.Messwert26.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert26 = ""
                                End If
                            Case "Messwert27"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert27 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert27.Length > 50 Then
                                        objW2MD.Messwert27 = objW2MD.Messwert27.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert27 = ""
                                End If
                            Case "Messwert28"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert28 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert28.Length > 50 Then
                                        objW2MD.Messwert28 = objW2MD.Messwert28.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert28 = ""
                                End If
                            Case "Messwert29"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert29 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert29.Length > 50 Then
                                        objW2MD.Messwert29 = objW2MD.Messwert29.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert29 = ""
                                End If
                            Case "Messwert30"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert30 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert30.Length > 50 Then
                                        objW2MD.Messwert30 = objW2MD.Messwert30.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert30 = ""
                                End If

                            ' The text stored comes from the second GetData call. The first call
                            ' only decides between storing the cell's text and storing empty text.
                            Case "Messwert31"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert31 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert31.Length > 50 Then
                                        objW2MD.Messwert31 = objW2MD.Messwert31.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert31 = ""
                                End If
                            Case "Messwert32"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert32 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert32.Length > 50 Then
                                        objW2MD.Messwert32 = objW2MD.Messwert32.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert32 = ""
                                End If
                            Case "Messwert33"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert33 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert33.Length > 50 Then
                                        objW2MD.Messwert33 = objW2MD.Messwert33.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert33 = ""
                                End If
                            Case "Messwert34"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert34 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert34.Length > 50 Then
                                        objW2MD.Messwert34 = objW2MD.Messwert34.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert34 = ""
                                End If
                            Case "Messwert35"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert35 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert35.Length > 50 Then
                                        objW2MD.Messwert35 = objW2MD.Messwert35.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert35 = ""
                                End If
                            Case "Messwert36"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert36 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert36.Length > 50 Then
                                        objW2MD.Messwert36 = objW2MD.Messwert36.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert36 = ""
                                End If
                            Case "Messwert37"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert37 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert37.Length > 50 Then
                                        objW2MD.Messwert37 = objW2MD.Messwert37.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert37 = ""
                                End If
                            Case "Messwert38"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert38 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert38.Length > 50 Then
                                        objW2MD.Messwert38 = objW2MD.Messwert38.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert38 = ""
                                End If
                            Case "Messwert39"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert39 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert39.Length > 50 Then
                                        objW2MD.Messwert39 = objW2MD.Messwert39.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert39 = ""
                                End If
                            Case "Messwert40"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert40 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert40.Length > 50 Then
                                        objW2MD.Messwert40 = objW2MD.Messwert40.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert40 = ""
                                End If

                            Case "Messwert41"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert41 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert41.Length > 50 Then
                                        objW2MD.Messwert41 = objW2MD.Messwert41.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert41 = ""
                                End If
                            Case "Messwert42"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert42 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert42.Length > 50 Then
                                        objW2MD.Messwert42 = objW2MD.Messwert42.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert42 = ""
                                End If
                            Case "Messwert43"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert43 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert43.Length > 50 Then
                                        objW2MD.Messwert43 = objW2MD.Messwert43.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert43 = ""
                                End If
                            Case "Messwert44"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert44 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert44.Length > 50 Then
                                        objW2MD.Messwert44 = objW2MD.Messwert44.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert44 = ""
                                End If
                            Case "Messwert45"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert45 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert45.Length > 50 Then
                                        objW2MD.Messwert45 = objW2MD.Messwert45.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert45 = ""
                                End If
                            Case "Messwert46"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert46 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert46.Length > 50 Then
                                        objW2MD.Messwert46 = objW2MD.Messwert46.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert46 = ""
                                End If
                            Case "Messwert47"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert47 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert47.Length > 50 Then
                                        objW2MD.Messwert47 = objW2MD.Messwert47.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert47 = ""
                                End If
                            Case "Messwert48"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert48 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert48.Length > 50 Then
                                        objW2MD.Messwert48 = objW2MD.Messwert48.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert48 = ""
                                End If
                            Case "Messwert49"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    objW2MD.Messwert49 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert49.Length > 50 Then
                                        objW2MD.Messwert49 = objW2MD.Messwert49.Substring(0, 50)
                                    End If
                                Else
                                    objW2MD.Messwert49 = ""
                                End If
                            ' The last case in the list. An edited column that is not listed, such
                            ' as GeaendertUser, matches no case but still leads to the stamp and
                            ' save below. If the WMGuid cell itself is edited, the lookup above
                            ' has already used the new text, so the record is searched for by the
                            ' edited value.
                            Case "Messwert50"
                                If Not Grid_Messdaten_Bestehende.GetData(e.Row, e.Col) Is Nothing Then
                                    ' With this case the handler covers Datum, Benutzer,
                                    ' Beschreibung, 50 readings and 10 previous values: 63 labels
                                    ' in all.
                                    objW2MD.Messwert50 = Grid_Messdaten_Bestehende.GetData(e.Row, e.Col).ToString
                                    If objW2MD.Messwert50.Length > 50 Then
                                        objW2MD.Messwert50 = objW2MD.Messwert50.Substring(0, 50)
                                    End If
                                Else
                                    ' As with every reading, a cleared Messwert50 becomes empty
                                    ' text, and the record then goes on to the stamp and save
                                    ' below.
                                    objW2MD.Messwert50 = ""
                                End If
                        End Select

                        ' The stamp is written into the record before the save call so that it is
                        ' stored together with the edited field. It is set on every pass through
                        ' here. That includes an edit to a column that matches none of the cases
                        ' above: no field changes, but the record is still stamped and saved.
                        ' DateTime.Now is the local time of the machine running the grid.
                        objW2MD.GeaendertDatum = DateTime.Now
                        ' GeaendertUser takes the short name from the settings as it is. It is not
                        ' cut to 8 characters here, unlike Benutzer.
                        objW2MD.GeaendertUser = objSettings.ALVEDORMonteurBenutzerKrzl
                        ' Only a True return counts as saved; the grid row is updated and marked
                        ' only then.
                        If clsFunctions.updateW2MessdatenINSERT(myWartungsanlage.AnlagenNr, objW2MD) = True Then
                            ' False passes the value in without coercing it to the column's data
                            ' type. The two stamp cells are written here only after a successful
                            ' save, so this path never shows a stamp that was not stored.
                            Grid_Messdaten_Bestehende.SetData(e.Row, "GeaendertUser", objW2MD.GeaendertUser, False)
                            ' Both stamp cells are written from objW2MD after the save returned
                            ' True, so the grid shows the values the record holds at that moment.
                            ' GeaendertDatum receives the full DateTime.Now value, including its
                            ' time part, however the column displays it.
                            Grid_Messdaten_Bestehende.SetData(e.Row, "GeaendertDatum", objW2MD.GeaendertDatum, False)
                            ' Blue fore colour marks a row whose edit has been saved. StyleNew
                            ' gives the row a style of its own, so the colour is set on this row
                            ' only.
                            Grid_Messdaten_Bestehende.Rows.Item(e.Row).StyleNew.ForeColor = System.Drawing.Color.Blue
                            ' Height is assigned, not multiplied, so editing the same row again
                            ' keeps it at 1.3 times the default instead of growing. For example,
                            ' DefaultSize 20 gives CInt(26.0) = 26. DefaultSize 17 gives 22.1,
                            ' which becomes 22.
                            Grid_Messdaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Messdaten_Bestehende.Rows.DefaultSize)
                            ' Replaces the whole list with a fresh load, so objW2MD is no longer
                            ' an entry of myWartungMessdaten after this line. The next edit finds
                            ' its record again by GUID in the new list, never by reusing this
                            ' object. Because this runs once per finished cell edit, every
                            ' successful edit costs one save and one full reload.
                            myWartungMessdaten = clsFunctions.getW2Messdaten(AnlagenNr)

                        Else
                            ' MessageBox.Show blocks until the user closes the message, so
                            ' Aktualisiere_Tab_Messdaten below runs only after that. This handler
                            ' does not reload myWartungMessdaten itself on this path, unlike the
                            ' success path.
                            MessageBox.Show("Die Messdatenzeile konnte in der Datenbank nicht geändert werden.")
                            ' Reached when the save returns anything but True. On this path the
                            ' row is not coloured blue, and its GeaendertUser and GeaendertDatum
                            ' cells are left as they were. The object found above still holds the
                            ' edited value and the new stamp in memory.
                            Aktualisiere_Tab_Messdaten(True)
                        End If

                    Else
                        ' Shown only when a list is loaded but holds no record with this GUID.
                        MessageBox.Show("Die veränderte Datenzeile kann in den Messdaten nicht gefunden werden !")
                    End If
                End If
            Else
                ' Reached when WMGuid holds empty text. The edit has already been committed to the
                ' cell, and it stays there: the handler neither undoes it nor stamps or saves the
                ' row.
                MessageBox.Show("Es können nur selbst hinzugefügte Zeilen verändert werden")
            End If
        Else
            ' Reached when the WMGuid cell is Nothing, before any text test is made. The same
            ' message is shown as for empty text, and again the edited value stays in the grid
            ' without being saved.
            MessageBox.Show("Es können nur selbst hinzugefügte Zeilen verändert werden")
        End If

    End Sub

End Class
