' Holds one address record, with its contact entries, contact persons and order history kept in
' three arrays that start as Nothing. The Add methods grow an array by one element with ReDim
' Preserve, and the Clear methods shrink it to zero length. Kontakt1Id to Kontakt3Id name up to
' three preferred contact entries, which KontaktItem1 to KontaktItem3 look up by KontaktId. Each
' per-kind property (KontaktTelefon, KontaktFax and so on) checks those three preferred entries in
' order for its KontaktArt number, then falls back to the first matching entry in the array. Every
' lookup returns a new empty cls_AdressKontakt rather than Nothing when nothing matches.
Imports System.Drawing

Public Class cls_Adresse
    Public AdrNrGes As String = ""
    Public AdrNrA As String = ""
    Public AdrNrN As Integer = -1
    Public AdressArt As Integer = -1
    Public AnredeId As Integer = -1
    Public Anrede As String = ""
    Public Name As String = ""
    Public Vorname As String = ""
    Public Zusatz As String = ""
    Public Strasse As String = ""
    Public StrassePstf As String = ""
    Public OrtId As Integer = -1
    Public Ort As String = ""
    Public PLZ As String = ""
    Public Land As String = ""
    Public OrtPstfId As Integer = -1
    Public OrtPstf As String = ""
    Public PLZPstf As String = ""
    Public SperrVermerk As Integer = 0
    Public SperrVermerkText As String = ""
    Public Hinweis As String = ""
    Public Selekt1Id As Integer = -1
    Public Selekt1 As String = ""
    Public Selekt2Id As Integer = -1
    Public Selekt2 As String = ""
    Public MahnSperre As Boolean = False
    Public DebitKreditNr As String = ""
    Public KST As String = ""
    Public SonderFaktor As Integer = 0
    Public GenerellerNachlass As Integer = 0
    Public ZahlungsKondition As Integer = -1
    Public EigeneKundenNr As String = ""
    Public InfoText As String = ""
    Public Benutzerfeld1 As String = ""
    Public Benutzerfeld2 As String = ""
    Public Benutzerfeld3 As String = ""
    Public Benutzerfeld4 As String = ""
    Public Benutzerfeld5 As String = ""
    Public UserErfasst As String = ""
    Public DatumErfasst As Date
    Public UserAenderung As String = ""
    Public DatumAenderung As Date
    Public UserLetzterZugriff As String = ""
    Public DatumLetzterZugriff As Date
    Public AbteilungsNr As Long = -1
    Public Latitude As Decimal = 0
    Public Longitude As Decimal = 0
    ''' <summary>
    ''' Each of these three ids holds the KontaktId of a preferred entry in KontakteItemsContainer.
    ''' The default -1 still matches any entry whose own KontaktId was left at -1.
    ''' </summary>
    Public Kontakt1Id As Integer = -1
    Public Kontakt2Id As Integer = -1
    Public Kontakt3Id As Integer = -1

#Region " Z Items "
    ''' <summary>
    ''' This array is Nothing until the first add, and a zero-length array after a Clear call; the
    ''' lookup properties accept both.
    ''' </summary>
    Public KontakteItemsContainer() As cls_AdressKontakt
    Public AnsprechpartnerItemsContainer() As cls_AdressAnsprechpartner
    ''' <summary>
    ''' Holds the cls_Auftrag records added through MontJournHistoryContainerAdd, in the order they
    ''' were added.
    ''' </summary>
    Public MontJournHistoryItemsContainer() As cls_Auftrag
