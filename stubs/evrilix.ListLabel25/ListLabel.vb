' Stand-in for the report engine evrilix.ListLabel25 (vendor assembly, can't be had): the
' ListLabel component with the members the program uses. Print raises DefineVariables once and
' DefineFields once per record (until IsLastRecord), and the export writes the report's
' variables and records into the export file: a PDF with text lines where the target is "PDF",
' else the same lines as plain text. Project files are only opened, copied and named; no layout.
Imports System.ComponentModel
Imports System.IO

Public Class ListLabel
    Inherits Component

    Public Event DefineVariables As EventHandler(Of DefineElementsEventArgs)
    Public Event DefineFields As EventHandler(Of DefineElementsEventArgs)

    ''' <summary>Upper bound of records per print, against a DefineFields that never ends.</summary>
    Private Const MaxDatensaetze As Integer = 100000

    Public Sub New()
        Core = New LlCore()
    End Sub

    Public Sub New(ByVal container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    Public ReadOnly Property Variables As New ElementCollection
    Public ReadOnly Property Fields As New ElementCollection
    Public ReadOnly Property ExportOptions As New ExportOptionCollection
    Public ReadOnly Property Core As LlCore

    Public Property AutoPrinterSettingsStream As Stream
    Public Property AutoProjectStream As Stream
    Public Property DataBindingMode As DataBindingMode
    Public Property DrilldownAvailable As Boolean
    Public Property EMFResolution As Integer
    Public Property FileRepository As Object
    Public Property GenericMaximumRecordCount As Integer = -1
    Public Property LicensingInfo As String = ""
    ''' <summary>A character, set by the designer as Char or as its code.</summary>
    Public Property LockNextChar As Object
    Public Property MaxRTFVersion As Integer
    ''' <summary>A character, set by the designer as Char or as its code.</summary>
    Public Property PhantomSpace As Object
    Public Property PreviewControl As Control
    Public Property Unit As LlUnits
    Public Property UseHardwareCopiesForLabels As Boolean
    Public Property UseTableSchemaForDesignMode As Boolean

    ''' <summary>
    ''' Runs the report: variables once, then one DefineFields per record. A record that defines
    ''' no field, or one flagged IsLastRecord, ends the list. Then the export file is written from
    ''' ExportOptions (ExportTarget, ExportPath, ExportFile).
    ''' </summary>
    Public Sub Print(ByVal userData As Integer, ByVal projectType As LlProject, ByVal projectFile As String, ByVal showFileSelect As Boolean,
                     ByVal printMode As LlPrintMode, ByVal boxType As LlBoxType, ByVal parentHandle As IntPtr, ByVal title As String,
                     ByVal showPrintOptions As Boolean, ByVal tempPath As String)
        Variables.Clear()
        Fields.Clear()
        RaiseEvent DefineVariables(Me, New DefineElementsEventArgs(userData, False, 0, False, False))
        Dim variablen As List(Of String) = Variables.AlsZeilen()

        Dim datensaetze As New List(Of List(Of String))
        If DefineFieldsEvent IsNot Nothing Then
            For nr As Integer = 0 To MaxDatensaetze - 1
                Fields.Clear()
                Dim e As New DefineElementsEventArgs(userData, False, nr, False, False)
                RaiseEvent DefineFields(Me, e)
                If Fields.Count = 0 Then Exit For
                datensaetze.Add(Fields.AlsZeilen())
                If e.IsLastRecord Then Exit For
            Next
        End If

        Dim zeilen As New List(Of String)
        zeilen.Add(If(title, ""))
        zeilen.Add("Projekt: " & Path.GetFileName(If(projectFile, "")))
        zeilen.Add("")
        zeilen.Add("Variablen:")
        For Each z As String In variablen
            zeilen.Add("  " & z)
        Next
        For i As Integer = 0 To datensaetze.Count - 1
            zeilen.Add("")
            zeilen.Add("Datensatz " & (i + 1) & ":")
            For Each z As String In datensaetze(i)
                zeilen.Add("  " & z)
            Next
        Next

        Dim ziel As String = If(ExportOptions.Wert(LlExportOption.ExportTarget), "PDF")
        Dim datei As String = ExportOptions.Wert(LlExportOption.ExportFile)
        If String.IsNullOrEmpty(datei) Then
            Throw New ListLabelException("Keine Exportdatei angegeben.")
        End If
        Dim pfad As String = ExportOptions.Wert(LlExportOption.ExportPath)
        Dim vollerPfad As String = If(String.IsNullOrEmpty(pfad), datei, Path.Combine(pfad, datei))

        If ziel.Equals("PDF", StringComparison.OrdinalIgnoreCase) Then
            PdfTextWriter.SchreibePdf(vollerPfad, zeilen)
        Else
            File.WriteAllLines(vollerPfad, zeilen)
        End If

        If ExportOptions.Wert(LlExportOption.ExportShowResult) = "1" Then
            Try
                Process.Start(vollerPfad)
            Catch
                ' No viewer for the file on this machine: the file stays written.
            End Try
        End If
    End Sub

