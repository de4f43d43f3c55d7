''' <summary>
''' One printed row with twenty column slots. Each slot is a fixed block of fields, filled by
''' SetSpalte from one position record. Slots that are never filled keep their initial values.
''' </summary>
Friend Class DruckZeile
    ''' <summary>
    ''' Used as the lookup key for the explanation sums in every SetSpalte call. Nothing in this
    ''' class changes it.
    ''' </summary>
    Friend ErläuterungZeile As String = ""
    ''' <summary>
    ''' LLPage starts at -1, and nothing in this class assigns it.
    ''' </summary>
    Friend LLPage As Int32 = -1
    ''' <summary>
    ''' Starts as an empty list, and nothing in this class adds to it.
    ''' </summary>
    Friend AZIds As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' The fields from here down to SpaltePos_01 form slot 1. Each following block of fifteen
    ''' fields repeats this layout for the next slot, and the suffix gives the slot number.
    ''' </summary>
    Friend Menge01 As String = ""
    ''' <summary>
    ''' PosArtikelNr_01 receives sPosArtikelNr on each SetSpalte(1, …) call. A later call for slot 1
    ''' replaces it outright, so nothing accumulates across calls. The empty start value remains
    ''' only while slot 1 has never been filled.
    ''' </summary>
    Friend PosArtikelNr_01 As String = ""
    ''' <summary>
    ''' PosAztB_01 and the next field take sPosAztB and sPosAztW as two independent Double values.
    ''' SetSpalte never adds, compares or rounds them, so any total or print formatting belongs to
    ''' the code that reads the slot.
    ''' </summary>
    Friend PosAztB_01 As Double = 0
    Friend PosAztW_01 As Double = 0
    ''' <summary>
    ''' Unlike the numeric fields, PosEinheit_01 is text and starts empty. An unfilled slot
    ''' therefore has no unit, while its numeric neighbours hold 0.
    ''' </summary>
    Friend PosEinheit_01 As String = ""
    ''' <summary>
    ''' PosEP_01 is stored as a Double exactly as SetSpalte receives it. No price is derived here
    ''' from PosLohn_01, PosMat_01 or any other field, even though all of them come from the same
    ''' record.
    ''' </summary>
    Friend PosEP_01 As Double = 0
    ''' <summary>
    ''' PosKoArt starts at 90 in every slot rather than 0. A slot never passed to SetSpalte
    ''' therefore still carries 90 here while its other numeric fields are zero.
    ''' </summary>
    Friend PosKoArt_01 As Int32 = 90
    ''' <summary>
    ''' The two short-text fields take sPosKText1 and sPosKText2 and stay separate, with no joining.
    ''' The source names use KText while these use Kurztext, so a search for one spelling does not
    ''' find the other side of the mapping.
    ''' </summary>
    Friend PosKurztext1_01 As String = ""
    Friend PosKurztext2_01 As String = ""
    ''' <summary>
    ''' PosLohn_01 and PosMat_01 are stored side by side, and no combined value is kept. A reader
    ''' that wants their sum for slot 1 computes it itself; for example, 40 and 25 give 65.
    ''' </summary>
    Friend PosLohn_01 As Double = 0
    Friend PosMat_01 As Double = 0
    ''' <summary>
    ''' PosMenge_01 is the record's own quantity, a Double filled from sPosMenge. It is separate
    ''' from Menge01, which holds the text of the row-keyed explanation sum. For one slot the two
    ''' can differ, for instance PosMenge_01 = 3 while Menge01 = "12.5".
    ''' </summary>
    Friend PosMenge_01 As Double = 0
    ''' <summary>
    ''' PosNTnr_01 is text taken from sPosNTnr. Like the other string fields it starts as "" rather
    ''' than Nothing, so reading it from an unfilled slot gives an empty string.
    ''' </summary>
    Friend PosNTnr_01 As String = ""
    ''' <summary>
    ''' PosZubehoer_01 closes the numeric fields of slot 1. Together with PosAztB, PosAztW, PosEP,
    ''' PosLohn, PosMat and PosMenge it makes seven Double fields per slot, all starting at 0. Each
    ''' slot also has one Int32 field (PosKoArt) and seven String fields.
    ''' </summary>
    Friend PosZubehoer_01 As Double = 0
    ''' <summary>
    ''' Filled from the position's sPosAnzeige value, not from its article or position number
    ''' fields.
    ''' </summary>
    Friend SpaltePos_01 As String = ""
    ''' <summary>
    ''' In every slot the explanation-sum field is named without an underscore (Menge02), while the
    ''' other fourteen fields use one (PosArtikelNr_02). Code that builds field names from a slot
    ''' number therefore has to produce both forms.
    ''' </summary>
    Friend Menge02 As String = ""
    Friend PosArtikelNr_02 As String = ""
    Friend PosAztB_02 As Double = 0
    Friend PosAztW_02 As Double = 0
    Friend PosEinheit_02 As String = ""
    Friend PosEP_02 As Double = 0
    ''' <summary>
    ''' PosKoArt_02 repeats slot 1's start value of 90. Only Case 2 of SetSpalte replaces it, so
    ''' filling slot 1 leaves this value untouched.
    ''' </summary>
    Friend PosKoArt_02 As Int32 = 90
    Friend PosKurztext1_02 As String = ""
    Friend PosKurztext2_02 As String = ""
    Friend PosLohn_02 As Double = 0
    Friend PosMat_02 As Double = 0
    Friend PosMenge_02 As Double = 0
    Friend PosNTnr_02 As String = ""
    Friend PosZubehoer_02 As Double = 0
    Friend SpaltePos_02 As String = ""
    ''' <summary>
    ''' Slots may be filled in any order. After SetSpalte(3, …) alone, slot 3 carries that record's
    ''' values while slots 1 and 2 still hold their start values.
    ''' </summary>
    Friend Menge03 As String = ""
    Friend PosArtikelNr_03 As String = ""
    Friend PosAztB_03 As Double = 0
    Friend PosAztW_03 As Double = 0
    Friend PosEinheit_03 As String = ""
    Friend PosEP_03 As Double = 0
    Friend PosKoArt_03 As Int32 = 90
    Friend PosKurztext1_03 As String = ""
    Friend PosKurztext2_03 As String = ""
    Friend PosLohn_03 As Double = 0
    Friend PosMat_03 As Double = 0
    Friend PosMenge_03 As Double = 0
    Friend PosNTnr_03 As String = ""
    Friend PosZubehoer_03 As Double = 0
    Friend SpaltePos_03 As String = ""
    Friend Menge04 As String = ""
    Friend PosArtikelNr_04 As String = ""
    Friend PosAztB_04 As Double = 0
    Friend PosAztW_04 As Double = 0
    Friend PosEinheit_04 As String = ""
    Friend PosEP_04 As Double = 0
    Friend PosKoArt_04 As Int32 = 90
    Friend PosKurztext1_04 As String = ""
    Friend PosKurztext2_04 As String = ""
    Friend PosLohn_04 As Double = 0
    Friend PosMat_04 As Double = 0
    Friend PosMenge_04 As Double = 0
    Friend PosNTnr_04 As String = ""
    Friend PosZubehoer_04 As Double = 0
    Friend SpaltePos_04 As String = ""
    Friend Menge05 As String = ""
    Friend PosArtikelNr_05 As String = ""
    Friend PosAztB_05 As Double = 0
    Friend PosAztW_05 As Double = 0
    Friend PosEinheit_05 As String = ""
    Friend PosEP_05 As Double = 0
    Friend PosKoArt_05 As Int32 = 90
    Friend PosKurztext1_05 As String = ""
    Friend PosKurztext2_05 As String = ""
    Friend PosLohn_05 As Double = 0
    Friend PosMat_05 As Double = 0
    Friend PosMenge_05 As Double = 0
    Friend PosNTnr_05 As String = ""
    Friend PosZubehoer_05 As Double = 0
    Friend SpaltePos_05 As String = ""
    Friend Menge06 As String = ""
    Friend PosArtikelNr_06 As String = ""
    Friend PosAztB_06 As Double = 0
    Friend PosAztW_06 As Double = 0
    Friend PosEinheit_06 As String = ""
    Friend PosEP_06 As Double = 0
    Friend PosKoArt_06 As Int32 = 90
    Friend PosKurztext1_06 As String = ""
    Friend PosKurztext2_06 As String = ""
    Friend PosLohn_06 As Double = 0
    Friend PosMat_06 As Double = 0
    Friend PosMenge_06 As Double = 0
    Friend PosNTnr_06 As String = ""
    Friend PosZubehoer_06 As Double = 0
    Friend SpaltePos_06 As String = ""
    Friend Menge07 As String = ""
    Friend PosArtikelNr_07 As String = ""
    Friend PosAztB_07 As Double = 0
    Friend PosAztW_07 As Double = 0
    Friend PosEinheit_07 As String = ""
    Friend PosEP_07 As Double = 0
    Friend PosKoArt_07 As Int32 = 90
    Friend PosKurztext1_07 As String = ""
    Friend PosKurztext2_07 As String = ""
    Friend PosLohn_07 As Double = 0
    Friend PosMat_07 As Double = 0
    Friend PosMenge_07 As Double = 0
    Friend PosNTnr_07 As String = ""
    Friend PosZubehoer_07 As Double = 0
    Friend SpaltePos_07 As String = ""
    Friend Menge08 As String = ""
    Friend PosArtikelNr_08 As String = ""
    Friend PosAztB_08 As Double = 0
    Friend PosAztW_08 As Double = 0
    Friend PosEinheit_08 As String = ""
    Friend PosEP_08 As Double = 0
    Friend PosKoArt_08 As Int32 = 90
    Friend PosKurztext1_08 As String = ""
    Friend PosKurztext2_08 As String = ""
    Friend PosLohn_08 As Double = 0
    Friend PosMat_08 As Double = 0
    Friend PosMenge_08 As Double = 0
    Friend PosNTnr_08 As String = ""
    Friend PosZubehoer_08 As Double = 0
    Friend SpaltePos_08 As String = ""
    Friend Menge09 As String = ""
    Friend PosArtikelNr_09 As String = ""
    Friend PosAztB_09 As Double = 0
    Friend PosAztW_09 As Double = 0
    Friend PosEinheit_09 As String = ""
    Friend PosEP_09 As Double = 0
    Friend PosKoArt_09 As Int32 = 90
    Friend PosKurztext1_09 As String = ""
    Friend PosKurztext2_09 As String = ""
    Friend PosLohn_09 As Double = 0
    Friend PosMat_09 As Double = 0
    Friend PosMenge_09 As Double = 0
    Friend PosNTnr_09 As String = ""
    Friend PosZubehoer_09 As Double = 0
    Friend SpaltePos_09 As String = ""
    ''' <summary>
    ''' The zero padding in suffixes 01 to 09 keeps every suffix at two digits. Slot 10 and the
    ''' slots after it therefore follow the same naming as the single-digit slots, and field names
    ''' sort in slot order.
    ''' </summary>
    Friend Menge10 As String = ""
    Friend PosArtikelNr_10 As String = ""
    Friend PosAztB_10 As Double = 0
    Friend PosAztW_10 As Double = 0
    Friend PosEinheit_10 As String = ""
    Friend PosEP_10 As Double = 0
    Friend PosKoArt_10 As Int32 = 90
    Friend PosKurztext1_10 As String = ""
    Friend PosKurztext2_10 As String = ""
    Friend PosLohn_10 As Double = 0
    Friend PosMat_10 As Double = 0
    Friend PosMenge_10 As Double = 0
    Friend PosNTnr_10 As String = ""
    Friend PosZubehoer_10 As Double = 0
    Friend SpaltePos_10 As String = ""
    ''' <summary>
    ''' Slots 11 to 20 are declared and filled exactly like the first ten. Nothing in the class
    ''' treats the upper half of the row differently.
    ''' </summary>
    Friend Menge11 As String = ""
    Friend PosArtikelNr_11 As String = ""
    Friend PosAztB_11 As Double = 0
    Friend PosAztW_11 As Double = 0
    Friend PosEinheit_11 As String = ""
    Friend PosEP_11 As Double = 0
    Friend PosKoArt_11 As Int32 = 90
    Friend PosKurztext1_11 As String = ""
    Friend PosKurztext2_11 As String = ""
    Friend PosLohn_11 As Double = 0
    Friend PosMat_11 As Double = 0
    Friend PosMenge_11 As Double = 0
    Friend PosNTnr_11 As String = ""
    Friend PosZubehoer_11 As Double = 0
    Friend SpaltePos_11 As String = ""
    Friend Menge12 As String = ""
    Friend PosArtikelNr_12 As String = ""
    Friend PosAztB_12 As Double = 0
    Friend PosAztW_12 As Double = 0
    Friend PosEinheit_12 As String = ""
    Friend PosEP_12 As Double = 0
    Friend PosKoArt_12 As Int32 = 90
    Friend PosKurztext1_12 As String = ""
    Friend PosKurztext2_12 As String = ""
    Friend PosLohn_12 As Double = 0
    Friend PosMat_12 As Double = 0
    Friend PosMenge_12 As Double = 0
    Friend PosNTnr_12 As String = ""
    Friend PosZubehoer_12 As Double = 0
    Friend SpaltePos_12 As String = ""
    Friend Menge13 As String = ""
    Friend PosArtikelNr_13 As String = ""
    Friend PosAztB_13 As Double = 0
    Friend PosAztW_13 As Double = 0
    Friend PosEinheit_13 As String = ""
    Friend PosEP_13 As Double = 0
    Friend PosKoArt_13 As Int32 = 90
    Friend PosKurztext1_13 As String = ""
    Friend PosKurztext2_13 As String = ""
    Friend PosLohn_13 As Double = 0
    Friend PosMat_13 As Double = 0
    Friend PosMenge_13 As Double = 0
    Friend PosNTnr_13 As String = ""
    Friend PosZubehoer_13 As Double = 0
    Friend SpaltePos_13 As String = ""
    Friend Menge14 As String = ""
    Friend PosArtikelNr_14 As String = ""
    Friend PosAztB_14 As Double = 0
    Friend PosAztW_14 As Double = 0
    Friend PosEinheit_14 As String = ""
    Friend PosEP_14 As Double = 0
    Friend PosKoArt_14 As Int32 = 90
    Friend PosKurztext1_14 As String = ""
    Friend PosKurztext2_14 As String = ""
    Friend PosLohn_14 As Double = 0
    Friend PosMat_14 As Double = 0
    Friend PosMenge_14 As Double = 0
    Friend PosNTnr_14 As String = ""
    Friend PosZubehoer_14 As Double = 0
    Friend SpaltePos_14 As String = ""
    Friend Menge15 As String = ""
    Friend PosArtikelNr_15 As String = ""
    Friend PosAztB_15 As Double = 0
    Friend PosAztW_15 As Double = 0
    Friend PosEinheit_15 As String = ""
    Friend PosEP_15 As Double = 0
    Friend PosKoArt_15 As Int32 = 90
    Friend PosKurztext1_15 As String = ""
    Friend PosKurztext2_15 As String = ""
    Friend PosLohn_15 As Double = 0
    Friend PosMat_15 As Double = 0
    Friend PosMenge_15 As Double = 0
    Friend PosNTnr_15 As String = ""
    Friend PosZubehoer_15 As Double = 0
    Friend SpaltePos_15 As String = ""
    Friend Menge16 As String = ""
    Friend PosArtikelNr_16 As String = ""
    Friend PosAztB_16 As Double = 0
    Friend PosAztW_16 As Double = 0
    Friend PosEinheit_16 As String = ""
    Friend PosEP_16 As Double = 0
    Friend PosKoArt_16 As Int32 = 90
    Friend PosKurztext1_16 As String = ""
    Friend PosKurztext2_16 As String = ""
    Friend PosLohn_16 As Double = 0
    Friend PosMat_16 As Double = 0
    Friend PosMenge_16 As Double = 0
    Friend PosNTnr_16 As String = ""
    Friend PosZubehoer_16 As Double = 0
    Friend SpaltePos_16 As String = ""
    Friend Menge17 As String = ""
    Friend PosArtikelNr_17 As String = ""
    Friend PosAztB_17 As Double = 0
    Friend PosAztW_17 As Double = 0
    Friend PosEinheit_17 As String = ""
    Friend PosEP_17 As Double = 0
    Friend PosKoArt_17 As Int32 = 90
    Friend PosKurztext1_17 As String = ""
    Friend PosKurztext2_17 As String = ""
    Friend PosLohn_17 As Double = 0
    Friend PosMat_17 As Double = 0
    Friend PosMenge_17 As Double = 0
    Friend PosNTnr_17 As String = ""
    Friend PosZubehoer_17 As Double = 0
    Friend SpaltePos_17 As String = ""
    Friend Menge18 As String = ""
    Friend PosArtikelNr_18 As String = ""
    Friend PosAztB_18 As Double = 0
    Friend PosAztW_18 As Double = 0
    Friend PosEinheit_18 As String = ""
    Friend PosEP_18 As Double = 0
    Friend PosKoArt_18 As Int32 = 90
    Friend PosKurztext1_18 As String = ""
    Friend PosKurztext2_18 As String = ""
    Friend PosLohn_18 As Double = 0
    Friend PosMat_18 As Double = 0
    Friend PosMenge_18 As Double = 0
    Friend PosNTnr_18 As String = ""
    Friend PosZubehoer_18 As Double = 0
    Friend SpaltePos_18 As String = ""
    Friend Menge19 As String = ""
    Friend PosArtikelNr_19 As String = ""
    Friend PosAztB_19 As Double = 0
    Friend PosAztW_19 As Double = 0
    Friend PosEinheit_19 As String = ""
    Friend PosEP_19 As Double = 0
    Friend PosKoArt_19 As Int32 = 90
    Friend PosKurztext1_19 As String = ""
    Friend PosKurztext2_19 As String = ""
    Friend PosLohn_19 As Double = 0
    Friend PosMat_19 As Double = 0
    Friend PosMenge_19 As Double = 0
    Friend PosNTnr_19 As String = ""
    Friend PosZubehoer_19 As Double = 0
    Friend SpaltePos_19 As String = ""
    ''' <summary>
    ''' Slot 20 is the last. A wider printout needs another block of fields after this one and a
    ''' matching Case in SetSpalte.
    ''' </summary>
    Friend Menge20 As String = ""
    Friend PosArtikelNr_20 As String = ""
    Friend PosAztB_20 As Double = 0
    Friend PosAztW_20 As Double = 0
    Friend PosEinheit_20 As String = ""
    Friend PosEP_20 As Double = 0
    ''' <summary>
    ''' PosKoArt_20 also starts at 90, so a row whose caller fills fewer than twenty slots leaves
    ''' this value in place.
    ''' </summary>
    Friend PosKoArt_20 As Int32 = 90
    Friend PosKurztext1_20 As String = ""
    Friend PosKurztext2_20 As String = ""
    Friend PosLohn_20 As Double = 0
    Friend PosMat_20 As Double = 0
    Friend PosMenge_20 As Double = 0
    Friend PosNTnr_20 As String = ""
    Friend PosZubehoer_20 As Double = 0
    ''' <summary>
    ''' SpaltePos_20 is the last slot field. Case 20 of SetSpalte writes it, and no slot exists
    ''' beyond it.
    ''' </summary>
    Friend SpaltePos_20 As String = ""

    ''' <summary>
    ''' Copies one position record into column slot iSpaltenIndex of this row, overwriting all
    ''' fifteen fields of that slot. Only indices 1 to 20 have a branch. Any other index matches
    ''' no Case, so the row is left unchanged and no error is raised. The slot number maps to
    ''' the two-digit field suffix, so index 7 fills Menge07 and the *_07 fields.
    ''' </summary>
    Friend Sub SetSpalte(iSpaltenIndex As Int32, ByRef oPC As PosContainer)
        ' Each branch writes its own named fields. Adding or renaming a per-slot value
        ' therefore means changing all twenty branches and all twenty field blocks together.
        Select Case iSpaltenIndex
            ' Index 1 is the lowest valid slot, and there is no branch for 0 or negatives. Inside
            ' any branch oPC is read at once, so it must not be Nothing there. With an index
            ' outside 1 to 20, oPC is never touched, and the call returns even when oPC is
            ' Nothing.
            Case 1
                ' The explanation sum is looked up by this row's ErläuterungZeile, so that
                ' field has to be set before SetSpalte is called. The ContainsKey check comes
                ' before the Item read so that a row whose line has no sum gets a blank cell.
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    ' The sum is stored as the text its ToString produces, not as a number, so
                    ' no later arithmetic can be done on Menge01 without parsing it back.
                    Me.Menge01 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    ' An empty string is written here rather than a zero, so a missing sum
                    ' prints as an empty cell. It also clears a value left by an earlier call
                    ' for the same slot, which a skipped assignment would keep.
                    Me.Menge01 = ""
                End If
                ' oPC is passed ByRef, yet no branch assigns to the parameter itself. After the
                ' call, the caller's variable still refers to the same record it passed in.
                Me.PosArtikelNr_01 = oPC.sPosArtikelNr
                ' From here on each value is read straight from oPC, with no lookup, check or
                ' fallback. Menge01 above is the only field that can end up empty on a miss.
                Me.PosAztB_01 = oPC.sPosAztB
                Me.PosAztW_01 = oPC.sPosAztW
                ' The unit comes from sEinheit, the one source field here without the sPos
                ' prefix.
                Me.PosEinheit_01 = oPC.sEinheit
                Me.PosEP_01 = oPC.sPosEP
                ' Writing sPosKoArt replaces the start value of 90. If a record's own sPosKoArt is
                ' 90, the filled slot carries the same PosKoArt as an unfilled one, so this field
                ' alone cannot tell the two apart.
                Me.PosKoArt_01 = oPC.sPosKoArt
                Me.PosKurztext1_01 = oPC.sPosKText1
                Me.PosKurztext2_01 = oPC.sPosKText2
                Me.PosLohn_01 = oPC.sPosLohn
                Me.PosMat_01 = oPC.sPosMat
                Me.PosMenge_01 = oPC.sPosMenge
                ' No assignment in a branch reads a field that an earlier assignment in the same
                ' branch wrote. The fifteen statements can therefore be reordered without changing
                ' the result.
                Me.PosNTnr_01 = oPC.sPosNTnr
                Me.PosZubehoer_01 = oPC.sPosZubehoer
                Me.SpaltePos_01 = oPC.sPosAnzeige
            ' Branches 2 to 20 repeat branch 1 exactly, with only the field suffix changed.
            Case 2
                ' The key comes from the row, not from oPC, so all twenty slots of one row look up
                ' the same key, each in the lEräuterungsSummen of the record passed for that slot.
                ' With key "A", a record mapping "A" to 12.5 yields "12.5" in its slot, while a
                ' record without "A" yields an empty cell.
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    ' Item is read only after ContainsKey has returned True for the same key. If
                    ' the stored values are numeric, ToString uses the current culture, so the
                    ' same sum may print as 12.5 on one machine and 12,5 on another.
                    Me.Menge02 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge02 = ""
                End If
                Me.PosArtikelNr_02 = oPC.sPosArtikelNr
                Me.PosAztB_02 = oPC.sPosAztB
                Me.PosAztW_02 = oPC.sPosAztW
                Me.PosEinheit_02 = oPC.sEinheit
                Me.PosEP_02 = oPC.sPosEP
                Me.PosKoArt_02 = oPC.sPosKoArt
                Me.PosKurztext1_02 = oPC.sPosKText1
                Me.PosKurztext2_02 = oPC.sPosKText2
                Me.PosLohn_02 = oPC.sPosLohn
                Me.PosMat_02 = oPC.sPosMat
                Me.PosMenge_02 = oPC.sPosMenge
                Me.PosNTnr_02 = oPC.sPosNTnr
                Me.PosZubehoer_02 = oPC.sPosZubehoer
                Me.SpaltePos_02 = oPC.sPosAnzeige
            ' Each branch is self-contained. Case 3 neither reads nor writes the fields of slot 2
            ' or slot 4, so filling neighbouring slots has no effect on one another.
            Case 3
                ' If lEräuterungsSummen itself is Nothing, this ContainsKey call fails before any
                ' field of slot 3 is written. The slot then keeps all its previous values.
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge03 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge03 = ""
                End If
                Me.PosArtikelNr_03 = oPC.sPosArtikelNr
                Me.PosAztB_03 = oPC.sPosAztB
                Me.PosAztW_03 = oPC.sPosAztW
                Me.PosEinheit_03 = oPC.sEinheit
                Me.PosEP_03 = oPC.sPosEP
                Me.PosKoArt_03 = oPC.sPosKoArt
                Me.PosKurztext1_03 = oPC.sPosKText1
                Me.PosKurztext2_03 = oPC.sPosKText2
                Me.PosLohn_03 = oPC.sPosLohn
                Me.PosMat_03 = oPC.sPosMat
                Me.PosMenge_03 = oPC.sPosMenge
                Me.PosNTnr_03 = oPC.sPosNTnr
                Me.PosZubehoer_03 = oPC.sPosZubehoer
                Me.SpaltePos_03 = oPC.sPosAnzeige
            ' Passing the same record for two slots, say 4 and 5, fills both with identical
            ' values. Nothing in SetSpalte checks whether a record already occupies another slot
            ' of the row.
            Case 4
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge04 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge04 = ""
                End If
                Me.PosArtikelNr_04 = oPC.sPosArtikelNr
                Me.PosAztB_04 = oPC.sPosAztB
                Me.PosAztW_04 = oPC.sPosAztW
                Me.PosEinheit_04 = oPC.sEinheit
                Me.PosEP_04 = oPC.sPosEP
                Me.PosKoArt_04 = oPC.sPosKoArt
                Me.PosKurztext1_04 = oPC.sPosKText1
                Me.PosKurztext2_04 = oPC.sPosKText2
                Me.PosLohn_04 = oPC.sPosLohn
                Me.PosMat_04 = oPC.sPosMat
                Me.PosMenge_04 = oPC.sPosMenge
                Me.PosNTnr_04 = oPC.sPosNTnr
                Me.PosZubehoer_04 = oPC.sPosZubehoer
                Me.SpaltePos_04 = oPC.sPosAnzeige
            ' A row filled only for slots 1 to 5 keeps slots 6 to 20 at their start values: 90 in
            ' PosKoArt, 0 in the seven Double fields and "" in the seven String fields.
            Case 5
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge05 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge05 = ""
                End If
                Me.PosArtikelNr_05 = oPC.sPosArtikelNr
                Me.PosAztB_05 = oPC.sPosAztB
                Me.PosAztW_05 = oPC.sPosAztW
                Me.PosEinheit_05 = oPC.sEinheit
                Me.PosEP_05 = oPC.sPosEP
                Me.PosKoArt_05 = oPC.sPosKoArt
                Me.PosKurztext1_05 = oPC.sPosKText1
                Me.PosKurztext2_05 = oPC.sPosKText2
                Me.PosLohn_05 = oPC.sPosLohn
                Me.PosMat_05 = oPC.sPosMat
                Me.PosMenge_05 = oPC.sPosMenge
                Me.PosNTnr_05 = oPC.sPosNTnr
                Me.PosZubehoer_05 = oPC.sPosZubehoer
                Me.SpaltePos_05 = oPC.sPosAnzeige
            Case 6
                ' Menge06 is written first in this branch. If a read of oPC fails partway through,
                ' the fields already written keep their new values while the rest keep their old
                ' ones, so the slot can mix two records.
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge06 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge06 = ""
                End If
                Me.PosArtikelNr_06 = oPC.sPosArtikelNr
                Me.PosAztB_06 = oPC.sPosAztB
                Me.PosAztW_06 = oPC.sPosAztW
                Me.PosEinheit_06 = oPC.sEinheit
                Me.PosEP_06 = oPC.sPosEP
                Me.PosKoArt_06 = oPC.sPosKoArt
                Me.PosKurztext1_06 = oPC.sPosKText1
                Me.PosKurztext2_06 = oPC.sPosKText2
                Me.PosLohn_06 = oPC.sPosLohn
                Me.PosMat_06 = oPC.sPosMat
                Me.PosMenge_06 = oPC.sPosMenge
                Me.PosNTnr_06 = oPC.sPosNTnr
                Me.PosZubehoer_06 = oPC.sPosZubehoer
                Me.SpaltePos_06 = oPC.sPosAnzeige
            ' The index is matched exactly as given, with no shift. A caller counting from 0 would
            ' send its first record to index 0, where it is dropped, and each later record k to
            ' slot k.
            Case 7
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge07 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge07 = ""
                End If
                Me.PosArtikelNr_07 = oPC.sPosArtikelNr
                Me.PosAztB_07 = oPC.sPosAztB
                Me.PosAztW_07 = oPC.sPosAztW
                Me.PosEinheit_07 = oPC.sEinheit
                Me.PosEP_07 = oPC.sPosEP
                Me.PosKoArt_07 = oPC.sPosKoArt
                Me.PosKurztext1_07 = oPC.sPosKText1
                Me.PosKurztext2_07 = oPC.sPosKText2
                Me.PosLohn_07 = oPC.sPosLohn
                Me.PosMat_07 = oPC.sPosMat
                Me.PosMenge_07 = oPC.sPosMenge
                Me.PosNTnr_07 = oPC.sPosNTnr
                Me.PosZubehoer_07 = oPC.sPosZubehoer
                Me.SpaltePos_07 = oPC.sPosAnzeige
            ' Indices above 20 also match nothing. With 25 records sent to indices 1 to 25, the
            ' last five are dropped from this row without an error, so a caller with more records
            ' needs another DruckZeile.
            Case 8
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge08 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge08 = ""
                End If
                Me.PosArtikelNr_08 = oPC.sPosArtikelNr
                Me.PosAztB_08 = oPC.sPosAztB
                Me.PosAztW_08 = oPC.sPosAztW
                Me.PosEinheit_08 = oPC.sEinheit
                Me.PosEP_08 = oPC.sPosEP
                Me.PosKoArt_08 = oPC.sPosKoArt
                Me.PosKurztext1_08 = oPC.sPosKText1
                Me.PosKurztext2_08 = oPC.sPosKText2
                Me.PosLohn_08 = oPC.sPosLohn
                Me.PosMat_08 = oPC.sPosMat
                Me.PosMenge_08 = oPC.sPosMenge
                Me.PosNTnr_08 = oPC.sPosNTnr
                Me.PosZubehoer_08 = oPC.sPosZubehoer
                Me.SpaltePos_08 = oPC.sPosAnzeige
            Case 9
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge09 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge09 = ""
                End If
                Me.PosArtikelNr_09 = oPC.sPosArtikelNr
                Me.PosAztB_09 = oPC.sPosAztB
                Me.PosAztW_09 = oPC.sPosAztW
                Me.PosEinheit_09 = oPC.sEinheit
                Me.PosEP_09 = oPC.sPosEP
                Me.PosKoArt_09 = oPC.sPosKoArt
                Me.PosKurztext1_09 = oPC.sPosKText1
                Me.PosKurztext2_09 = oPC.sPosKText2
                Me.PosLohn_09 = oPC.sPosLohn
                Me.PosMat_09 = oPC.sPosMat
                Me.PosMenge_09 = oPC.sPosMenge
                Me.PosNTnr_09 = oPC.sPosNTnr
                Me.PosZubehoer_09 = oPC.sPosZubehoer
                Me.SpaltePos_09 = oPC.sPosAnzeige
            Case 10
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge10 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge10 = ""
                End If
                Me.PosArtikelNr_10 = oPC.sPosArtikelNr
                Me.PosAztB_10 = oPC.sPosAztB
                Me.PosAztW_10 = oPC.sPosAztW
                Me.PosEinheit_10 = oPC.sEinheit
                Me.PosEP_10 = oPC.sPosEP
                Me.PosKoArt_10 = oPC.sPosKoArt
                Me.PosKurztext1_10 = oPC.sPosKText1
                Me.PosKurztext2_10 = oPC.sPosKText2
                Me.PosLohn_10 = oPC.sPosLohn
                Me.PosMat_10 = oPC.sPosMat
                Me.PosMenge_10 = oPC.sPosMenge
                Me.PosNTnr_10 = oPC.sPosNTnr
                Me.PosZubehoer_10 = oPC.sPosZubehoer
                Me.SpaltePos_10 = oPC.sPosAnzeige
            ' SetSpalte returns no value and raises no error of its own. The only way to learn
            ' whether a call took effect is to inspect the slot's fields afterwards, such as
            ' SpaltePos_11.
            Case 11
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge11 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge11 = ""
                End If
                Me.PosArtikelNr_11 = oPC.sPosArtikelNr
                Me.PosAztB_11 = oPC.sPosAztB
                Me.PosAztW_11 = oPC.sPosAztW
                Me.PosEinheit_11 = oPC.sEinheit
                Me.PosEP_11 = oPC.sPosEP
                Me.PosKoArt_11 = oPC.sPosKoArt
                Me.PosKurztext1_11 = oPC.sPosKText1
                Me.PosKurztext2_11 = oPC.sPosKText2
                Me.PosLohn_11 = oPC.sPosLohn
                Me.PosMat_11 = oPC.sPosMat
                Me.PosMenge_11 = oPC.sPosMenge
                Me.PosNTnr_11 = oPC.sPosNTnr
                Me.PosZubehoer_11 = oPC.sPosZubehoer
                Me.SpaltePos_11 = oPC.sPosAnzeige
            Case 12
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge12 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge12 = ""
                End If
                Me.PosArtikelNr_12 = oPC.sPosArtikelNr
                Me.PosAztB_12 = oPC.sPosAztB
                Me.PosAztW_12 = oPC.sPosAztW
                Me.PosEinheit_12 = oPC.sEinheit
                Me.PosEP_12 = oPC.sPosEP
                Me.PosKoArt_12 = oPC.sPosKoArt
                Me.PosKurztext1_12 = oPC.sPosKText1
                Me.PosKurztext2_12 = oPC.sPosKText2
                Me.PosLohn_12 = oPC.sPosLohn
                Me.PosMat_12 = oPC.sPosMat
                Me.PosMenge_12 = oPC.sPosMenge
                Me.PosNTnr_12 = oPC.sPosNTnr
                Me.PosZubehoer_12 = oPC.sPosZubehoer
                Me.SpaltePos_12 = oPC.sPosAnzeige
            Case 13
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge13 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge13 = ""
                End If
                Me.PosArtikelNr_13 = oPC.sPosArtikelNr
                Me.PosAztB_13 = oPC.sPosAztB
                Me.PosAztW_13 = oPC.sPosAztW
                Me.PosEinheit_13 = oPC.sEinheit
                Me.PosEP_13 = oPC.sPosEP
                Me.PosKoArt_13 = oPC.sPosKoArt
                Me.PosKurztext1_13 = oPC.sPosKText1
                Me.PosKurztext2_13 = oPC.sPosKText2
                Me.PosLohn_13 = oPC.sPosLohn
                Me.PosMat_13 = oPC.sPosMat
                Me.PosMenge_13 = oPC.sPosMenge
                Me.PosNTnr_13 = oPC.sPosNTnr
                Me.PosZubehoer_13 = oPC.sPosZubehoer
                Me.SpaltePos_13 = oPC.sPosAnzeige
            Case 14
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge14 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge14 = ""
                End If
                Me.PosArtikelNr_14 = oPC.sPosArtikelNr
                Me.PosAztB_14 = oPC.sPosAztB
                Me.PosAztW_14 = oPC.sPosAztW
                Me.PosEinheit_14 = oPC.sEinheit
                Me.PosEP_14 = oPC.sPosEP
                Me.PosKoArt_14 = oPC.sPosKoArt
                Me.PosKurztext1_14 = oPC.sPosKText1
                Me.PosKurztext2_14 = oPC.sPosKText2
                Me.PosLohn_14 = oPC.sPosLohn
                Me.PosMat_14 = oPC.sPosMat
                Me.PosMenge_14 = oPC.sPosMenge
                Me.PosNTnr_14 = oPC.sPosNTnr
                Me.PosZubehoer_14 = oPC.sPosZubehoer
                Me.SpaltePos_14 = oPC.sPosAnzeige
            Case 15
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge15 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge15 = ""
                End If
                Me.PosArtikelNr_15 = oPC.sPosArtikelNr
                Me.PosAztB_15 = oPC.sPosAztB
                Me.PosAztW_15 = oPC.sPosAztW
                Me.PosEinheit_15 = oPC.sEinheit
                Me.PosEP_15 = oPC.sPosEP
                Me.PosKoArt_15 = oPC.sPosKoArt
                Me.PosKurztext1_15 = oPC.sPosKText1
                Me.PosKurztext2_15 = oPC.sPosKText2
                Me.PosLohn_15 = oPC.sPosLohn
                Me.PosMat_15 = oPC.sPosMat
                Me.PosMenge_15 = oPC.sPosMenge
                Me.PosNTnr_15 = oPC.sPosNTnr
                Me.PosZubehoer_15 = oPC.sPosZubehoer
                Me.SpaltePos_15 = oPC.sPosAnzeige
            Case 16
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge16 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge16 = ""
                End If
                Me.PosArtikelNr_16 = oPC.sPosArtikelNr
                Me.PosAztB_16 = oPC.sPosAztB
                Me.PosAztW_16 = oPC.sPosAztW
                Me.PosEinheit_16 = oPC.sEinheit
                Me.PosEP_16 = oPC.sPosEP
                Me.PosKoArt_16 = oPC.sPosKoArt
                Me.PosKurztext1_16 = oPC.sPosKText1
                Me.PosKurztext2_16 = oPC.sPosKText2
                Me.PosLohn_16 = oPC.sPosLohn
                Me.PosMat_16 = oPC.sPosMat
                Me.PosMenge_16 = oPC.sPosMenge
                Me.PosNTnr_16 = oPC.sPosNTnr
                Me.PosZubehoer_16 = oPC.sPosZubehoer
                Me.SpaltePos_16 = oPC.sPosAnzeige
            Case 17
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge17 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge17 = ""
                End If
                Me.PosArtikelNr_17 = oPC.sPosArtikelNr
                Me.PosAztB_17 = oPC.sPosAztB
                Me.PosAztW_17 = oPC.sPosAztW
                Me.PosEinheit_17 = oPC.sEinheit
                Me.PosEP_17 = oPC.sPosEP
                Me.PosKoArt_17 = oPC.sPosKoArt
                Me.PosKurztext1_17 = oPC.sPosKText1
                Me.PosKurztext2_17 = oPC.sPosKText2
                Me.PosLohn_17 = oPC.sPosLohn
                Me.PosMat_17 = oPC.sPosMat
                Me.PosMenge_17 = oPC.sPosMenge
                Me.PosNTnr_17 = oPC.sPosNTnr
                Me.PosZubehoer_17 = oPC.sPosZubehoer
                Me.SpaltePos_17 = oPC.sPosAnzeige
            Case 18
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge18 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge18 = ""
                End If
                Me.PosArtikelNr_18 = oPC.sPosArtikelNr
                Me.PosAztB_18 = oPC.sPosAztB
                Me.PosAztW_18 = oPC.sPosAztW
                Me.PosEinheit_18 = oPC.sEinheit
                Me.PosEP_18 = oPC.sPosEP
                Me.PosKoArt_18 = oPC.sPosKoArt
                Me.PosKurztext1_18 = oPC.sPosKText1
                Me.PosKurztext2_18 = oPC.sPosKText2
                Me.PosLohn_18 = oPC.sPosLohn
                Me.PosMat_18 = oPC.sPosMat
                Me.PosMenge_18 = oPC.sPosMenge
                Me.PosNTnr_18 = oPC.sPosNTnr
                Me.PosZubehoer_18 = oPC.sPosZubehoer
                Me.SpaltePos_18 = oPC.sPosAnzeige
            Case 19
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge19 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge19 = ""
                End If
                Me.PosArtikelNr_19 = oPC.sPosArtikelNr
                Me.PosAztB_19 = oPC.sPosAztB
                Me.PosAztW_19 = oPC.sPosAztW
                Me.PosEinheit_19 = oPC.sEinheit
                Me.PosEP_19 = oPC.sPosEP
                Me.PosKoArt_19 = oPC.sPosKoArt
                Me.PosKurztext1_19 = oPC.sPosKText1
                Me.PosKurztext2_19 = oPC.sPosKText2
                Me.PosLohn_19 = oPC.sPosLohn
                Me.PosMat_19 = oPC.sPosMat
                Me.PosMenge_19 = oPC.sPosMenge
                Me.PosNTnr_19 = oPC.sPosNTnr
                Me.PosZubehoer_19 = oPC.sPosZubehoer
                Me.SpaltePos_19 = oPC.sPosAnzeige
            Case 20
                If oPC.lEräuterungsSummen.ContainsKey(Me.ErläuterungZeile) Then
                    Me.Menge20 = oPC.lEräuterungsSummen.Item(Me.ErläuterungZeile).ToString
                Else
                    Me.Menge20 = ""
                End If
                Me.PosArtikelNr_20 = oPC.sPosArtikelNr
                Me.PosAztB_20 = oPC.sPosAztB
                Me.PosAztW_20 = oPC.sPosAztW
                Me.PosEinheit_20 = oPC.sEinheit
                Me.PosEP_20 = oPC.sPosEP
                Me.PosKoArt_20 = oPC.sPosKoArt
                Me.PosKurztext1_20 = oPC.sPosKText1
                Me.PosKurztext2_20 = oPC.sPosKText2
                Me.PosLohn_20 = oPC.sPosLohn
                Me.PosMat_20 = oPC.sPosMat
                Me.PosMenge_20 = oPC.sPosMenge
                Me.PosNTnr_20 = oPC.sPosNTnr
                Me.PosZubehoer_20 = oPC.sPosZubehoer
                ' This is the final write of the highest branch. After End Select the method ends,
                ' so no step runs after any branch and no row-level value is recomputed.
                Me.SpaltePos_20 = oPC.sPosAnzeige
        End Select
    End Sub
End Class
