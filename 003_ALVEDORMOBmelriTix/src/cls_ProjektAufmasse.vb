''' <summary>
''' Keeps every row of a project's measurements in one flat list, with an origin fixed at
''' construction, and answers queries over that list. HeaderMK separates the rows: "H" rows are
''' headers identified by Nummer, Blatt and ZwBlatt, where Blatt 0 is a measurement's own header,
''' Blatt above 0 with ZwBlatt 0 is a sheet, and ZwBlatt above 0 is a sub-sheet, while "A" rows are
''' measurement lines. Each query walks the whole list on every read and builds a new result, so it
''' reflects the current list, and adding to or removing from a result leaves the stored list
''' unchanged.
''' </summary>
Public Class cls_ProjektAufmasse

    Public Enum enProjektAufmassHerkunft
        ProjektGebucht = 0
        ProjektErfasst = 1
        ProjektUebertragen = 2
    End Enum


    Private _Herkunft As enProjektAufmassHerkunft 

    Public ReadOnly Property Herkunft As enProjektAufmassHerkunft
        Get
            Return Me._Herkunft
        End Get
    End Property

    ''' <summary>
    ''' No parameterless constructor exists, so every instance has to be given its origin, and
    ''' nothing can change it afterwards.
    ''' </summary>
    Sub New(ByVal eHerkunft As enProjektAufmassHerkunft)
        Me._Herkunft = eHerkunft
    End Sub

    ''' <summary>
    ''' The list starts empty; assigning oAufmasszeilen replaces it entirely, and all later queries
    ''' read the new list.
    ''' </summary>
    Private _oAufmasszeilen As New Generic.List(Of cls_ProjektAufmass)

    Public Property oAufmasszeilen As Generic.List(Of cls_ProjektAufmass)
        Get
            Return _oAufmasszeilen
        End Get
        Set(ByVal value As Generic.List(Of cls_ProjektAufmass))
            _oAufmasszeilen = value
        End Set
    End Property

    ReadOnly Property zAufmassNummern As Generic.List(Of cls_ProjektAufmass)
        Get
            Dim oliste As New Generic.List(Of cls_ProjektAufmass)

            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                ' A header counts when Nummer is positive and either Blatt is 0 or AufmassKey has
                ' at most 25 characters; And evaluates every operand, so AufmassKey must not be
                ' Nothing even on Blatt 0 rows.
                If oZeile.HeaderMK = "H" And oZeile.Nummer > 0 And (oZeile.Blatt = 0 Or oZeile.AufmassKey.Length <= 25) Then
                    oliste.Add(oZeile)
                End If
            Next

            Return oliste
        End Get
    End Property

    ''' <summary>
    ''' As the default property, an instance can be indexed by measurement number. When several
    ''' headers match, the last one in the list wins, and when none match a new empty
    ''' cls_ProjektAufmass comes back instead of Nothing.
    ''' </summary>
    Default ReadOnly Property zAufmassNummer(ByVal iAufmassNr As Integer) As cls_ProjektAufmass
        Get
            Dim oRückgabe As New cls_ProjektAufmass

            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                If oZeile.HeaderMK = "H" And oZeile.Nummer = iAufmassNr And oZeile.Blatt = 0 Then
                    oRückgabe = oZeile
                End If
            Next

            Return oRückgabe
        End Get
    End Property

    ReadOnly Property zAufmassBlätter(ByVal iAufmassNr As Integer) As Generic.List(Of cls_ProjektAufmass)
        Get
            Dim oliste As New Generic.List(Of cls_ProjektAufmass)

            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                ' Returns only sheet headers of the given measurement, leaving out its own header
                ' (Blatt 0) and the sub-sheets (ZwBlatt above 0).
                If oZeile.HeaderMK = "H" And oZeile.Nummer = iAufmassNr And oZeile.Blatt > 0 And oZeile.ZwBlatt = 0 Then
                    oliste.Add(oZeile)
                End If
            Next

            Return oliste
        End Get
    End Property

    ReadOnly Property zAufmassUnterBlätter(ByVal iAufmassNr As Integer, ByVal iBlattNr As Integer) As Generic.List(Of cls_ProjektAufmass)
        Get
            Dim oliste As New Generic.List(Of cls_ProjektAufmass)

            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                If oZeile.HeaderMK = "H" And oZeile.Nummer = iAufmassNr And
                        (oZeile.Blatt = iBlattNr) And (oZeile.ZwBlatt > 0) Then
                    oliste.Add(oZeile)
                End If
            Next

            Return oliste
        End Get
    End Property

    ''' <summary>
    ''' Filters the "A" lines of one measurement: a sheet or sub-sheet number of 0 or less, or a
    ''' text filter of Nothing, switches that filter off. For example (5, 2, 0, Nothing, Nothing,
    ''' "X") returns the lines of measurement 5 on sheet 2, on any sub-sheet, whose title is "X".
    ''' </summary>
    ReadOnly Property zAufmassZeilen(ByVal iAufmassNr As Integer,
                                     ByVal iBlattNr As Integer,
                                     ByVal iZwBlattNr As Integer,
                                     ByVal sErläuterung As String,
                                     ByVal sZeilentextNr As String,
                                     ByVal sTitel As String) As Generic.List(Of cls_ProjektAufmass)
        Get
            Dim oliste As New Generic.List(Of cls_ProjektAufmass)

            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                If oZeile.HeaderMK = "A" And oZeile.Nummer = iAufmassNr Then
                    Dim bIstRichtig As Boolean = True

                    ' Once a check fails, bIstRichtig skips every later comparison for that row.
                    If iBlattNr > 0 Then If oZeile.Blatt <> iBlattNr Then bIstRichtig = False
                    If bIstRichtig And iZwBlattNr > 0 Then If oZeile.ZwBlatt <> iZwBlattNr Then bIstRichtig = False
                    If bIstRichtig And sErläuterung IsNot Nothing Then If oZeile.Erlaeuterung <> sErläuterung Then bIstRichtig = False
                    If bIstRichtig And sZeilentextNr IsNot Nothing Then If oZeile.TextNr <> sZeilentextNr Then bIstRichtig = False
                    If bIstRichtig And sTitel IsNot Nothing Then If oZeile.Titel <> sTitel Then bIstRichtig = False

                    If bIstRichtig Then
                        oliste.Add(oZeile)
                    End If
                End If
            Next

            Return oliste
        End Get
    End Property

    ''' <summary>
    ''' Each distinct non-empty explanation appears once, as both key and value, sorted by the
    ''' default string comparer; ContainsKey guards Add, which would throw on a duplicate key.
    ''' </summary>
    ReadOnly Property distinctErlaeuterungen(ByVal iAufmassNr As Integer) As SortedList(Of String, String)
        Get
            Dim oListe As New SortedList(Of String, String)


            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                If oZeile.HeaderMK = "A" And oZeile.Nummer = iAufmassNr Then
                    If oZeile.Erlaeuterung <> "" Then
                        If oListe.ContainsKey(oZeile.Erlaeuterung) = False Then
                            oListe.Add(oZeile.Erlaeuterung, oZeile.Erlaeuterung)
                        End If
                    End If
                End If
            Next


            Return oListe
        End Get
    End Property

    ReadOnly Property distinctZeilentexte(ByVal iAufmassNr As Integer) As SortedList(Of String, String)
        Get
            Dim oListe As New SortedList(Of String, String)


            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                If oZeile.HeaderMK = "A" And oZeile.Nummer = iAufmassNr Then
                    If oZeile.TextNr <> "" Then
                        If oListe.ContainsKey(oZeile.TextNr) = False Then
                            ' For a repeated TextNr the first line's Text is kept, so later lines
                            ' with the same number but different text do not show up.
                            oListe.Add(oZeile.TextNr, oZeile.Text)
                        End If
                    End If
                End If
            Next

            Return oListe
        End Get
    End Property

    ReadOnly Property distinctTitel(ByVal iAufmassNr As Integer) As SortedList(Of String, String)
        Get
            Dim oListe As New SortedList(Of String, String)


            For Each oZeile As cls_ProjektAufmass In Me._oAufmasszeilen
                If oZeile.HeaderMK = "A" And oZeile.Nummer = iAufmassNr Then
                    If oZeile.Titel <> "" Then
                        If oListe.ContainsKey(oZeile.Titel) = False Then
                            oListe.Add(oZeile.Titel, oZeile.Titel)
                        End If
                    End If
                End If
            Next

            Return oListe
        End Get
    End Property

End Class
