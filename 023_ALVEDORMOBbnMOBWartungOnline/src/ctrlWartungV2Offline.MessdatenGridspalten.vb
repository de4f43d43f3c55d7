' Sets up the column headers of the grid of existing measurement data, based on the measurement
' type of the records already loaded. The single routine reads two class-level lists: the
' measurement records and the catalogue of measurement types. It takes the type of the first
' record that has one and looks that type up in the catalogue, storing the match in the shared
' field oArtMessung. When there is a match, it hides the fallback column NichtKonvertierbar. Then,
' for each of the 50 value slots, it either writes the slot's type name into header row 0 or hides
' that slot's columns. Both lists must be filled before the call; if either is Nothing, or no type
' matches, the grid is left as it was.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.subDatenbankAllgemein
Imports ALVEDOR.MOB.bnMOBAdress
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.melriTix.subzsubEinstellungenBasis


Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Works in two stages: first find the measurement type, then reshape the grid columns for it.
    ''' Its side effects are the oArtMessung field and the column visibility and row-0 text of
    ''' Grid_Messdaten_Bestehende. oArtMessung is reset to Nothing whenever both lists exist, and
    ''' holds the found type afterwards. Repeating a call with the same data gives the same result,
    ''' because it only hides columns and overwrites captions. It never sets Visible back to True,
    ''' so a column hidden on one call stays hidden on later calls as far as this routine goes.
    ''' </summary>
    Private Sub Aktualisiere_Tab_MessdatenGridspalten()
        'Messgrößenzeilen auswerten
        'Leider wird hier auf "wisse vorher" zurückgegriffen, so dass Messdaten, die zu einem neuen Messdaten zugeordnet werden sollen, hier nicht beachtet
        'werden!
        'Bsp:    1. Messwerte, die unter 'Messung' eingegeben werden sind hier nicht verfügbar!!
        '        2. Messwerte, die durch manuelle Auswahl entstehen (Überschriften-Label) werden hier beachtet

        Dim sArtMessung As String
        ' Both lists must exist; if either is Nothing the routine does nothing at all, and
        ' oArtMessung keeps whatever value it had before. With And both tests are always
        ' evaluated, which does no harm here because each one is only a Nothing check.
        If Not myWartungMessdaten Is Nothing And Not myWartungMessdatenArten Is Nothing Then
            'Zunächst Messgröße ermitteln
            oArtMessung = Nothing
            ' An empty record list skips the search, so oArtMessung stays Nothing from the line
            ' above and no column or caption is changed.
            If myWartungMessdaten.Count > 0 Then
                ' Starts empty so that, if no record carries a type, the catalogue search below
                ' compares each entry against the empty string. In that case a catalogue entry
                ' whose Art is also empty would be picked.
                sArtMessung = ""
                ' Only the first record with a non-empty Art decides the type for the whole grid;
                ' later records are not checked for agreement. Example: records with Art "", "A",
                ' "B" in that order give sArtMessung = "A".
                For Each oMesswert As cls_W2Messdaten In myWartungMessdaten
                    ' Records with an empty Art are skipped, so a leading record without a type
                    ' does not end the search.
                    If oMesswert.Art <> "" Then
                        sArtMessung = oMesswert.Art
                        ' Leaving at the first hit keeps the earliest type found in list order,
                        ' not the last one.
                        Exit For
                    End If
                Next
                ' A linear search over the type catalogue, so the catalogue does not need to be
                ' sorted or keyed.
                For Each oArt As cls_W2MessdatenArten In myWartungMessdatenArten
                    ' Matching is a plain string comparison of the two Art values under the
                    ' project's Option Compare setting, with no trimming. A value that differs
                    ' only by spaces therefore finds no entry and leaves oArtMessung Nothing.
                    If oArt.Art = sArtMessung Then
                        'Messgröße gefunden, weitere Auswertung!
                        oArtMessung = oArt
                        ' If the catalogue holds the same Art more than once, the first entry in
                        ' list order is used.
                        Exit For
                    End If
                Next
            End If
            '2 Aktualisierung mit gefundener oArtMessung
            If Not oArtMessung Is Nothing Then
                '=====================================
                'Messdaten-Grid Pflegen
                Dim cMesswert01 As Integer
                ' Slots 1 to 10 come in pairs: a current-value column and a second column for the
                ' earlier value of the same quantity. Each pair is shown or hidden together below.
                Dim cMesswertZuvor01 As Integer
                Dim cMesswert02 As Integer
                Dim cMesswertZuvor02 As Integer
                Dim cMesswert03 As Integer
                Dim cMesswertZuvor03 As Integer
                Dim cMesswert04 As Integer
                Dim cMesswertZuvor04 As Integer
                Dim cMesswert05 As Integer
                Dim cMesswertZuvor05 As Integer
                Dim cMesswert06 As Integer
                Dim cMesswertZuvor06 As Integer
                Dim cMesswert07 As Integer
                Dim cMesswertZuvor07 As Integer
                Dim cMesswert08 As Integer
                Dim cMesswertZuvor08 As Integer
                Dim cMesswert09 As Integer
                Dim cMesswertZuvor09 As Integer
                Dim cMesswert10 As Integer
                Dim cMesswertZuvor10 As Integer
                ' From slot 11 on there is no earlier-value column, so only one column index is
                ' kept per slot.
                Dim cMesswert11 As Integer
                Dim cMesswert12 As Integer
                Dim cMesswert13 As Integer
                Dim cMesswert14 As Integer
                Dim cMesswert15 As Integer
                Dim cMesswert16 As Integer
                Dim cMesswert17 As Integer
                Dim cMesswert18 As Integer
                Dim cMesswert19 As Integer
                Dim cMesswert20 As Integer
                Dim cMesswert21 As Integer
                Dim cMesswert22 As Integer
                Dim cMesswert23 As Integer
                Dim cMesswert24 As Integer
                Dim cMesswert25 As Integer
                Dim cMesswert26 As Integer
                Dim cMesswert27 As Integer
                Dim cMesswert28 As Integer
                Dim cMesswert29 As Integer
                Dim cMesswert30 As Integer
                Dim cMesswert31 As Integer
                Dim cMesswert32 As Integer
                Dim cMesswert33 As Integer
                Dim cMesswert34 As Integer
                Dim cMesswert35 As Integer
                Dim cMesswert36 As Integer
                Dim cMesswert37 As Integer
                Dim cMesswert38 As Integer
                Dim cMesswert39 As Integer
                Dim cMesswert40 As Integer
                Dim cMesswert41 As Integer
                Dim cMesswert42 As Integer
                Dim cMesswert43 As Integer
                Dim cMesswert44 As Integer
                Dim cMesswert45 As Integer
                Dim cMesswert46 As Integer
                Dim cMesswert47 As Integer
                Dim cMesswert48 As Integer
                Dim cMesswert49 As Integer
                Dim cMesswert50 As Integer
                ' Index of the fallback column; once a type has been found it is hidden below.
                Dim cNichtKonvertierbar As Integer
                ' Indices are looked up by column name once, before any visibility change. The
                ' blocks below can then address columns by position and still hit the right ones
                ' if the grid's column order differs from the slot numbering. Every one of these
                ' named columns has to exist in the grid.
                cMesswert01 = Grid_Messdaten_Bestehende.Cols("Messwert01").Index
                cMesswertZuvor01 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor01").Index
                cMesswert02 = Grid_Messdaten_Bestehende.Cols("Messwert02").Index
                cMesswertZuvor02 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor02").Index
                cMesswert03 = Grid_Messdaten_Bestehende.Cols("Messwert03").Index
                cMesswertZuvor03 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor03").Index
                cMesswert04 = Grid_Messdaten_Bestehende.Cols("Messwert04").Index
                cMesswertZuvor04 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor04").Index
                cMesswert05 = Grid_Messdaten_Bestehende.Cols("Messwert05").Index
                cMesswertZuvor05 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor05").Index
                cMesswert06 = Grid_Messdaten_Bestehende.Cols("Messwert06").Index
                cMesswertZuvor06 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor06").Index
                cMesswert07 = Grid_Messdaten_Bestehende.Cols("Messwert07").Index
                cMesswertZuvor07 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor07").Index
                cMesswert08 = Grid_Messdaten_Bestehende.Cols("Messwert08").Index
                cMesswertZuvor08 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor08").Index
                cMesswert09 = Grid_Messdaten_Bestehende.Cols("Messwert09").Index
                cMesswertZuvor09 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor09").Index
                cMesswert10 = Grid_Messdaten_Bestehende.Cols("Messwert10").Index
                cMesswertZuvor10 = Grid_Messdaten_Bestehende.Cols("MesswertZuvor10").Index
                ' For slots 11 to 50 only the current-value column is looked up, matching the
                ' declarations above.
                cMesswert11 = Grid_Messdaten_Bestehende.Cols("Messwert11").Index
                cMesswert12 = Grid_Messdaten_Bestehende.Cols("Messwert12").Index
                cMesswert13 = Grid_Messdaten_Bestehende.Cols("Messwert13").Index
                cMesswert14 = Grid_Messdaten_Bestehende.Cols("Messwert14").Index
                cMesswert15 = Grid_Messdaten_Bestehende.Cols("Messwert15").Index
                cMesswert16 = Grid_Messdaten_Bestehende.Cols("Messwert16").Index
                cMesswert17 = Grid_Messdaten_Bestehende.Cols("Messwert17").Index
                cMesswert18 = Grid_Messdaten_Bestehende.Cols("Messwert18").Index
                cMesswert19 = Grid_Messdaten_Bestehende.Cols("Messwert19").Index
                cMesswert20 = Grid_Messdaten_Bestehende.Cols("Messwert20").Index
                cMesswert21 = Grid_Messdaten_Bestehende.Cols("Messwert21").Index
                cMesswert22 = Grid_Messdaten_Bestehende.Cols("Messwert22").Index
                cMesswert23 = Grid_Messdaten_Bestehende.Cols("Messwert23").Index
                cMesswert24 = Grid_Messdaten_Bestehende.Cols("Messwert24").Index
                cMesswert25 = Grid_Messdaten_Bestehende.Cols("Messwert25").Index
                cMesswert26 = Grid_Messdaten_Bestehende.Cols("Messwert26").Index
                cMesswert27 = Grid_Messdaten_Bestehende.Cols("Messwert27").Index
                cMesswert28 = Grid_Messdaten_Bestehende.Cols("Messwert28").Index
                cMesswert29 = Grid_Messdaten_Bestehende.Cols("Messwert29").Index
                cMesswert30 = Grid_Messdaten_Bestehende.Cols("Messwert30").Index
                cMesswert31 = Grid_Messdaten_Bestehende.Cols("Messwert31").Index
                cMesswert32 = Grid_Messdaten_Bestehende.Cols("Messwert32").Index
                cMesswert33 = Grid_Messdaten_Bestehende.Cols("Messwert33").Index
                cMesswert34 = Grid_Messdaten_Bestehende.Cols("Messwert34").Index
                cMesswert35 = Grid_Messdaten_Bestehende.Cols("Messwert35").Index
                cMesswert36 = Grid_Messdaten_Bestehende.Cols("Messwert36").Index
                cMesswert37 = Grid_Messdaten_Bestehende.Cols("Messwert37").Index
                cMesswert38 = Grid_Messdaten_Bestehende.Cols("Messwert38").Index
                cMesswert39 = Grid_Messdaten_Bestehende.Cols("Messwert39").Index
                cMesswert40 = Grid_Messdaten_Bestehende.Cols("Messwert40").Index
                cMesswert41 = Grid_Messdaten_Bestehende.Cols("Messwert41").Index
                cMesswert42 = Grid_Messdaten_Bestehende.Cols("Messwert42").Index
                cMesswert43 = Grid_Messdaten_Bestehende.Cols("Messwert43").Index
                cMesswert44 = Grid_Messdaten_Bestehende.Cols("Messwert44").Index
                cMesswert45 = Grid_Messdaten_Bestehende.Cols("Messwert45").Index
                cMesswert46 = Grid_Messdaten_Bestehende.Cols("Messwert46").Index
                cMesswert47 = Grid_Messdaten_Bestehende.Cols("Messwert47").Index
                cMesswert48 = Grid_Messdaten_Bestehende.Cols("Messwert48").Index
                cMesswert49 = Grid_Messdaten_Bestehende.Cols("Messwert49").Index
                cMesswert50 = Grid_Messdaten_Bestehende.Cols("Messwert50").Index
                ' Resolved last and used right after; it is the only column this routine hides
                ' without checking a type name.
                cNichtKonvertierbar = Grid_Messdaten_Bestehende.Cols("NichtKonvertierbar").Index
                '3 nicht konvertierbar ausblenden, da Art ermittelt
                Grid_Messdaten_Bestehende.Cols(cNichtKonvertierbar).Visible = False

                'Messwert 1
                If oArtMessung.MesswertTyp01 = "" Then
                    ' An empty type name marks the slot as unused for this measurement type. Both
                    ' its current and earlier columns are hidden rather than left with a blank
                    ' caption. In VB a Nothing string compares equal to "", so a slot whose name
                    ' is Nothing is hidden as well.
                    Grid_Messdaten_Bestehende.Cols(cMesswert01).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor01).Visible = False
                Else
                    ' Row 0 acts as the caption row: the slot's type name replaces the column's
                    ' header text, and the column's visibility is left as it is.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert01, oArtMessung.MesswertTyp01)
                    ' The earlier-value caption is built from the same name with " zuvor"
                    ' appended. For example, a type name of "X" gives the captions "X" and "X
                    ' zuvor".
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor01, oArtMessung.MesswertTyp01 & " zuvor")
                End If

                'Messwert 2
                If oArtMessung.MesswertTyp02 = "" Then
                    ' Same pattern as slot 1. Each slot is decided on its own, so unused slots
                    ' need not come at the end; a type may use slots 1 and 3 while slot 2 is
                    ' hidden.
                    Grid_Messdaten_Bestehende.Cols(cMesswert02).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor02).Visible = False
                Else
                    ' Caption texts come straight from the catalogue entry; the header of slot 2
                    ' changes only through MesswertTyp02.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert02, oArtMessung.MesswertTyp02)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor02, oArtMessung.MesswertTyp02 & " zuvor")
                End If
                'Messwert 3
                If oArtMessung.MesswertTyp03 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert03).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor03).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert03, oArtMessung.MesswertTyp03)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor03, oArtMessung.MesswertTyp03 & " zuvor")
                End If
                'Messwert 4
                If oArtMessung.MesswertTyp04 = "" Then
                    ' An unused slot 4 hides both of its columns; neither column keeps a visible
                    ' blank header.
                    Grid_Messdaten_Bestehende.Cols(cMesswert04).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor04).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert04, oArtMessung.MesswertTyp04)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor04, oArtMessung.MesswertTyp04 & " zuvor")
                End If
                'Messwert 5
                If oArtMessung.MesswertTyp05 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert05).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor05).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert05, oArtMessung.MesswertTyp05)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor05, oArtMessung.MesswertTyp05 & " zuvor")
                End If
                'Messwert 6
                If oArtMessung.MesswertTyp06 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert06).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor06).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert06, oArtMessung.MesswertTyp06)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor06, oArtMessung.MesswertTyp06 & " zuvor")
                End If
                'Messwert 7
                If oArtMessung.MesswertTyp07 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert07).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor07).Visible = False
                Else
                    ' The header pair for slot 7 follows the same naming rule: the type name, then
                    ' the same name plus " zuvor".
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert07, oArtMessung.MesswertTyp07)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor07, oArtMessung.MesswertTyp07 & " zuvor")
                End If
                'Messwert 8
                If oArtMessung.MesswertTyp08 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert08).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor08).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert08, oArtMessung.MesswertTyp08)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor08, oArtMessung.MesswertTyp08 & " zuvor")
                End If
                'Messwert 9
                If oArtMessung.MesswertTyp09 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert09).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor09).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert09, oArtMessung.MesswertTyp09)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor09, oArtMessung.MesswertTyp09 & " zuvor")
                End If
                'Messwert 10
                If oArtMessung.MesswertTyp10 = "" Then
                    ' Slot 10 is the last paired slot. Any change to the pairing must keep these
                    ' two hide calls matched with the two captions below.
                    Grid_Messdaten_Bestehende.Cols(cMesswert10).Visible = False
                    Grid_Messdaten_Bestehende.Cols(cMesswertZuvor10).Visible = False
                Else
                    ' The last derived " zuvor" caption in the routine; no slot above 10 gets one.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert10, oArtMessung.MesswertTyp10)
                    Grid_Messdaten_Bestehende.SetData(0, cMesswertZuvor10, oArtMessung.MesswertTyp10 & " zuvor")
                End If

                'Messwert 11
                If oArtMessung.MesswertTyp11 = "" Then
                    ' From here on an empty type name hides only the single value column, because
                    ' these slots have no earlier-value column.
                    Grid_Messdaten_Bestehende.Cols(cMesswert11).Visible = False
                Else
                    ' Only one caption is written for slots 11 to 50; no " zuvor" header is
                    ' produced.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert11, oArtMessung.MesswertTyp11)
                End If

                'Messwert 12
                If oArtMessung.MesswertTyp12 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert12).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert12, oArtMessung.MesswertTyp12)
                End If

                'Messwert 13
                If oArtMessung.MesswertTyp13 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert13).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert13, oArtMessung.MesswertTyp13)
                End If
                'Messwert 14
                If oArtMessung.MesswertTyp14 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert14).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert14, oArtMessung.MesswertTyp14)
                End If
                'Messwert 15
                If oArtMessung.MesswertTyp15 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert15).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert15, oArtMessung.MesswertTyp15)
                End If
                'Messwert 16
                If oArtMessung.MesswertTyp16 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert16).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert16, oArtMessung.MesswertTyp16)
                End If
                'Messwert 17
                If oArtMessung.MesswertTyp17 = "" Then
                    ' As with every slot, hiding depends only on the catalogue entry of the found
                    ' type, not on whether any record actually holds a value in this column.
                    Grid_Messdaten_Bestehende.Cols(cMesswert17).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert17, oArtMessung.MesswertTyp17)
                End If
                'Messwert 18
                If oArtMessung.MesswertTyp18 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert18).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert18, oArtMessung.MesswertTyp18)
                End If
                'Messwert 19
                If oArtMessung.MesswertTyp19 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert19).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert19, oArtMessung.MesswertTyp19)
                End If
                'Messwert 20
                If oArtMessung.MesswertTyp20 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert20).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert20, oArtMessung.MesswertTyp20)
                End If
                'Messwert 21
                If oArtMessung.MesswertTyp21 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert21).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert21, oArtMessung.MesswertTyp21)
                End If
                'Messwert 22
                If oArtMessung.MesswertTyp22 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert22).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert22, oArtMessung.MesswertTyp22)
                End If
                'Messwert 23
                If oArtMessung.MesswertTyp23 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert23).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert23, oArtMessung.MesswertTyp23)
                End If
                'Messwert 24
                If oArtMessung.MesswertTyp24 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert24).Visible = False
                Else
                    ' A non-empty name only sets the caption. A column hidden by an earlier call
                    ' with a different type is not made visible again here.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert24, oArtMessung.MesswertTyp24)
                End If
                'Messwert 25
                If oArtMessung.MesswertTyp25 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert25).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert25, oArtMessung.MesswertTyp25)
                End If
                'Messwert 26
                If oArtMessung.MesswertTyp26 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert26).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert26, oArtMessung.MesswertTyp26)
                End If
                'Messwert 27
                If oArtMessung.MesswertTyp27 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert27).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert27, oArtMessung.MesswertTyp27)
                End If
                'Messwert 28
                If oArtMessung.MesswertTyp28 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert28).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert28, oArtMessung.MesswertTyp28)
                End If
                'Messwert 29
                If oArtMessung.MesswertTyp29 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert29).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert29, oArtMessung.MesswertTyp29)
                End If
                'Messwert 30
                If oArtMessung.MesswertTyp30 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert30).Visible = False
                Else
                    ' The caption text is written as given, without trimming or translation, so
                    ' the catalogue controls exactly what the header shows.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert30, oArtMessung.MesswertTyp30)
                End If
                'Messwert 31
                If oArtMessung.MesswertTyp31 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert31).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert31, oArtMessung.MesswertTyp31)
                End If
                'Messwert 32
                If oArtMessung.MesswertTyp32 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert32).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert32, oArtMessung.MesswertTyp32)
                End If
                'Messwert 33
                If oArtMessung.MesswertTyp33 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert33).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert33, oArtMessung.MesswertTyp33)
                End If
                'Messwert 34
                If oArtMessung.MesswertTyp34 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert34).Visible = False
                Else
                    ' Each slot writes to row 0 of its own column only; the data rows below are
                    ' not read or changed by this routine.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert34, oArtMessung.MesswertTyp34)
                End If
                'Messwert 35
                If oArtMessung.MesswertTyp35 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert35).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert35, oArtMessung.MesswertTyp35)
                End If
                'Messwert 36
                If oArtMessung.MesswertTyp36 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert36).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert36, oArtMessung.MesswertTyp36)
                End If
                'Messwert 37
                If oArtMessung.MesswertTyp37 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert37).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert37, oArtMessung.MesswertTyp37)
                End If
                'Messwert 38
                If oArtMessung.MesswertTyp38 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert38).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert38, oArtMessung.MesswertTyp38)
                End If
                'Messwert 39
                If oArtMessung.MesswertTyp39 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert39).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert39, oArtMessung.MesswertTyp39)
                End If
                'Messwert 40
                If oArtMessung.MesswertTyp40 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert40).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert40, oArtMessung.MesswertTyp40)
                End If
                'Messwert 41
                If oArtMessung.MesswertTyp41 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert41).Visible = False
                Else
                    ' Slot 41 follows the same empty-name test as every single-column slot above
                    ' it.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert41, oArtMessung.MesswertTyp41)
                End If
                'Messwert 42
                If oArtMessung.MesswertTyp42 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert42).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert42, oArtMessung.MesswertTyp42)
                End If
                'Messwert 43
                If oArtMessung.MesswertTyp43 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert43).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert43, oArtMessung.MesswertTyp43)
                End If
                'Messwert 44
                If oArtMessung.MesswertTyp44 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert44).Visible = False
                Else
                    ' Slots 11 to 50 differ only in their numbers; adding a slot means adding a
                    ' named grid column, an index lookup above and a block like this one.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert44, oArtMessung.MesswertTyp44)
                End If
                'Messwert 45
                If oArtMessung.MesswertTyp45 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert45).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert45, oArtMessung.MesswertTyp45)
                End If
                'Messwert 46
                If oArtMessung.MesswertTyp46 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert46).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert46, oArtMessung.MesswertTyp46)
                End If
                'Messwert 47
                If oArtMessung.MesswertTyp47 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert47).Visible = False
                Else
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert47, oArtMessung.MesswertTyp47)
                End If
                'Messwert 48
                If oArtMessung.MesswertTyp48 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert48).Visible = False
                Else
                    ' The caption for slot 48 depends on MesswertTyp48 alone; no other slot's name
                    ' affects it.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert48, oArtMessung.MesswertTyp48)
                End If
                'Messwert 49
                If oArtMessung.MesswertTyp49 = "" Then
                    Grid_Messdaten_Bestehende.Cols(cMesswert49).Visible = False
                Else
                    ' A type that defines fewer names than 50 has its remaining slots hidden by
                    ' the empty-string test, however many there are.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert49, oArtMessung.MesswertTyp49)
                End If
                'Messwert 50
                If oArtMessung.MesswertTyp50 = "" Then
                    ' Slot 50 is the highest slot handled. A grid column beyond Messwert50 would
                    ' not be looked up or changed by this routine.
                    Grid_Messdaten_Bestehende.Cols(cMesswert50).Visible = False
                Else
                    ' After the last slot nothing further is updated. Visibility and captions are
                    ' the routine's whole effect on the grid, together with the oArtMessung field
                    ' set above.
                    Grid_Messdaten_Bestehende.SetData(0, cMesswert50, oArtMessung.MesswertTyp50)
                End If
            End If
        End If
    End Sub


End Class
