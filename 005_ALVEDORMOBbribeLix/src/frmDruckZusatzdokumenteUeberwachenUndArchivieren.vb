''' <summary>
''' A dialog that watches one file while it is being edited in another program, and lets the user
''' accept only once the file can be opened with writes locked. Init must run before the form is
''' shown, because Load builds the watcher's folder and filter from the stored path. A timer keeps
''' probing the file through checkFileAccessOK and enables the accept button only while the probe
''' succeeds. Watcher events just add timestamped lines to the action log. Accepting checks access
''' once more and then closes the form; if that check fails, polling starts again.
''' </summary>
Public Class frmDruckZusatzdokumenteUeberwachenUndArchivieren
    ''' <summary>
    ''' Stays empty until Init is called. Load with an empty path throws in FileInfo, so the catch
    ''' shows the error and closes the form.
    ''' </summary>
    Private _sFilePath As String = ""

    Public Sub New()
        ' Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

    Public Sub Init(ByVal sFilePath As String)
        _sFilePath = sFilePath
    End Sub


    Private Sub frmDruckZusatzdokumenteUeberwachenUndArchivieren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The button stays disabled until the first successful Tick, so the user cannot accept
            ' before any access check has run.
            Me.but_Uebernehmen.Enabled = False

            Timer1.Start()
            Dim file As New System.IO.FileInfo(_sFilePath)
            ' Watching the parent folder with the bare file name as filter limits the events to
            ' this one file.
            FileSystemWatcher1.Path = file.Directory.FullName
            FileSystemWatcher1.Filter = file.Name
            FileSystemWatcher1.EnableRaisingEvents = True
            Me.tb_UeberwPfad.Text = _sFilePath
            Me.tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") + " Datei erstellt und geöffnet, Überwachung beginnt" + ControlChars.NewLine
        Catch ex As Exception
            MessageBox.Show("Überwachtes Öffnen der Datei führte zu folgendem Fehler: " + ControlChars.NewLine + ControlChars.NewLine + ex.Message, "Überwachtes Öffnen fehlgeschlagen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Me.Close()
        End Try
    End Sub


    Private Sub frmDruckZusatzdokumenteUeberwachenUndArchivieren_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub but_Uebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Uebernehmen.Click
        ' The timer is stopped so no tick changes the button while this check or its message box
        ' is active.
        Timer1.Enabled = False
        Dim sMessage As String = ""
        ' Access is checked again here rather than relying on the last tick, because the editor
        ' may have reopened the file since the button was enabled.
        If (checkFileAccessOK(Me.tb_UeberwPfad.Text, sMessage)) Then
            FileSystemWatcher1.EnableRaisingEvents = False
            FileSystemWatcher1.Dispose()
            Me.Close()
        Else
            MessageBox.Show("Zugriff nicht möglich - evtl. müssen Sie das Bearbeitungs-Programm erst schliessen! " + ControlChars.NewLine + sMessage, "Kein Zugriff auf Datei möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each tick overwrites the status label, message and button state with the result of a fresh
    ''' probe.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim sMessage As String = ""
        If (checkFileAccessOK(Me.tb_UeberwPfad.Text, sMessage)) Then
            Me.lbl_UeberwZugriff.Text = "Zugriff OK"
            Me.lbl_UeberwZugriff.ForeColor = Color.Green
            Me.lbl_UeberwZugriffMeldung.Text = sMessage
            Me.but_Uebernehmen.Enabled = True
        Else
            Me.lbl_UeberwZugriff.Text = "Zugriff nicht möglich"
            Me.lbl_UeberwZugriff.ForeColor = Color.Red
            Me.lbl_UeberwZugriffMeldung.Text = sMessage
            Me.but_Uebernehmen.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Watcher events only write to the log. Whether accepting is allowed depends on the timer's
    ''' probe alone.
    ''' </summary>
    Private Sub FileSystemWatcher1_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        Me.tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") + " Datei verändert" + ControlChars.NewLine
    End Sub

    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        Me.tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") + " Datei erstellt " + ControlChars.NewLine
    End Sub

    Private Sub FileSystemWatcher1_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        Me.tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") + " Datei gelöscht" + ControlChars.NewLine
    End Sub

    Private Sub FileSystemWatcher1_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs) Handles FileSystemWatcher1.Renamed
        Me.tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") + " Datei umbenannt" + ControlChars.NewLine
    End Sub


    Public Function checkFileAccessOK(ByVal sub_filename As String, ByRef sMessage As String) As Boolean
        Dim bOK As Boolean = True
        Dim iFileHandle As Integer
        ' FreeFile supplies an unused VB file number, which FileOpen and FileClose both need.
        iFileHandle = FreeFile()
        If (System.IO.File.Exists(sub_filename)) Then
            Try
                ' Read access that denies write to others fails while another process has the file
                ' open for writing. This is how an editor still holding the file is detected. The
                ' handle is released straight away in Finally.
                FileOpen(iFileHandle, sub_filename, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            Catch
                ' sMessage is set only on failure. On success the caller's value is left
                ' unchanged, which is empty in both callers.
                bOK = False
                sMessage = String.Format("Die Datei kann nicht geöffnet werden.", sub_filename)
            Finally
                FileClose(iFileHandle)
            End Try
        Else
            ' A missing file also counts as failure, for example after the editor deleted or
            ' renamed it.
            bOK = False
            sMessage = String.Format("Die Datei existiert nicht.", sub_filename)
        End If
        Return bOK
    End Function

End Class
