Option Strict Off
Option Explicit On

Imports vb = Microsoft.VisualBasic
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBButtons


Partial Public Class frmAuftragsbearbeitung
	Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Registers the maintenance variables of a service order printout with ll_DruckAuftrag. These
    ''' are the plant and contract data, the text blocks of measurement and device data, empty
    ''' address fields and, for one order type, daily-report data. Each try block below swallows its
    ''' exception, so a failure only shortens the text block it was building.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineVariables_Wartung()

        ' Both objects start as new instances so the reads further down always have an object.
        ' This also covers orders without a plant number, where nothing is loaded.
        Dim myC_WA As New cls_Wartungsanlage
        ' The contract object is read unconditionally near the end for VertragBeginn, VertragEnde,
        ' VertragSelekt and both contract flags, so it must never be Nothing. When no contract is
        ' loaded, those variables come from this fresh instance.
        Dim myC_WV As New cls_WartungVertrag

        ' An order whose plant number is empty or Nothing skips all plant and contract lookups,
        ' because VB string comparison treats Nothing as equal to an empty string.
        If myAuftrag.WAnlagenNr <> "" Then
            ' getWartungsanlage can hand back Nothing. That case is handled by the replacement
            ' block further down, which therefore has to stay after this lookup.
            myC_WA = getWartungsanlage(myAuftrag.WAnlagenNr)

            ' The contract list is fetched by the same plant number. A Nothing or empty list
            ' leaves myC_WV as the fresh instance created above.
            Dim myC_WartVerträge As List(Of cls_WartungVertrag) = getWartVerträge(myAuftrag.WAnlagenNr)
            ' Both checks are needed: a Nothing list would throw on Count, and an empty list has
            ' no element 0.
            If Not myC_WartVerträge Is Nothing Then
                If myC_WartVerträge.Count > 0 Then
                    ' Only the first contract of the plant is used for the contract variables.
                    myC_WV = myC_WartVerträge(0)
                End If
            End If
        End If

        ' No plant was found for the number. The replacement object keeps the order's plant number
        ' so the report still shows it. Because AnlagenNr is then not empty, the measurement and
        ' device blocks below are still attempted for this number.
        If myC_WA Is Nothing Then
            ' The replacement is a fresh instance. Apart from AnlagenNr and Bezeichnung, every
            ' plant variable registered later takes its value from this instance's initial
            ' property values.
            myC_WA = New cls_Wartungsanlage
            myC_WA.AnlagenNr = myAuftrag.WAnlagenNr
            ' This caption reaches the printout through Wartung.AnlagenBezeichnung, so the report
            ' itself shows that the plant was not loaded.
            myC_WA.Bezeichnung = "... Anlage nicht geladen ..."
        End If

        ' These four strings end up in the four WartMessdaten variables. They stay empty when
        ' there is no plant number or no measurement level.
        Dim myLineWartMessdatenHinzugefuegt As String = ""
        Dim myLineWartMessdatenAenderung As String = ""
        Dim myLineWartMessdatenKomplett As String = ""
        Dim myLineWartMessdatenKomplettGedreht As String = ""

        ' Both conditions are always evaluated (And, not AndAlso). This works because myC_WA can
        ' no longer be Nothing here.
        If myAuftrag.WAnlagenNr <> "" And myC_WA.AnlagenNr <> "" Then

            ' Levels and measurement records are both fetched by the order's plant number rather
            ' than by myC_WA.AnlagenNr.
            Dim myEbenen As List(Of cls_WartungMessdatenEbene) = getWartMessdatenEbenen(myAuftrag.WAnlagenNr)
            Dim myMessdaten As List(Of cls_WartungMessdaten) = getWartMessdaten(myAuftrag.WAnlagenNr)
            ' Only the last AllgWartMessdatenDruckLetzte entries of the list are kept. This
            ' happens before any width is measured, so dropped records never widen a column.
            ' Example: 12 entries with a setting of 5 remove the first 7. A setting of 0 or less
            ' keeps all entries.
            If myMessdaten.Count > objSettings.AllgWartMessdatenDruckLetzte Then
                ' The guard against a setting of 0 or less matters. With 0, Count minus 0 would
                ' remove every record, and a negative setting would give RemoveRange a count
                ' larger than the list.
                If objSettings.AllgWartMessdatenDruckLetzte > 0 Then
                    ' RemoveRange(0, n) drops from the front of the list, so the records at the
                    ' end are kept and stay in their original order.
                    myMessdaten.RemoveRange(0, myMessdaten.Count - objSettings.AllgWartMessdatenDruckLetzte)
                End If
            End If

            ' Without a level there are no header cells to lay out, so all four measurement blocks
            ' stay empty even when records exist.
            If Not myEbenen Is Nothing Then
                If myEbenen.Count > 0 Then

                    ' Three tables are built from the same data. MaxByColIdx holds the longest
                    ' cell per column across the header and all kept records, and sets the widths
                    ' of the normal blocks. MaxByLineIdx holds the longest cell per line (0 =
                    ' header, n = nth kept record) and sets the widths of the rotated block.
                    ' NeueZellen_LineIndex0 collects the rotated output, with one entry per header
                    ' column.
                    Dim myDict_Zellen_MaxByColIdx As New Dictionary(Of Integer, Integer)
                    Dim myDict_Zellen_MaxByLineIdx As New Dictionary(Of Integer, Integer)
                    Dim myDict_Zellen_NeueZellen_LineIndex0 As New Dictionary(Of Integer, String)

                    ' This pass only measures. An exception ends it silently and keeps the widths
                    ' found so far. The next pass then stops at the first column or line without a
                    ' width, and its blocks end there.
                    Try
                        ' Measurement data is laid out only by the first level; any further
                        ' entries in myEbenen are not read.
                        Dim myEbene As cls_WartungMessdatenEbene = myEbenen(0)

                        Dim myIndexColHd As Integer
                        myIndexColHd = 0
                        ' Key 0 stands for the header line. Its entry is created before the loop
                        ' so that the first header cell is compared against 0 instead of a missing
                        ' key.
                        myDict_Zellen_MaxByLineIdx.Add(0, 0)
                        For Each myZelleHeader As cls_WartungEbeneHeaderZelle In myEbene.oZellen
                            ' Keys are created the first time a column index is seen. A record
                            ' with more cells than the header therefore adds width keys beyond the
                            ' last header column.
                            If myDict_Zellen_MaxByColIdx.ContainsKey(myIndexColHd) = False Then myDict_Zellen_MaxByColIdx.Add(myIndexColHd, 0)
                            ' Widths are character counts from String.Length. Example: header
                            ' "Temp" (4) with record values "120.5" (5) and "98" (2) gives a
                            ' column width of 5.
                            If myDict_Zellen_MaxByColIdx(myIndexColHd) < myZelleHeader.ZellenInhalt.Length Then
                                myDict_Zellen_MaxByColIdx(myIndexColHd) = myZelleHeader.ZellenInhalt.Length
                            End If

                            ' The header line's width is its longest cell across all columns. In
                            ' the rotated block, all header texts become one column and share this
                            ' width.
                            If myDict_Zellen_MaxByLineIdx(0) < myZelleHeader.ZellenInhalt.Length Then
                                myDict_Zellen_MaxByLineIdx(0) = myZelleHeader.ZellenInhalt.Length
                            End If

                            myIndexColHd += 1
                        Next

                        ' Record lines are numbered from 1 so they never collide with the header's
                        ' key 0. The second pass restarts the same numbering over the same list in
                        ' the same order, which lets it find each record's width through
                        ' myIndexLine.
                        Dim myIndexLine As Integer = 1
                        For Each myMessdatum As cls_WartungMessdaten In myMessdaten
                            ' Add would throw on a duplicate key. That cannot happen here, because
                            ' myIndexLine rises by one for each record.
                            myDict_Zellen_MaxByLineIdx.Add(myIndexLine, 0)
                            ' The column index restarts at 0 for each record, so cells are matched
                            ' to header columns purely by their position.
                            myIndexColHd = 0
                            ' oZellen is indexed by the level object and yields this record's
                            ' cells for level 0.
                            For Each myZellenWert_Ist As cls_WartungGerätZelle In myMessdatum.oZellen(myEbene)
                                If myDict_Zellen_MaxByColIdx.ContainsKey(myIndexColHd) = False Then myDict_Zellen_MaxByColIdx.Add(myIndexColHd, 0)
                                If myDict_Zellen_MaxByColIdx(myIndexColHd) < myZellenWert_Ist.ZellenInhalt.Length Then
                                    myDict_Zellen_MaxByColIdx(myIndexColHd) = myZellenWert_Ist.ZellenInhalt.Length
                                End If

                                ' This is the record's own width, the longest of its cells across
                                ' all columns. Only the rotated block uses it.
                                If myDict_Zellen_MaxByLineIdx(myIndexLine) < myZellenWert_Ist.ZellenInhalt.Length Then
                                    myDict_Zellen_MaxByLineIdx(myIndexLine) = myZellenWert_Ist.ZellenInhalt.Length
                                End If

                                myIndexColHd += 1
                            Next
                            myIndexLine += 1
                        Next
                    Catch ex As Exception
                    End Try

                    Try
                        ' The second pass reads level 0 again. It relies on both dictionaries
                        ' holding a width for every column and line it visits, and a missing key
                        ' throws and ends this pass.
                        Dim myEbene As cls_WartungMessdatenEbene = myEbenen(0)

                        Dim myIndexColHd As Integer
                        myIndexColHd = 0
                        For Each myZelleHeader As cls_WartungEbeneHeaderZelle In myEbene.oZellen
                            ' All three unrotated blocks get the same header line. Each header
                            ' cell goes to StringLeerAuffüllen with its column width, and two
                            ' spaces follow it. Because the widths were measured over records of
                            ' every type, the added block is as wide as the complete block even
                            ' when it shows fewer records.
                            myLineWartMessdatenHinzugefuegt &= StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                            myLineWartMessdatenAenderung &= StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                            myLineWartMessdatenKomplett &= StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "

                            ' Each header column starts its own rotated line, keyed by the column
                            ' index. The width passed here is the header line's width, not the
                            ' column's. Example: headers "Datum" (5) and "Wert" (4) are both
                            ' passed with width 5, so they form the first column of the rotated
                            ' block.
                            myDict_Zellen_NeueZellen_LineIndex0.Add(myIndexColHd, StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByLineIdx(0), True) & "  ")

                            myIndexColHd += 1
                        Next
                        ' Each block's header line ends with a line break even when no record
                        ' follows it.
                        myLineWartMessdatenHinzugefuegt &= vbCrLf
                        myLineWartMessdatenAenderung &= vbCrLf
                        myLineWartMessdatenKomplett &= vbCrLf

                        ' Restarting at 1 keeps myIndexLine equal to the key this record received
                        ' in the measuring pass.
                        Dim myIndexLine As Integer = 1
                        For Each myMessdatum As cls_WartungMessdaten In myMessdaten
                            ' Records of type Auftrag go into the added block and the complete
                            ' block, while all other types go only into the complete block. No
                            ' branch writes to the change block, so for measurement data it holds
                            ' just the header line. Every record goes into the rotated block.
                            If myMessdatum.Herkunftstyp = cls_WartungMessdaten.eHerkunftstyp.AM Then
                                ' AM records are written only to the complete block and the
                                ' rotated block.
                                myIndexColHd = 0
                                For Each myZellenWert_Ist As cls_WartungGerätZelle In myMessdatum.oZellen(myEbene)
                                    ' Column widths come from MaxByColIdx, which was measured over
                                    ' all kept records, whatever their type.
                                    myLineWartMessdatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                    ' Each record must have no more cells than the first level has
                                    ' header cells. The rotated lines are keyed by header column,
                                    ' so an extra cell throws here. The catch then ends the pass,
                                    ' and the remaining records are missing from every measurement
                                    ' block.
                                    myDict_Zellen_NeueZellen_LineIndex0(myIndexColHd) &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByLineIdx(myIndexLine), True) & "  "
                                    myIndexColHd += 1
                                Next
                                ' Each record closes its line in the complete block here. Rotated
                                ' lines are closed only once, after all records have been
                                ' appended.
                                myLineWartMessdatenKomplett &= vbCrLf

                            ElseIf myMessdatum.Herkunftstyp = cls_WartungMessdaten.eHerkunftstyp.Auftrag Then
                                ' Auftrag records are the only ones written to the added
                                ' measurement block.
                                myIndexColHd = 0
                                For Each myZellenWert_Ist As cls_WartungGerätZelle In myMessdatum.oZellen(myEbene)
                                    myLineWartMessdatenHinzugefuegt &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                    myLineWartMessdatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                    myDict_Zellen_NeueZellen_LineIndex0(myIndexColHd) &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByLineIdx(myIndexLine), True) & "  "

                                    myIndexColHd += 1
                                Next
                                ' The line break follows the record in both blocks that received
                                ' its cells.
                                myLineWartMessdatenHinzugefuegt &= vbCrLf
                                myLineWartMessdatenKomplett &= vbCrLf
                            Else
                                ' Records of any type not matched above take this branch.
                                myIndexColHd = 0
                                For Each myZellenWert_Ist As cls_WartungGerätZelle In myMessdatum.oZellen(myEbene)
                                    myLineWartMessdatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                    ' A record with fewer cells than the header appends nothing to
                                    ' the rotated lines of the later columns. In those lines, the
                                    ' cells of later records then no longer line up with the other
                                    ' lines.
                                    myDict_Zellen_NeueZellen_LineIndex0(myIndexColHd) &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByLineIdx(myIndexLine), True) & "  "
                                    myIndexColHd += 1
                                Next
                                myLineWartMessdatenKomplett &= vbCrLf
                            End If
                            ' The line counter rises for every record, whatever branch it took, so
                            ' it stays in step with the measuring pass.
                            myIndexLine += 1
                        Next
                    Catch ex As Exception
                    End Try

                    ' The rotated block gets one line per header column, in the order the columns
                    ' were added.
                    myLineWartMessdatenKomplettGedreht = ""
                    If Not myDict_Zellen_NeueZellen_LineIndex0 Is Nothing Then
                        For Each myIdx_MaxLength As Integer In myDict_Zellen_NeueZellen_LineIndex0.Keys
                            ' Each rotated line is the header cell followed by one cell per
                            ' record, closed with CrLf. A level without header cells leaves this
                            ' block empty.
                            myLineWartMessdatenKomplettGedreht &= myDict_Zellen_NeueZellen_LineIndex0(myIdx_MaxLength) & vbCrLf
                        Next
                    End If
                End If
            End If
        End If

        ' These three device blocks are built level by level. Unlike the measurement data, every
        ' level in the list is printed, not only the first.
        Dim myLineWartGeraetedatenHinzugefuegt As String = ""
        Dim myLineWartGeraetedatenAenderung As String = ""
        Dim myLineWartGeraetedatenKomplett As String = ""

        ' The device lookups also use the order's plant number. With no number, all three device
        ' blocks stay empty.
        If myAuftrag.WAnlagenNr <> "" And myC_WA.AnlagenNr <> "" Then
            ' By default, all device levels of the plant are used.
            Dim myEbenen As List(Of cls_WartungGeräteEbene) = getWartGeräteEbenen(myAuftrag.WAnlagenNr)
            '-----------------------22.03.2012 --------------------------
            If Not myFrmZusatzdokumente Is Nothing Then
                If Not myFrmZusatzdokumente.myWartungGeräteEbenenSelected Is Nothing Then
                    If myFrmZusatzdokumente.myWartungGeräteEbenenSelected.Count > 0 Then
                        ' myEbenen then refers to the selection list itself, so the loop below
                        ' iterates that list and the getWartGeräteEbenen result is dropped.
                        myEbenen = myFrmZusatzdokumente.myWartungGeräteEbenenSelected
                    Else
                        ' Clearing the list, instead of keeping the plant's levels, makes an empty
                        ' selection mean that all three device blocks stay empty.
                        myEbenen.Clear()
                    End If
                End If
            End If
            '-----------------------22.03.2012 --------------------------

            For Each myEbene As cls_WartungGeräteEbene In myEbenen
                ' Devices are fetched per level, by the level's Ebene value and the order's plant
                ' number.
                Dim myGeräte As List(Of cls_WartungGerät) = getWartGeräte(myEbene.Ebene, myAuftrag.WAnlagenNr)
                ' Both flags are reset for each level, so whether a level shows up in the added or
                ' change block depends only on its own devices.
                Dim myExists_HinzugefuegteGeräte As Boolean = False
                Dim myExists_Gerätewertänderung As Boolean = False

                ' This pass only sets the two flags. A level appears in the added block only if it
                ' has at least one device of type Auftrag, and in the change block only if it has
                ' one of type Auftrag_geändert. The complete block always gets the level, even
                ' when it has no devices.
                Try
                    Dim myIndexLine As Integer = 0        'Enthält evtl. Header
                    Dim myIndexColHd As Integer
                    myIndexColHd = 1
                    For Each myGerät As cls_WartungGerät In myGeräte
                        ' An Auftrag device marks the level for the added block.
                        If myGerät.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.Auftrag Then
                            myExists_HinzugefuegteGeräte = True
                        ElseIf myGerät.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.Auftrag_geändert Then
                            ' An Auftrag_geändert device marks the level for the change block. AM
                            ' and other types set neither flag.
                            myExists_Gerätewertänderung = True
                        End If
                        myIndexColHd += 1
                    Next
                Catch ex As Exception
                End Try

                ' The level caption precedes its header line in each block where the level is
                ' shown.
                If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= myEbene.EbeneBeschr & vbCrLf
                ' With neither flag set, the level leaves no trace in the added or change block,
                ' not even its caption.
                If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= myEbene.EbeneBeschr & vbCrLf
                ' The complete block always starts the level with its caption line.
                myLineWartGeraetedatenKomplett &= myEbene.EbeneBeschr & vbCrLf

                ' Widths are measured anew for each level, since each level has its own header
                ' cells. A device with more cells than the header still gets a width for the extra
                ' columns from the loop over the devices.
                Dim myDict_Zellen_MaxByColIdx As New Dictionary(Of Integer, Integer)
                Try
                    Dim myIndexColHd As Integer
                    myIndexColHd = 0
                    ' Header widths are measured first and set the starting column widths, which
                    ' the devices can then widen.
                    For Each myZelleHeader As cls_WartungEbeneHeaderZelle In myEbene.oZellen
                        If myDict_Zellen_MaxByColIdx.ContainsKey(myIndexColHd) = False Then myDict_Zellen_MaxByColIdx.Add(myIndexColHd, 0)
                        If myDict_Zellen_MaxByColIdx(myIndexColHd) < myZelleHeader.ZellenInhalt.Length Then
                            myDict_Zellen_MaxByColIdx(myIndexColHd) = myZelleHeader.ZellenInhalt.Length
                        End If
                        myIndexColHd += 1
                    Next

                    Dim myIndexLine As Integer = 1
                    For Each myGerät As cls_WartungGerät In myGeräte
                        myIndexColHd = 0
                        ' Devices of every type are measured. An AM device can therefore widen a
                        ' column in the added or change block even though it is not printed there.
                        For Each myZellenWert_Ist As cls_WartungGerätZelle In myGerät.oZellen(myEbene)
                            If myDict_Zellen_MaxByColIdx.ContainsKey(myIndexColHd) = False Then myDict_Zellen_MaxByColIdx.Add(myIndexColHd, 0)
                            If myDict_Zellen_MaxByColIdx(myIndexColHd) < myZellenWert_Ist.ZellenInhalt.Length Then
                                myDict_Zellen_MaxByColIdx(myIndexColHd) = myZellenWert_Ist.ZellenInhalt.Length
                            End If
                            myIndexColHd += 1
                        Next
                        myIndexLine += 1
                    Next
                Catch ex As Exception
                End Try

                ' If the measuring pass ended early, this pass throws at the first column without
                ' a width and the level's blocks stop there. The caption above and the closing
                ' blank lines below are still written.
                Try
                    Dim myIndexColHd As Integer
                    myIndexColHd = 0
                    For Each myZelleHeader As cls_WartungEbeneHeaderZelle In myEbene.oZellen
                        ' The header line goes only into the blocks whose flag was set for this
                        ' level.
                        If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                        If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                        myLineWartGeraetedatenKomplett &= StringLeerAuffüllen(myZelleHeader.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                        myIndexColHd += 1
                    Next
                    If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= vbCrLf
                    If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= vbCrLf
                    ' The complete block always gets the header line and its line break.
                    myLineWartGeraetedatenKomplett &= vbCrLf

                    Dim myIndexLine As Integer = 1
                    For Each myGerät As cls_WartungGerät In myGeräte
                        ' AM devices go only into the complete block. Auftrag devices go into the
                        ' added and complete blocks, and Auftrag_geändert devices into the change
                        ' and complete blocks. Any other type goes into every block in which the
                        ' level is shown, so unchanged devices appear next to the added or changed
                        ' ones.
                        If myGerät.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.AM Then
                            ' AM devices appear only in the complete block.
                            myIndexColHd = 0
                            For Each myZellenWert_Ist As cls_WartungGerätZelle In myGerät.oZellen(myEbene)
                                myLineWartGeraetedatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myIndexColHd += 1
                            Next

                            myLineWartGeraetedatenKomplett &= vbCrLf
                        ElseIf myGerät.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.Auftrag Then
                            myIndexColHd = 0
                            For Each myZellenWert_Ist As cls_WartungGerätZelle In myGerät.oZellen(myEbene)
                                ' Like every write to the added block, this one is guarded by the
                                ' level's flag.
                                If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myLineWartGeraetedatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myIndexColHd += 1
                            Next
                            If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= vbCrLf
                            myLineWartGeraetedatenKomplett &= vbCrLf
                        ElseIf myGerät.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.Auftrag_geändert Then
                            myIndexColHd = 0
                            For Each myZellenWert_Ist As cls_WartungGerätZelle In myGerät.oZellen(myEbene)
                                ' Like every write to the change block, this one is guarded by the
                                ' level's flag.
                                If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myLineWartGeraetedatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myIndexColHd += 1
                            Next
                            If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= vbCrLf
                            myLineWartGeraetedatenKomplett &= vbCrLf
                        Else
                            myIndexColHd = 0
                            For Each myZellenWert_Ist As cls_WartungGerätZelle In myGerät.oZellen(myEbene)
                                ' Devices of other types are copied into the added and change
                                ' blocks as well, but only for levels where a flag opened those
                                ' blocks.
                                If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myLineWartGeraetedatenKomplett &= StringLeerAuffüllen(myZellenWert_Ist.ZellenInhalt, myDict_Zellen_MaxByColIdx(myIndexColHd), True) & "  "
                                myIndexColHd += 1
                            Next
                            If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= vbCrLf
                            If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= vbCrLf
                            myLineWartGeraetedatenKomplett &= vbCrLf
                        End If
                        myIndexLine += 1
                    Next
                Catch ex As Exception
                End Try

                ' A blank line closes each level, only in the blocks where that level appeared.
                If myExists_HinzugefuegteGeräte = True Then myLineWartGeraetedatenHinzugefuegt &= vbCrLf
                If myExists_Gerätewertänderung = True Then myLineWartGeraetedatenAenderung &= vbCrLf
                myLineWartGeraetedatenKomplett &= vbCrLf
            Next
        End If

        '----------------------------------------------------------------------------------------------------------------
        ll_DruckAuftrag.Variables.Add("WartMessdatenHinzugefuegtMM", myLineWartMessdatenHinzugefuegt)
        ' Every text block variable is registered on each call. When there is no plant number or
        ' no data, it holds an empty string, so the layout always finds it.
        ll_DruckAuftrag.Variables.Add("WartMessdatenAenderungMM", myLineWartMessdatenAenderung)
        ' The complete measurement block holds records of every type, after the cut to the last
        ' AllgWartMessdatenDruckLetzte entries.
        ll_DruckAuftrag.Variables.Add("WartMessdatenKomplettMM", myLineWartMessdatenKomplett)
        ' The rotated block has one line per header column and one cell per record, instead of one
        ' line per record.
        ll_DruckAuftrag.Variables.Add("WartMessdatenKomplettMMGedreht", myLineWartMessdatenKomplettGedreht)

        ' The added device block lists only levels that have at least one Auftrag device.
        ll_DruckAuftrag.Variables.Add("WartGeraetedatenHinzugefuegtMM", myLineWartGeraetedatenHinzugefuegt)
        ' The change device block lists only levels that have at least one Auftrag_geändert
        ' device.
        ll_DruckAuftrag.Variables.Add("WartGeraetedatenAenderungMM", myLineWartGeraetedatenAenderung)
        ' The complete device block lists every processed level, each one ending with a blank
        ' line.
        ll_DruckAuftrag.Variables.Add("WartGeraetedatenKomplettMM", myLineWartGeraetedatenKomplett)

        ' Of the plant's address fields only AnlagenAdr and the five user fields are filled; all
        ' other Anlage_ variables are registered empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_AdrKuerzel", myC_WA.AnlagenAdr)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Bank_Name", "")
        ' The five user fields are taken straight from the plant object. For a replacement plant,
        ' they hold that fresh instance's initial values.
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld1", myC_WA.BenutzerFeld1)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld2", myC_WA.BenutzerFeld2)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld3", myC_WA.BenutzerFeld3)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld4", myC_WA.BenutzerFeld4)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld5", myC_WA.BenutzerFeld5)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Vorname", "")
        ' Remark, caption, number and location come from the plant object. For a replacement
        ' plant, only the number and the caption are set explicitly.
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenBemerkung", myC_WA.Bemerkungen)
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenBezeichnung", myC_WA.Bezeichnung)
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenNr", myC_WA.AnlagenNr)
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenOrt", myC_WA.AnlagenOrt)
        ' Antritt is passed as text through ToString, unlike the two contract flags further down,
        ' which stay Boolean.
        ll_DruckAuftrag.Variables.Add("Wartung.AntrittPrioritaet", myC_WA.Antritt.ToString)
        ' The order, appointment, tax and user fields from here down to Wartung.User_ID are all
        ' registered with empty strings.
        ll_DruckAuftrag.Variables.Add("Wartung.Auftraggeber", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Auftragsnummer", "")
        ll_DruckAuftrag.Variables.Add("Wartung.BenutzerID", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Betreff_AuszufArbeiten", "")
        ' The fuel type comes from the plant object.
        ll_DruckAuftrag.Variables.Add("Wartung.Brennstoffart", myC_WA.Brennstoffart)
        ll_DruckAuftrag.Variables.Add("Wartung.DatumsOrt", "")
        ll_DruckAuftrag.Variables.Add("Wartung.exAuftragsNummer", "")
        ' Wartung.Hauptmonteur is fed from the plant's Monteur, while Wartung.NameMonteur below
        ' stays empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Hauptmonteur", myC_WA.Monteur)
        ll_DruckAuftrag.Variables.Add("Wartung.Info1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Info2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Info3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.NaechsterTermin", "")
        ll_DruckAuftrag.Variables.Add("Wartung.NameMonteur", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Sachbearbeiter", "")
        ' Wartung.Selekt uses the plant's Selekt. The contract's Selekt goes into
        ' Wartung.VertragSelekt.
        ll_DruckAuftrag.Variables.Add("Wartung.Selekt", myC_WA.Selekt)
        ll_DruckAuftrag.Variables.Add("Wartung.StundenvorgabeLtVertrag", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminDatum", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminDatumBis", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminSelekt", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Termintext", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminUhrzeit", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminUhrzeitBis", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Umsatzsteuer_ID_Nummer", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Umsatzsteuer_Nummer", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressEmail", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressMobil", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressTel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressVorname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_ID", "")
        ' Dates are printed as day.month.year. An unset Ende equal to Date.MinValue reads
        ' "01.01.0001" here, while the check below treats it as a contract without end.
        ll_DruckAuftrag.Variables.Add("Wartung.VertragBeginn", (myC_WV.Beginn).ToString("dd.MM.yyyy"))
        ll_DruckAuftrag.Variables.Add("Wartung.VertragEnde", myC_WV.Ende.ToString("dd.MM.yyyy"))
        ' This is the Selekt of the first contract, or of the fresh instance when the plant has no
        ' contract.
        ll_DruckAuftrag.Variables.Add("Wartung.VertragSelekt", myC_WV.Selekt)
        '09.10.2009
        Dim myVertragspositionenAbrechnen As Boolean = False
        Dim myVertragVorhanden As Boolean = False

        ' Contract positions are billed only when the contract does not include material, so the
        ' report gets the opposite of WartungInclMaterial.
        If myC_WV.WartungInclMaterial = True Then
            ' When material is included, the contract positions are not billed.
            myVertragspositionenAbrechnen = False
        Else
            ' This branch also runs for the fresh contract instance whenever its
            ' WartungInclMaterial is not True.
            myVertragspositionenAbrechnen = True
        End If

        ' A contract counts only when VertragZurueck is 1 and it began strictly before today. Its
        ' end must also be unset (Date.MinValue) or strictly after today. Example: a contract
        ' starting today or ending today is not counted.
        If myC_WV.VertragZurueck = 1 And myC_WV.Beginn < Date.Today Then 'richtigherum !!!
            ' Or evaluates both comparisons, which is harmless for dates. Example: an Ende one day
            ' before today or equal to today fails, and an Ende one day after today passes.
            If myC_WV.Ende = Date.MinValue Or myC_WV.Ende > Date.Today Then 'richtigherum !!!
                myVertragVorhanden = True
            End If
        End If

        ' Both values are passed to the report as Boolean, not as text.
        ll_DruckAuftrag.Variables.Add("Wartung.VertragspositionenAbrechnen", myVertragspositionenAbrechnen)
        ' The two flags are derived from different contract fields and are passed to the layout
        ' independently of each other.
        ll_DruckAuftrag.Variables.Add("Wartung.Vertragvorhanden", myVertragVorhanden)

        '-----------------------------------
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_AdrKuerzel", "")
        ' The address fields for Eigentuemer, Hausmeister, Hausverwalter, Mieter, Paechter and
        ' Rechnung are all registered with empty values, so layouts that use them still resolve.
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Vorname", "")
        ' The Hausmeister group has the same 29 fields, all empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Vorname", "")
        ' The Hausverwalter group has the same 29 fields, all empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Vorname", "")
        ' The Mieter group has the same 29 fields, all empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Vorname", "")
        ' The Paechter group has the same 29 fields, all empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Vorname", "")
        ' The Rechnung group has the same 29 fields, all empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Vorname", "")
        '-------------------------------------------

        If myAuftrag.MontageauftragsART = 3 Then
            ' The daily-report variables are registered only for MontageauftragsART 3 with
            ' _myTagesbericht set. Otherwise they are absent from the variable list altogether,
            ' unlike the empty variables above.
            If Not Me._myTagesbericht Is Nothing Then
                ' Wetter and Temperatur are read from the object held in _myTagesbericht, which
                ' supplies all seven Tagesbericht variables.
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.Wetter", _myTagesbericht.Wetter)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.Temperatur", _myTagesbericht.Temperatur)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.AnordnungFachbauleitung", _myTagesbericht.AnordnungFachbauleitung)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.Regiearbeiten", _myTagesbericht.Regiearbeiten)
                ' The three Allgemein values are passed as the object holds them, with no
                ' conversion here.
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Allgemein.AnzahlBeschaeftigte", Me._myTagesbericht.AnzahlBeschaeftigte)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Allgemein.GesamtArbeitszeitProduktiv", Me._myTagesbericht.GesamtArbeitszeitProduktiv)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Allgemein.GesamtArbeitszeit", Me._myTagesbericht.GesamtArbeitszeit)
            End If
        End If

    End Sub

End Class
