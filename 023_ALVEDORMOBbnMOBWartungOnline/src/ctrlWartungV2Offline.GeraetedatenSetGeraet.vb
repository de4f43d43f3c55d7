Option Explicit On

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.bnMOBBasis
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.clsArtikelauswahl

Partial Public Class ctrlWartungV2Offline
    Inherits UserControl

#Region "Grid_Gerätedaten_Bestehende"

    ''' <summary>
    ''' Copies the value of one edited cell of Grid_Gerätedaten_Bestehende into the matching field
    ''' of updGerät. The column is picked by its Name, so each call changes at most one field. A
    ''' column whose Name matches no Case below leaves the record unchanged. updGerät is never
    ''' reassigned here; only its members are written. iRow and iCol must point at an existing cell,
    ''' because GetData and Cols(iCol) are read without a range check.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_AfterEdit_setGerät(ByRef updGerät As cls_W2Geraet, iRow As Integer, iCol As Integer)
        ' The match is on the column's Name, not its caption. Renaming a column's Name in the grid
        ' setup stops its edits reaching the record, and no error is raised.
        Select Case Grid_Gerätedaten_Bestehende.Cols(iCol).Name
            ' Each Case compares the column Name with a literal string, and whether letter case
            ' matters depends on the project's Option Compare setting, since this file sets only
            ' Option Explicit. The caller, Grid_Gerätedaten_Bestehende_AfterEdit, has already
            ' matched the record by device id, GUID and order number before this runs. It stamps
            ' GeaendertDatum and GeaendertUser only after this method returns, so the stamp
            ' follows the copied value.
            Case Is = "Bauteil"
                ' GetData is called here to test for Nothing and again on the next line to take
                ' the value, so the cell is read twice. Both reads see the same content because
                ' nothing in between writes to the grid.
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' ToString turns whatever object the cell holds into text. A number or date in
                    ' the cell becomes its current-culture text, so a Double 1.5 under a culture
                    ' with a comma decimal separator is stored as "1,5".
                    updGerät.Bauteil = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' Text over 255 characters is cut silently to its first 255, with no message
                    ' to the user. For example, an entry of 300 characters keeps positions 0 to
                    ' 254 and drops the last 45. Length counts UTF-16 code units, so a character
                    ' stored as a surrogate pair can be split at the cut.
                    If updGerät.Bauteil.Length > 255 Then updGerät.Bauteil = updGerät.Bauteil.Substring(0, 255)
                Else
                    ' An empty cell, where GetData returns Nothing, clears the field to "" rather
                    ' than keeping the old text. A cell holding an empty string ends the same way.
                    updGerät.Bauteil = ""
                End If
            ' Hersteller follows the same text rule as Bauteil. A cell of exactly 255 characters
            ' is stored unchanged, and one of 256 characters loses only its last character.
            Case Is = "Hersteller"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' Values written by any Case stay on the record object the caller passed in.
                    ' If the caller's insert then fails, it restores only the GUID and order
                    ' number, so this object keeps the newly copied text.
                    updGerät.Hersteller = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Hersteller.Length > 255 Then updGerät.Hersteller = updGerät.Hersteller.Substring(0, 255)
                Else
                    ' After this Case, Hersteller is always a string and never Nothing, whichever
                    ' branch ran.
                    updGerät.Hersteller = ""
                End If
            ' Typ is kept as free text, so a designation such as "A-12/3" is stored exactly as
            ' typed, up to 255 characters.
            Case Is = "Typ"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Typ = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' The cut changes nothing for 255 characters or fewer, because Substring(0,
                    ' 255) runs only when Length is at least 256.
                    If updGerät.Typ.Length > 255 Then updGerät.Typ = updGerät.Typ.Substring(0, 255)
                Else
                    updGerät.Typ = ""
                End If
            ' Leistung is stored as text and is not parsed as a number, so an entry with a unit
            ' and a separator, such as "2,5 kW", passes through unchanged. Only its length is
            ' limited.
            Case Is = "Leistung"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Leistung = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' The length test counts the text as ToString returned it, including any
                    ' blanks the user typed. No Trim is applied, so leading and trailing blanks
                    ' count toward the 255.
                    If updGerät.Leistung.Length > 255 Then updGerät.Leistung = updGerät.Leistung.Substring(0, 255)
                Else
                    updGerät.Leistung = ""
                End If
            ' Baujahr and Raumzuordnung are the only fields here that go through Integer.TryParse.
            ' For these two the record receives a number, not the cell text.
            Case Is = "Baujahr"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' A cell that already holds an Integer gives plain digits from ToString, with
                    ' no group separators. A value such as 2005 therefore parses back to 2005.
                    Dim sBaujahr As String = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' Integer.TryParse writes its result straight into Baujahr. Because Baujahr is
                    ' passed ByRef as a member, VB copies the parsed value back after the call,
                    ' and on failure that copy-back writes 0. The Else branch then overwrites the
                    ' 0 with -1, so a failed parse always ends as -1, never 0 or the old year.
                    ' Parsing uses the current culture and allows surrounding blanks and a leading
                    ' sign. For example, " 1998 " gives 1998 and "-5" gives -5. The inputs "98a",
                    ' "1998.0", "" and "99999999999" (too large for Integer) all give -1.
                    If Integer.TryParse(sBaujahr, updGerät.Baujahr) = True Then
                    Else
                        updGerät.Baujahr = -1
                    End If
                Else
                    ' -1 stands for both an empty cell and an unreadable entry. A user who types
                    ' -1 produces the same stored value, so later code cannot tell these three
                    ' cases apart.
                    updGerät.Baujahr = -1
                End If
            ' Seriennummer stays text, so leading zeros survive. The entry "00123" is stored as
            ' "00123", while the same entry in Baujahr would become 123.
            Case Is = "Seriennummer"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Seriennummer = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' Serial numbers are not trimmed, so " 4711" and "4711" are stored as two
                    ' different values.
                    If updGerät.Seriennummer.Length > 255 Then updGerät.Seriennummer = updGerät.Seriennummer.Substring(0, 255)
                Else
                    ' An empty cell clears the serial number to "" rather than keeping the earlier
                    ' one.
                    updGerät.Seriennummer = ""
                End If
            ' The record receives text for Wartungsminuten here. Any numeric use of the field
            ' further on has to cope with entries such as "", "abc" or "1,5".
            Case Is = "Wartungsminuten"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' Wartungsminuten is stored as the cell text with the 255 cut, like the other
                    ' text fields. No numeric check is made here, so "abc" is accepted as it
                    ' stands.
                    updGerät.Wartungsminuten = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Wartungsminuten.Length > 255 Then updGerät.Wartungsminuten = updGerät.Wartungsminuten.Substring(0, 255)
                Else
                    ' An empty Wartungsminuten cell gives "", not 0, because the field is never
                    ' converted to a number in this method.
                    updGerät.Wartungsminuten = ""
                End If
            ' Raumzuordnung is stored as a number, so a room entered as "12" and one entered as
            ' "012" both end as 12 and cannot be told apart later.
            Case Is = "Raumzuordnung"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    Dim sRaumzuordnung As String = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' Raumzuordnung follows the same rules as Baujahr. A successful parse is
                    ' copied back into the member, and any failed parse ends as -1. For example,
                    ' "12" gives 12, while "R12" or "3000000000" gives -1.
                    If Integer.TryParse(sRaumzuordnung, updGerät.Raumzuordnung) = True Then
                    Else
                        ' An entry such as "12.0" also fails the integer parse and ends as -1,
                        ' even though it names a whole number.
                        updGerät.Raumzuordnung = -1
                    End If
                Else
                    ' An empty cell gives -1 as well, the same result as an unreadable entry.
                    updGerät.Raumzuordnung = -1
                End If
            ' Drucken and Menge are the only fields whose previous value survives an empty or
            ' unreadable cell. Every text field is cleared to "", and both integer fields go to -1
            ' in that case.
            Case Is = "Drucken"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' If the cell holds a Boolean, ToString gives "True" or "False", and
                    ' Boolean.TryParse reads that back to the same value.
                    Dim sDrucken As String = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' Boolean.TryParse accepts only "True" or "False", in any letter case and with
                    ' surrounding blanks. Texts such as "1", "0", "ja" or "yes" do not parse as
                    ' true.
                    Dim bDrucken As Boolean
                    If Boolean.TryParse(sDrucken, bDrucken) = True Then
                        ' bDrucken is copied only when the parse succeeds. For the text " false "
                        ' the record gets False.
                        updGerät.Drucken = bDrucken
                    Else
                        ' On a failed parse the flag keeps whatever the record held before. For
                        ' example, "ja" leaves True as True and False as False.
                        updGerät.Drucken = updGerät.Drucken
                    End If
                Else
                    ' An empty cell likewise keeps the stored flag, so an empty cell never clears
                    ' Drucken to False through this Case.
                    updGerät.Drucken = updGerät.Drucken
                End If
            ' FuehrungsArtikel is taken as text with the usual 255 cut. It is not checked against
            ' any article list here, so any text the grid accepts is stored.
            Case Is = "FuehrungsArtikel"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.FuehrungsArtikel = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.FuehrungsArtikel.Length > 255 Then updGerät.FuehrungsArtikel = updGerät.FuehrungsArtikel.Substring(0, 255)
                Else
                    ' An empty cell clears the field to "", the same as for the other text
                    ' columns.
                    updGerät.FuehrungsArtikel = ""
                End If
            Case Is = "Info"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' Info is the only text field here stored without the 255-character cut. A
                    ' longer entry is kept whole, so any length limit further on must cope with
                    ' it.
                    updGerät.Info = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                Else
                    ' As with the other text fields, an empty Info cell clears the note instead of
                    ' keeping the old one.
                    updGerät.Info = ""
                End If
            ' Benutzer1 to Benutzer50 all follow the same rule. Non-empty cell text is stored and
            ' cut to 255 characters, and an empty cell becomes "". A new Benutzer column needs its
            ' own Case with a Name that matches exactly, or its edits are dropped.
            Case Is = "Benutzer1"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer1 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' A 260-character entry in Benutzer1 keeps characters 0 to 254. After an edit
                    ' through this Case, Benutzer1 holds at most 255 characters.
                    If updGerät.Benutzer1.Length > 255 Then updGerät.Benutzer1 = updGerät.Benutzer1.Substring(0, 255)
                Else
                    updGerät.Benutzer1 = ""
                End If
            Case Is = "Benutzer2"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer2 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer2.Length > 255 Then updGerät.Benutzer2 = updGerät.Benutzer2.Substring(0, 255)
                Else
                    updGerät.Benutzer2 = ""
                End If
            Case Is = "Benutzer3"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer3 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer3.Length > 255 Then updGerät.Benutzer3 = updGerät.Benutzer3.Substring(0, 255)
                Else
                    updGerät.Benutzer3 = ""
                End If
            Case Is = "Benutzer4"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer4 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer4.Length > 255 Then updGerät.Benutzer4 = updGerät.Benutzer4.Substring(0, 255)
                Else
                    updGerät.Benutzer4 = ""
                End If
            Case Is = "Benutzer5"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer5 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer5.Length > 255 Then updGerät.Benutzer5 = updGerät.Benutzer5.Substring(0, 255)
                Else
                    updGerät.Benutzer5 = ""
                End If
            Case Is = "Benutzer6"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer6 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer6.Length > 255 Then updGerät.Benutzer6 = updGerät.Benutzer6.Substring(0, 255)
                Else
                    updGerät.Benutzer6 = ""
                End If
            Case Is = "Benutzer7"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer7 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer7.Length > 255 Then updGerät.Benutzer7 = updGerät.Benutzer7.Substring(0, 255)
                Else
                    updGerät.Benutzer7 = ""
                End If
            Case Is = "Benutzer8"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer8 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer8.Length > 255 Then updGerät.Benutzer8 = updGerät.Benutzer8.Substring(0, 255)
                Else
                    updGerät.Benutzer8 = ""
                End If
            Case Is = "Benutzer9"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer9 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer9.Length > 255 Then updGerät.Benutzer9 = updGerät.Benutzer9.Substring(0, 255)
                Else
                    updGerät.Benutzer9 = ""
                End If
            ' Select Case compares the whole Name, not a prefix, so "Benutzer10" never falls into
            ' the "Benutzer1" Case even though it begins with the same text.
            Case Is = "Benutzer10"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer10 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer10.Length > 255 Then updGerät.Benutzer10 = updGerät.Benutzer10.Substring(0, 255)
                Else
                    updGerät.Benutzer10 = ""
                End If
            Case Is = "Benutzer11"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer11 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer11.Length > 255 Then updGerät.Benutzer11 = updGerät.Benutzer11.Substring(0, 255)
                Else
                    updGerät.Benutzer11 = ""
                End If
            Case Is = "Benutzer12"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer12 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer12.Length > 255 Then updGerät.Benutzer12 = updGerät.Benutzer12.Substring(0, 255)
                Else
                    updGerät.Benutzer12 = ""
                End If
            Case Is = "Benutzer13"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer13 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer13.Length > 255 Then updGerät.Benutzer13 = updGerät.Benutzer13.Substring(0, 255)
                Else
                    updGerät.Benutzer13 = ""
                End If
            Case Is = "Benutzer14"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer14 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer14.Length > 255 Then updGerät.Benutzer14 = updGerät.Benutzer14.Substring(0, 255)
                Else
                    updGerät.Benutzer14 = ""
                End If
            Case Is = "Benutzer15"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer15 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer15.Length > 255 Then updGerät.Benutzer15 = updGerät.Benutzer15.Substring(0, 255)
                Else
                    updGerät.Benutzer15 = ""
                End If
            Case Is = "Benutzer16"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer16 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer16.Length > 255 Then updGerät.Benutzer16 = updGerät.Benutzer16.Substring(0, 255)
                Else
                    updGerät.Benutzer16 = ""
                End If
            Case Is = "Benutzer17"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer17 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer17.Length > 255 Then updGerät.Benutzer17 = updGerät.Benutzer17.Substring(0, 255)
                Else
                    updGerät.Benutzer17 = ""
                End If
            Case Is = "Benutzer18"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer18 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer18.Length > 255 Then updGerät.Benutzer18 = updGerät.Benutzer18.Substring(0, 255)
                Else
                    updGerät.Benutzer18 = ""
                End If
            Case Is = "Benutzer19"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer19 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer19.Length > 255 Then updGerät.Benutzer19 = updGerät.Benutzer19.Substring(0, 255)
                Else
                    updGerät.Benutzer19 = ""
                End If
            Case Is = "Benutzer20"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer20 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer20.Length > 255 Then updGerät.Benutzer20 = updGerät.Benutzer20.Substring(0, 255)
                Else
                    updGerät.Benutzer20 = ""
                End If
            Case Is = "Benutzer21"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer21 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer21.Length > 255 Then updGerät.Benutzer21 = updGerät.Benutzer21.Substring(0, 255)
                Else
                    updGerät.Benutzer21 = ""
                End If
            Case Is = "Benutzer22"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer22 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer22.Length > 255 Then updGerät.Benutzer22 = updGerät.Benutzer22.Substring(0, 255)
                Else
                    updGerät.Benutzer22 = ""
                End If
            Case Is = "Benutzer23"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer23 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer23.Length > 255 Then updGerät.Benutzer23 = updGerät.Benutzer23.Substring(0, 255)
                Else
                    updGerät.Benutzer23 = ""
                End If
            Case Is = "Benutzer24"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer24 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer24.Length > 255 Then updGerät.Benutzer24 = updGerät.Benutzer24.Substring(0, 255)
                Else
                    updGerät.Benutzer24 = ""
                End If
            Case Is = "Benutzer25"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' Each Benutzer Case writes only its own field. Editing Benutzer25 leaves
                    ' every other Benutzer field on the record as it was.
                    updGerät.Benutzer25 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer25.Length > 255 Then updGerät.Benutzer25 = updGerät.Benutzer25.Substring(0, 255)
                Else
                    updGerät.Benutzer25 = ""
                End If
            Case Is = "Benutzer26"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer26 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer26.Length > 255 Then updGerät.Benutzer26 = updGerät.Benutzer26.Substring(0, 255)
                Else
                    updGerät.Benutzer26 = ""
                End If
            Case Is = "Benutzer27"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer27 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer27.Length > 255 Then updGerät.Benutzer27 = updGerät.Benutzer27.Substring(0, 255)
                Else
                    updGerät.Benutzer27 = ""
                End If
            Case Is = "Benutzer28"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer28 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer28.Length > 255 Then updGerät.Benutzer28 = updGerät.Benutzer28.Substring(0, 255)
                Else
                    updGerät.Benutzer28 = ""
                End If
            Case Is = "Benutzer29"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer29 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer29.Length > 255 Then updGerät.Benutzer29 = updGerät.Benutzer29.Substring(0, 255)
                Else
                    updGerät.Benutzer29 = ""
                End If
            Case Is = "Benutzer30"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer30 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer30.Length > 255 Then updGerät.Benutzer30 = updGerät.Benutzer30.Substring(0, 255)
                Else
                    updGerät.Benutzer30 = ""
                End If
            Case Is = "Benutzer31"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer31 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer31.Length > 255 Then updGerät.Benutzer31 = updGerät.Benutzer31.Substring(0, 255)
                Else
                    updGerät.Benutzer31 = ""
                End If
            Case Is = "Benutzer32"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer32 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer32.Length > 255 Then updGerät.Benutzer32 = updGerät.Benutzer32.Substring(0, 255)
                Else
                    updGerät.Benutzer32 = ""
                End If
            Case Is = "Benutzer33"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer33 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer33.Length > 255 Then updGerät.Benutzer33 = updGerät.Benutzer33.Substring(0, 255)
                Else
                    updGerät.Benutzer33 = ""
                End If
            Case Is = "Benutzer34"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer34 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer34.Length > 255 Then updGerät.Benutzer34 = updGerät.Benutzer34.Substring(0, 255)
                Else
                    updGerät.Benutzer34 = ""
                End If
            Case Is = "Benutzer35"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer35 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer35.Length > 255 Then updGerät.Benutzer35 = updGerät.Benutzer35.Substring(0, 255)
                Else
                    updGerät.Benutzer35 = ""
                End If
            Case Is = "Benutzer36"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer36 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer36.Length > 255 Then updGerät.Benutzer36 = updGerät.Benutzer36.Substring(0, 255)
                Else
                    updGerät.Benutzer36 = ""
                End If
            Case Is = "Benutzer37"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer37 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer37.Length > 255 Then updGerät.Benutzer37 = updGerät.Benutzer37.Substring(0, 255)
                Else
                    updGerät.Benutzer37 = ""
                End If
            Case Is = "Benutzer38"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer38 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer38.Length > 255 Then updGerät.Benutzer38 = updGerät.Benutzer38.Substring(0, 255)
                Else
                    updGerät.Benutzer38 = ""
                End If
            Case Is = "Benutzer39"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer39 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer39.Length > 255 Then updGerät.Benutzer39 = updGerät.Benutzer39.Substring(0, 255)
                Else
                    updGerät.Benutzer39 = ""
                End If
            Case Is = "Benutzer40"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer40 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer40.Length > 255 Then updGerät.Benutzer40 = updGerät.Benutzer40.Substring(0, 255)
                Else
                    updGerät.Benutzer40 = ""
                End If
            Case Is = "Benutzer41"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer41 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer41.Length > 255 Then updGerät.Benutzer41 = updGerät.Benutzer41.Substring(0, 255)
                Else
                    updGerät.Benutzer41 = ""
                End If
            Case Is = "Benutzer42"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer42 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer42.Length > 255 Then updGerät.Benutzer42 = updGerät.Benutzer42.Substring(0, 255)
                Else
                    updGerät.Benutzer42 = ""
                End If
            Case Is = "Benutzer43"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer43 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer43.Length > 255 Then updGerät.Benutzer43 = updGerät.Benutzer43.Substring(0, 255)
                Else
                    updGerät.Benutzer43 = ""
                End If
            Case Is = "Benutzer44"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer44 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer44.Length > 255 Then updGerät.Benutzer44 = updGerät.Benutzer44.Substring(0, 255)
                Else
                    updGerät.Benutzer44 = ""
                End If
            Case Is = "Benutzer45"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer45 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer45.Length > 255 Then updGerät.Benutzer45 = updGerät.Benutzer45.Substring(0, 255)
                Else
                    updGerät.Benutzer45 = ""
                End If
            Case Is = "Benutzer46"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer46 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer46.Length > 255 Then updGerät.Benutzer46 = updGerät.Benutzer46.Substring(0, 255)
                Else
                    updGerät.Benutzer46 = ""
                End If
            Case Is = "Benutzer47"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer47 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer47.Length > 255 Then updGerät.Benutzer47 = updGerät.Benutzer47.Substring(0, 255)
                Else
                    updGerät.Benutzer47 = ""
                End If
            Case Is = "Benutzer48"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer48 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer48.Length > 255 Then updGerät.Benutzer48 = updGerät.Benutzer48.Substring(0, 255)
                Else
                    updGerät.Benutzer48 = ""
                End If
            Case Is = "Benutzer49"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer49 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer49.Length > 255 Then updGerät.Benutzer49 = updGerät.Benutzer49.Substring(0, 255)
                Else
                    updGerät.Benutzer49 = ""
                End If
            ' Benutzer50 is the highest user field handled. An edit in a column named "Benutzer51"
            ' matches no Case and leaves the record unchanged.
            Case Is = "Benutzer50"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    updGerät.Benutzer50 = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    If updGerät.Benutzer50.Length > 255 Then updGerät.Benutzer50 = updGerät.Benutzer50.Substring(0, 255)
                Else
                    updGerät.Benutzer50 = ""
                End If
            ' Menge is the only field parsed as a Double. Like Drucken, it keeps the old quantity
            ' when the cell is empty or unreadable instead of being reset.
            Case Is = "Menge"
                If Not Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) Is Nothing Then
                    ' If the cell already holds a Double, ToString gives its current-culture text,
                    ' which reads back under the same culture. For example, 2.5 becomes "2,5"
                    ' under a comma culture and parses to 2.5 again.
                    Dim sA As String = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
                    ' Double.TryParse reads the text with the current culture's separators. Under
                    ' a culture with a comma as decimal separator, "1,5" gives 1.5, but "1.5" is
                    ' read with "." as a group separator and gives 15. A value written by the grid
                    ' in one culture can therefore parse differently on a device set to another.
                    Dim dMenge As Double
                    ' With its default style, Double.TryParse accepts leading and trailing blanks,
                    ' a sign and exponent notation. So " -3 " gives -3 and "1e3" gives 1000. No
                    ' range check follows, so a negative quantity reaches the record.
                    If Double.TryParse(sA, dMenge) Then
                        ' dMenge is copied only on success, so a failed parse cannot leave 0 in
                        ' Menge. Baujahr differs here, because Integer.TryParse writes into it
                        ' directly.
                        updGerät.Menge = dMenge
                    Else
                        ' Text such as "zwei" or "1 Stück" fails the parse and leaves Menge as it
                        ' was.
                        updGerät.Menge = updGerät.Menge
                    End If
                Else
                    ' An empty cell keeps the stored quantity. Through this Case, Menge can be set
                    ' to zero only by entering 0.
                    updGerät.Menge = updGerät.Menge
                End If
        End Select
    End Sub
#End Region

End Class