End Class

''' <summary>Event data of DefineVariables and DefineFields.</summary>
Public Class DefineElementsEventArgs
    Inherits EventArgs

    Public Sub New(ByVal userData As Object, ByVal isDesignMode As Boolean, ByVal sequenceNumber As Integer, ByVal isLastRecord As Boolean, ByVal isPreview As Boolean)
        Me.UserData = userData
        Me.IsDesignMode = isDesignMode
        Me.SequenceNumber = sequenceNumber
        Me.IsLastRecord = isLastRecord
        Me.IsPreview = isPreview
    End Sub

    Public ReadOnly Property UserData As Object
    Public ReadOnly Property IsDesignMode As Boolean
    Public ReadOnly Property SequenceNumber As Integer
    Public ReadOnly Property IsPreview As Boolean
    ''' <summary>Set by a DefineFields handler on the last record of the list.</summary>
    Public Property IsLastRecord As Boolean
End Class

''' <summary>Named values (variables or the fields of the current record), in the order added.</summary>
Public Class ElementCollection
    Private ReadOnly _namen As New List(Of String)
    Private ReadOnly _werte As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>Adds a value; a name added again takes the new value.</summary>
    Public Sub Add(ByVal name As String, ByVal value As Object)
        If Not _werte.ContainsKey(name) Then _namen.Add(name)
        _werte(name) = value
    End Sub

    Public Sub Clear()
        _namen.Clear()
        _werte.Clear()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _namen.Count
        End Get
    End Property

    Friend Function AlsZeilen() As List(Of String)
        Dim zeilen As New List(Of String)
        For Each n As String In _namen
            zeilen.Add(n & ": " & AlsText(_werte(n)))
        Next
        Return zeilen
    End Function

    Private Shared Function AlsText(ByVal wert As Object) As String
        If wert Is Nothing OrElse TypeOf wert Is DBNull Then Return ""
        If TypeOf wert Is Image Then
            Dim bild As Image = DirectCast(wert, Image)
            Return "[Bild " & bild.Width & "x" & bild.Height & "]"
        End If
        If TypeOf wert Is Date Then Return DirectCast(wert, Date).ToString("dd.MM.yyyy HH:mm")
        Return wert.ToString()
    End Function
End Class

''' <summary>The export options (target, path, file, quiet, show result).</summary>
Public Class ExportOptionCollection
    Private ReadOnly _optionen As New Dictionary(Of LlExportOption, String)

    Public Sub Add(ByVal optionName As LlExportOption, ByVal value As String)
        _optionen(optionName) = value
    End Sub

    Public Sub Clear()
        _optionen.Clear()
    End Sub

    Friend Function Wert(ByVal optionName As LlExportOption) As String
        Dim v As String = Nothing
        If _optionen.TryGetValue(optionName, v) Then Return v
        Return Nothing
    End Function
End Class

''' <summary>Project file handling: open, save (under another name) and close.</summary>
Public Class LlCore
    Private _projektDatei As String

    Public Function LlProjectOpen(ByVal projectType As LlProject, ByVal fileName As String, ByVal openMode As Integer) As Integer
        If Not File.Exists(fileName) Then
            Throw New ListLabelException("Projektdatei nicht gefunden: " & fileName)
        End If
        _projektDatei = fileName
        Return 0
    End Function

    ''' <summary>Writes the open project to fileName; the stand-in holds no layout to change.</summary>
    Public Function LlProjectSave(ByVal fileName As String) As Integer
        If _projektDatei Is Nothing Then Throw New ListLabelException("Kein Projekt geöffnet.")
        If Not String.Equals(Path.GetFullPath(fileName), Path.GetFullPath(_projektDatei), StringComparison.OrdinalIgnoreCase) Then
            File.Copy(_projektDatei, fileName, True)
        End If
        Return 0
    End Function

    Public Function LlProjectClose() As Integer
        _projektDatei = Nothing
        Return 0
    End Function
End Class

Public Class ListLabelException
    Inherits Exception
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>The project has no table object for the list.</summary>
Public Class LL_No_TableObject_Exception
    Inherits ListLabelException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>The project has no text object.</summary>
Public Class LL_No_TextObject_Exception
    Inherits ListLabelException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

Public Enum DataBindingMode
    DelayLoad
    BusinessObjects
End Enum

Public Enum LlUnits
    Pixels
    Millimeter_1_1000
End Enum

Public Enum LlProject
    List
End Enum

Public Enum LlPrintMode
    Export = 2048
End Enum

Public Enum LlBoxType
    StandardWait = 6
End Enum

Public Enum LlExportOption
    ExportFile = 1
    ExportPath = 2
    ExportTarget = 3
    ExportQuiet = 4
    ExportShowResult = 5
End Enum
