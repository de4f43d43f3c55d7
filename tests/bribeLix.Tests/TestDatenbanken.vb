Imports ALVEDOR.MOB.melriTix

' Tests that point clsFunctions.Path2App_Data at database files share this collection, so that they
' never run at the same time (Path2App_Data is Shared).
<CollectionDefinition("Datenbanken")>
Public Class DatenbankenCollection
End Class

Public Module TestDatenbanken

    ''' <summary>Texts of the message boxes that the code showed; each box is closed at once, so no test hangs on one.</summary>
    Public ReadOnly Meldungen As New Concurrent.ConcurrentQueue(Of String)
    Private oWaechter As Threading.Thread

    ' Mono/X11: xunit runs the tests' windows on changing threads; the input method (XIM) is not safe with
    ' several UI threads (SIGSEGV in XFilterEvent/XCreateIC), so it is switched off before the first window.
    Sub New()
        If Environment.GetEnvironmentVariable("MONO_WINFORMS_XIM_STYLE") Is Nothing Then Environment.SetEnvironmentVariable("MONO_WINFORMS_XIM_STYLE", "disabled")
    End Sub

    ''' <summary>So many of the next questions (boxes with a "Yes" button, or OK/Cancel) are answered "Yes" (OK); the rest count as "No" (Cancel).</summary>
    Public JaAntworten As Integer

    Private Sub MeldungenSchliessen()
        Dim oTyp As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", Reflection.BindingFlags.NonPublic)
        Dim oFeld = oTyp?.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim oKnoepfe = oTyp?.GetField("msgbox_buttons", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim oJa = oTyp?.GetMethod("YesClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim oOk = oTyp?.GetMethod("OkClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Do
            Threading.Thread.Sleep(100)
            Try
                ' this thread reads the list while the UI thread changes it: a removal can leave an empty slot in the copy
                For Each f As Form In Application.OpenForms.OfType(Of Form).ToArray()
                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                        f.Tag = "zu"
                        Meldungen.Enqueue(CStr(oFeld?.GetValue(f)))
                        Dim eKnoepfe = CType(oKnoepfe.GetValue(f), MessageBoxButtons)
                        If (eKnoepfe = MessageBoxButtons.YesNo OrElse eKnoepfe = MessageBoxButtons.YesNoCancel OrElse eKnoepfe = MessageBoxButtons.OKCancel) AndAlso JaAntworten > 0 Then
                            JaAntworten -= 1
                            Dim oKnopf = If(eKnoepfe = MessageBoxButtons.OKCancel, oOk, oJa)
                            f.BeginInvoke(Sub() oKnopf.Invoke(f, {Nothing, EventArgs.Empty}))
                        Else
                            f.BeginInvoke(Sub() f.Close())
                        End If
                    End If
                Next
            Catch ex As Exception ' the watcher must outlive a round that raced the UI thread; the next round closes the box
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Handelt in einem Fenster des Typs sTyp, sobald es offen ist (auch in seiner ShowDialog-Schleife), wie der
    ''' Nutzer es täte; bleibt es danach offen, wird es geschlossen, damit kein Test hängt.
    ''' </summary>
    Public Sub BeiFenster(ByVal sTyp As String, ByVal Aktion As Action(Of Form))
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 100}
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(60)
        AddHandler oTimer.Tick, Sub()
                                    Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = sTyp AndAlso x.Visible)
                                    If f Is Nothing AndAlso DateTime.Now < dtEnde Then Return
                                    oTimer.Dispose()
                                    If f Is Nothing Then Return
                                    Try
                                        Aktion(f)
                                    Catch ex As Exception
                                        ' kein Fehlerdialog in der Nachrichtenschleife; die Prüfungen des Tests schlagen dann fehl
                                        Meldungen.Enqueue(sTyp & ": " & ex.ToString())
                                    Finally
                                        If f.Visible Then f.Close()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>
    ''' Meldet den Benutzer der Einstellungen mit sPasswort über frmLogin an, wie Sub Main es tut (die Einstellungen
    ''' nehmen auf, was der Server für ihn hat: Rechte, Personalnummer, Vorgaben); gibt das Anmeldefenster zurück.
    ''' </summary>
    Public Function Anmeldung(ByVal oSettings As clsSettings, ByVal sPasswort As String) As Form
        Dim oLogin = CType(Activator.CreateInstance(GetType(ALVEDOR.MOB.bribeLix.frmMainForm).Assembly.GetType("ALVEDOR.MOB.bribeLix.frmLogin"), oSettings, New clsConnector(oSettings)), Form)
        Feld(Of TextBox)(oLogin, "tb_Benutzername").Text = oSettings.Benutzername
        Feld(Of TextBox)(oLogin, "tb_Passwort").Text = sPasswort
        oLogin.GetType().GetMethod("but_OK_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oLogin, {Nothing, EventArgs.Empty})
        Return oLogin
    End Function

    ''' <summary>Öffnet das Menü, wie sein Knopf es tut, und gibt seinen Eintrag sKey zurück, wie der Nutzer ihn sieht.</summary>
    Public Function Menueeintrag(ByVal oMenue As Janus.Windows.UI.CommandBars.UIContextMenu, ByVal oKnopf As Control, ByVal sKey As String) As ToolStripMenuItem
        oMenue.Show(oKnopf, Point.Empty)
        Dim oStrip = Feld(Of ContextMenuStrip)(oMenue, "Strip")
        Dim oEintrag = oStrip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) CType(i.Tag, Janus.Windows.UI.CommandBars.UICommand).Key = sKey)
        oStrip.Close()
        Return oEintrag
    End Function

    ''' <summary>Klickt den Eintrag sKey des Menüs, wie der Nutzer es tut; der Eintrag muss freigegeben sein.</summary>
    Public Sub Menuepunkt(ByVal oMenue As Janus.Windows.UI.CommandBars.UIContextMenu, ByVal oKnopf As Control, ByVal sKey As String)
        Dim oEintrag = Menueeintrag(oMenue, oKnopf, sKey)
        Assert.True(oEintrag.Enabled, sKey & " ist gesperrt")
        oEintrag.PerformClick()
    End Sub

    ''' <summary>
    ''' Stand-in for the system browser: an xdg-open ahead in PATH that writes each address handed to it as a
    ''' line into sProtokoll. The returned action puts PATH back.
    ''' </summary>
    Public Function Systembrowser(ByRef sProtokoll As String) As Action
        Dim sOrdner = IO.Path.Combine(clsFunctions.Path2App_Data, "xdg")
        IO.Directory.CreateDirectory(sOrdner)
        sProtokoll = IO.Path.Combine(sOrdner, "adressen.txt")
        IO.File.WriteAllText(IO.Path.Combine(sOrdner, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & sProtokoll & """" & vbLf)
        Process.Start("chmod", "+x """ & IO.Path.Combine(sOrdner, "xdg-open") & """").WaitForExit()
        Dim sPfad = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", sOrdner & IO.Path.PathSeparator & sPfad)
        Return Sub() Environment.SetEnvironmentVariable("PATH", sPfad)
    End Function

    ''' <summary>The addresses the browser stand-in got, as soon as there are iAnzahl of them (at most 10 s).</summary>
    Public Function Adressen(ByVal sProtokoll As String, ByVal iAnzahl As Integer) As String()
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(10)
        Dim a As String() = {}
        Do
            If IO.File.Exists(sProtokoll) Then a = IO.File.ReadAllLines(sProtokoll)
            If a.Length >= iAnzahl OrElse DateTime.Now > dtEnde Then Return a
            Threading.Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>Ein (privates) Feld oder eine Eigenschaft eines Objekts, auch aus seinen Basistypen.</summary>
    Public Function Feld(Of T)(ByVal o As Object, ByVal sName As String) As T
        Dim t0 As Type = o.GetType()
        While t0 IsNot Nothing
            Dim p = t0.GetProperty(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return CType(p.GetValue(o), T)
            Dim f = t0.GetField(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return CType(f.GetValue(o), T)
            t0 = t0.BaseType
        End While
        Throw New MissingMemberException(o.GetType().Name, sName)
    End Function

    Private sLetzteKopie As String

    ''' <summary>
    ''' A fresh copy of the database files that the build made (bin/Debug/App_Data), as Path2App_Data. The copy of
    ''' the test before is removed (the tests of the collection run one after another).
    ''' </summary>
    Public Function NeueDatenbanken() As String
        Try
            If sLetzteKopie IsNot Nothing Then IO.Directory.Delete(sLetzteKopie, True)
        Catch ex As IO.IOException
        End Try
        Dim sVorlage As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
        Dim sZiel As String = IO.Path.Combine(IO.Path.GetTempPath(), "bribeLixTest_" & Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(sZiel)
        For Each sDatei As String In IO.Directory.GetFiles(sVorlage)
            IO.File.Copy(sDatei, sZiel & IO.Path.GetFileName(sDatei))
        Next
        clsFunctions.Path2App_Data = sZiel
        sLetzteKopie = sZiel
        If oWaechter Is Nothing Then
            oWaechter = New Threading.Thread(AddressOf MeldungenSchliessen) With {.IsBackground = True}
            oWaechter.Start()
        End If
        JaAntworten = 0
        Dim sAlt As String = Nothing
        While Meldungen.TryDequeue(sAlt)
        End While
        Return sZiel
    End Function

End Module