#End Region

    ''' <summary>
    ''' Scans the array linearly for the first entry whose KontaktId equals Kontakt1Id. When the
    ''' array is Nothing or nothing matches, it returns a freshly made empty object with KontaktId
    ''' and KontaktArt at -1. Callers can therefore read fields without a null check, but changes
    ''' made to that object are not stored in the address.
    ''' </summary>
    Public ReadOnly Property KontaktItem1() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                    If lAdrKo.KontaktId = Kontakt1Id Then
                        retvalue = lAdrKo
                        ' Stopping here means that if two entries share a KontaktId, the one
                        ' earlier in the array wins.
                        Exit For
                    End If
                Next
            End If
            Return retvalue
        End Get
    End Property


    ''' <summary>
    ''' Same search as KontaktItem1, using Kontakt2Id.
    ''' </summary>
    Public ReadOnly Property KontaktItem2() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                    If lAdrKo.KontaktId = Kontakt2Id Then
                        retvalue = lAdrKo
                        Exit For
                    End If
                Next
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Same search as KontaktItem1, using Kontakt3Id.
    ''' </summary>
    Public ReadOnly Property KontaktItem3() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                    If lAdrKo.KontaktId = Kontakt3Id Then
                        retvalue = lAdrKo
                        Exit For
                    End If
                Next
            End If
            Return retvalue
        End Get
    End Property
    ''' <summary>
    ''' Finds the contact entry with KontaktArt 0, preferring the preferred slots 1, 2 and 3 in that
    ''' order over array order. Example: if Kontakt1Id points to an entry of kind 1 and Kontakt2Id
    ''' to one of kind 0, slot 2's entry is returned even when an earlier entry of kind 0 sits
    ''' before it in the array. Each KontaktItemN reference rescans the array, and a matching slot
    ''' is scanned twice.
    ''' </summary>
    Public ReadOnly Property KontaktTelefon() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                ' A preferred id that finds no entry yields an empty object with KontaktArt -1,
                ' which never equals 0, so that slot is simply passed over.
                If KontaktItem1.KontaktArt = 0 Then
                    retvalue = KontaktItem1
                ElseIf KontaktItem2.KontaktArt = 0 Then
                    retvalue = KontaktItem2
                ElseIf KontaktItem3.KontaktArt = 0 Then
                    retvalue = KontaktItem3
                Else
                    ' This is the fallback when no preferred slot has kind 0: it takes the first
                    ' entry of kind 0 in array order. If none exists, the empty object from above
                    ' is returned.
                    For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                        If lAdrKo.KontaktArt = 0 Then
                            retvalue = lAdrKo
                            Exit For
                        End If
                    Next
                End If
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Same preference order as KontaktTelefon, matching KontaktArt 1.
    ''' </summary>
    Public ReadOnly Property KontaktFax() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                If KontaktItem1.KontaktArt = 1 Then
                    retvalue = KontaktItem1
                ElseIf KontaktItem2.KontaktArt = 1 Then
                    retvalue = KontaktItem2
                ElseIf KontaktItem3.KontaktArt = 1 Then
                    retvalue = KontaktItem3
                Else
                    For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                        If lAdrKo.KontaktArt = 1 Then
                            retvalue = lAdrKo
                            Exit For
                        End If
                    Next
                End If
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Same preference order as KontaktTelefon, matching KontaktArt 4.
    ''' </summary>
    Public ReadOnly Property KontaktMobil() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                If KontaktItem1.KontaktArt = 4 Then
                    retvalue = KontaktItem1
                ElseIf KontaktItem2.KontaktArt = 4 Then
                    retvalue = KontaktItem2
                ElseIf KontaktItem3.KontaktArt = 4 Then
                    retvalue = KontaktItem3
                Else
                    For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                        If lAdrKo.KontaktArt = 4 Then
                            retvalue = lAdrKo
                            Exit For
                        End If
                    Next
                End If
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Same preference order as KontaktTelefon, matching KontaktArt 2.
    ''' </summary>
    Public ReadOnly Property KontaktEmail() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                If KontaktItem1.KontaktArt = 2 Then
                    retvalue = KontaktItem1
                ElseIf KontaktItem2.KontaktArt = 2 Then
                    retvalue = KontaktItem2
                ElseIf KontaktItem3.KontaktArt = 2 Then
                    retvalue = KontaktItem3
                Else
                    For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                        If lAdrKo.KontaktArt = 2 Then
                            retvalue = lAdrKo
                            Exit For
                        End If
                    Next
                End If
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Same preference order as KontaktTelefon, matching KontaktArt 3.
    ''' </summary>
    Public ReadOnly Property KontaktInternet() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                If KontaktItem1.KontaktArt = 3 Then
                    retvalue = KontaktItem1
                ElseIf KontaktItem2.KontaktArt = 3 Then
                    retvalue = KontaktItem2
                ElseIf KontaktItem3.KontaktArt = 3 Then
                    retvalue = KontaktItem3
                Else
                    For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                        If lAdrKo.KontaktArt = 3 Then
                            retvalue = lAdrKo
                            Exit For
                        End If
                    Next
                End If
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Same preference order as KontaktTelefon, matching KontaktArt 5.
    ''' </summary>
    Public ReadOnly Property KontaktInfo() As cls_AdressKontakt
        Get
            Dim retvalue As New cls_AdressKontakt
            If Not KontakteItemsContainer Is Nothing Then
                If KontaktItem1.KontaktArt = 5 Then
                    retvalue = KontaktItem1
                ElseIf KontaktItem2.KontaktArt = 5 Then
                    retvalue = KontaktItem2
                ElseIf KontaktItem3.KontaktArt = 5 Then
                    retvalue = KontaktItem3
                Else
                    For Each lAdrKo As cls_AdressKontakt In KontakteItemsContainer
                        If lAdrKo.KontaktArt = 5 Then
                            retvalue = lAdrKo
                            Exit For
                        End If
                    Next
                End If
            End If
            Return retvalue
        End Get
    End Property

    ''' <summary>
    ''' Appends one entry by reallocating the array one element longer and copying the old elements,
    ''' so adding n entries one by one copies on the order of n squared elements. Example: with
    ''' Length 2, Ubound becomes 3, ReDim gives indexes 0 to 2, and the new entry lands at index 2.
    ''' Unlike the other Add and Clear methods, this one is Public.
    ''' </summary>
    Public Sub KontakteItemsContainerAdd(ByVal newKo As cls_AdressKontakt)
        If Not KontakteItemsContainer Is Nothing Then
            Dim Ubound As Integer
            Ubound = KontakteItemsContainer.Length
            Ubound += 1
            ReDim Preserve KontakteItemsContainer(Ubound - 1)
            KontakteItemsContainer(Ubound - 1) = newKo
        Else
            ' With no array yet, this creates a one-element array; Preserve has nothing to keep
            ' here.
            ReDim Preserve KontakteItemsContainer(0)
            KontakteItemsContainer(0) = newKo
        End If
    End Sub
    ''' <summary>
    ''' Leaves a zero-length array rather than Nothing. The lookup properties then find nothing and
    ''' return empty objects, and the next Add takes the first branch with Length 0, writing at
    ''' index 0.
    ''' </summary>
    Friend Sub KontakteItemsContainerClear()
        ReDim Preserve KontakteItemsContainer(-1)
    End Sub

    ''' <summary>
    ''' Appends a contact person the same way KontakteItemsContainerAdd appends a contact entry,
    ''' reallocating the array one element longer.
    ''' </summary>
    Friend Sub AnsprechpartnerItemsContainerAdd(ByVal newAP As cls_AdressAnsprechpartner)
        If Not AnsprechpartnerItemsContainer Is Nothing Then
            Dim Ubound As Integer
            Ubound = AnsprechpartnerItemsContainer.Length
            Ubound += 1
            ReDim Preserve AnsprechpartnerItemsContainer(Ubound - 1)
            AnsprechpartnerItemsContainer(Ubound - 1) = newAP
        Else
            ReDim Preserve AnsprechpartnerItemsContainer(0)
            AnsprechpartnerItemsContainer(0) = newAP
        End If
    End Sub
    ''' <summary>
    ''' Leaves a zero-length array, so the next add writes at index 0.
    ''' </summary>
    Friend Sub AnsprechpartnerItemsContainerClear()
        ReDim Preserve AnsprechpartnerItemsContainer(-1)
    End Sub
    ''' <summary>
    ''' Appends a history order the same way KontakteItemsContainerAdd appends a contact entry.
    ''' </summary>
    Friend Sub MontJournHistoryContainerAdd(ByVal newMJH As cls_Auftrag)
        If Not MontJournHistoryItemsContainer Is Nothing Then
            Dim Ubound As Integer
            Ubound = MontJournHistoryItemsContainer.Length
            Ubound += 1
            ReDim Preserve MontJournHistoryItemsContainer(Ubound - 1)
            MontJournHistoryItemsContainer(Ubound - 1) = newMJH
        Else
            ReDim Preserve MontJournHistoryItemsContainer(0)
            MontJournHistoryItemsContainer(0) = newMJH
        End If
    End Sub
    ''' <summary>
    ''' Leaves a zero-length array, so the next add writes at index 0.
    ''' </summary>
    Friend Sub MontJournHistoryItemsContainerClear()
        ReDim Preserve MontJournHistoryItemsContainer(-1)
    End Sub
End Class
