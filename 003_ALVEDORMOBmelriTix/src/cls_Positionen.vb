''' <summary>
''' Holds the position list of one order and answers queries by title number by scanning that list
''' on every call, with no caching, so a list assigned through oPositionen takes effect at once.
''' Titles form dotted paths such as 2, 2.1 and 2.1.3. getNextPosNr builds on the title filter, and
''' bTitelHasSubtitel on the subtitle query. Title entries that have no row with PosSaKZ "T" are
''' created on the fly as new positions and are not added to the list.
''' </summary>
Public Class cls_Positionen

    Private _PosArt As enPosArt
    Public ReadOnly Property PosArt() As enPosArt
        Get
            Return Me._PosArt
        End Get
    End Property

    Sub New(ByVal ePositionsArt As enPosArt)
        Me._PosArt = ePositionsArt
    End Sub

    ''' <summary>
    ''' Separate from cls_Position.enPosArt; here it is only stored through the constructor and read
    ''' back.
    ''' </summary>
    Public Enum enPosArt
        Regie = 0
        Projekt = 1
        Wartung = 2
        Bestellung = 3
        Montageauftrag = 4
    End Enum

    Private _oPositionen As New List(Of cls_Position)
    Public Property oPositionen As List(Of cls_Position)
        Get
            Return Me._oPositionen
        End Get
        Set(value As List(Of cls_Position))
            Me._oPositionen = value
        End Set
    End Property


    ''' <summary>
    ''' Default indexer. An empty string returns every position, "*" returns those with an empty
    ''' PosTitel, and any other value returns an exact match or a dotted child: "2" matches "2" and
    ''' "2.1" but not "21".
    ''' </summary>
    Default Public ReadOnly Property oPositionenInTitel(ByVal sTitelNr As String) As List(Of cls_Position)
        Get
            Dim oResultList As New List(Of cls_Position)


            For Each oPos As cls_Position In Me._oPositionen
                If sTitelNr = "" Then
                    oResultList.Add(oPos)
                ElseIf sTitelNr = "*" Then 'nur jene Positionen, die im Auftragsstamm "vertitelt" sind
                    If oPos.PosTitel = "" Then oResultList.Add(oPos)
                Else
                    If oPos.PosTitel.StartsWith(sTitelNr & ".") Or oPos.PosTitel = sTitelNr Then
                        oResultList.Add(oPos)
                    End If
                End If
            Next
            Return oResultList
        End Get
    End Property

    Public ReadOnly Property oTitelPositionen() As List(Of cls_Position)
        Get
            Dim oResultList As New List(Of cls_Position)
            Dim oTitelList As New List(Of String)

            ' A "T" row is added even when its title was already created from an earlier position,
            ' so the list order decides whether a title appears once or twice; positions with an
            ' empty title are recorded but never returned.
            For Each oPos As cls_Position In Me._oPositionen
                If oPos.PosSaKZ <> "T" Then
                    If Not oTitelList.Contains(oPos.PosTitel) Then
                        Dim oNewPos As New cls_Position(cls_Position.enPosArt.Montageauftrag)
                        oNewPos.PosTitel = oPos.PosTitel
                        oNewPos.PosText1 = "Titel " & oPos.PosTitel
                        If oPos.PosTitel <> "" Then oResultList.Add(oNewPos)
                        oTitelList.Add(oNewPos.PosTitel)
                    End If
                ElseIf oPos.PosSaKZ = "T" Then
                    oResultList.Add(oPos)
                    oTitelList.Add(oPos.PosTitel)
                End If
            Next
            Return oResultList
        End Get
    End Property

    ''' <summary>
    ''' liefert eine Liste der Titelpositionen innerhalb des Projektes, die unmittelbar dem übergebenen Titel zugeordnet sind(Subtitel)
    ''' mit * kann ermittelt werden, welche Subtitel auf oberster Ebene existieren
    ''' </summary>
    ''' <param name="sTitelNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property oSubTitelPositionen(ByVal sTitelNr As String) As List(Of cls_Position)
        Get
            Dim oResultList As New List(Of cls_Position)
            Dim oTitelList As New List(Of String)

            For Each oPos As cls_Position In Me._oPositionen
                ' After removing sTitelNr, the title must still contain a dot. For "2", "2.1"
                ' gives ".1" and passes, "21" gives "1" and fails, and "2.1.3" also passes. With
                ' an empty sTitelNr, every non-empty title passes.
                If oPos.PosSaKZ <> "T" And oPos.PosTitel.StartsWith(sTitelNr) And oPos.PosTitel.Length > sTitelNr.Length _
                    And If(sTitelNr <> "", oPos.PosTitel.Replace(sTitelNr, "").Contains("."), True) Then
                    If Not oTitelList.Contains(oPos.PosTitel) Then
                        Dim oNewPos As New cls_Position(cls_Position.enPosArt.Montageauftrag)
                        oNewPos.PosTitel = oPos.PosTitel
                        oNewPos.PosText1 = "Titel " & oPos.PosTitel
                        If oPos.PosTitel <> "" Then oResultList.Add(oNewPos)
                        oTitelList.Add(oNewPos.PosTitel)
                    End If
                ElseIf oPos.PosSaKZ = "T" And oPos.PosTitel.StartsWith(sTitelNr) And oPos.PosTitel.Length > sTitelNr.Length _
                    And If(sTitelNr <> "", oPos.PosTitel.Replace(sTitelNr, "").Contains("."), True) Then
                    ' Matching "T" rows are not recorded in oTitelList, so each one is returned
                    ' even if a position of the same title created an entry earlier.
                    oResultList.Add(oPos)
                End If
            Next
            Return oResultList
        End Get
    End Property

    ''' <summary>
    ''' Takes the highest numeric PosNr among the title's positions, or for "P" rows without PosNr
    ''' the digits after the first 15 characters of PosKey, then adds 1 and pads to three digits:
    ''' "001" and "007" give "008", and no numbers gives "001". A PosKey shorter than 15 characters
    ''' makes Substring throw.
    ''' </summary>
    Public ReadOnly Property getNextPosNr(sTitelNr As String) As String
        Get
            Dim iNextStdPosNr As Integer = 0


            For Each oPosInTitel As cls_Position In Me.oPositionenInTitel(sTitelNr)
                'letzte StandardPositionsNr herausfinden
                Dim iPosNr As Integer = -1

                'echte Positionen (Bestellung bzw. Serverauftrag)
                If oPosInTitel.PosNr <> "" Then
                    If Integer.TryParse(oPosInTitel.PosNr, iPosNr) Then
                        If iPosNr > iNextStdPosNr Then
                            iNextStdPosNr = iPosNr
                        End If
                    End If
                ElseIf oPosInTitel.PosSaKZ = "P" Then
                    'neue Position im Applianceauftrag ohne PosNr
                    Dim sNr As String = ""
                    sNr = oPosInTitel.PosKey.Substring(15)
                    If Integer.TryParse(sNr, iPosNr) Then
                        If iPosNr > iNextStdPosNr Then
                            iNextStdPosNr = iPosNr
                        End If
                    End If
                End If
            Next

            iNextStdPosNr += 1
            Return iNextStdPosNr.ToString("D3")
        End Get
    End Property

    ''' <summary>
    ''' Declared without a type, so it returns a boxed Boolean; it builds the whole subtitle list
    ''' just to test its count.
    ''' </summary>
    Public ReadOnly Property bTitelHasSubtitel(sTitelNr As String)
        Get
            Dim bResult As Boolean = False

            If Me.oSubTitelPositionen(sTitelNr).Count > 0 Then
                bResult = True
            End If
            Return bResult
        End Get
    End Property

    ''' <summary>
    ''' Returns the first position with this exact key, or Nothing.
    ''' </summary>
    Public Function getPositionByKey(sPosKey As String) As cls_Position
        Dim oResult As cls_Position = Nothing

        For Each oPos As cls_Position In Me._oPositionen
            If oPos.PosKey = sPosKey Then
                oResult = oPos
                Exit For
            End If
        Next

        Return oResult
    End Function
    Public Function getPositionByKey(ByVal sProjNr As String, ByVal sPosAnzeige As String) As cls_Position
        Dim oResult As cls_Position = Nothing

        Dim sPosKey As String = sProjNr
        ' Pads with spaces to 15 characters and never truncates: "P1" becomes "P1" plus 13 spaces,
        ' then the display number such as "005" is appended.
        Do While sPosKey.Length < 15
            sPosKey &= " "
        Loop
        sPosKey &= sPosAnzeige

        For Each oPos As cls_Position In Me._oPositionen
            If oPos.PosKey = sPosKey Then
                oResult = oPos
                Exit For
            End If
        Next
        Return oResult
    End Function
    Public Function getTitelByTitelNr(sTitelNr As String) As cls_Position
        Dim oResult As cls_Position = Nothing

        For Each oPos As cls_Position In Me._oPositionen
            ' Only "T" rows count; the first one with this exact title wins, otherwise Nothing.
            If oPos.PosSaKZ = "T" Then
                If oPos.PosTitel = sTitelNr Then
                    oResult = oPos
                    Exit For
                End If
            End If
        Next
        Return oResult
    End Function

End Class
