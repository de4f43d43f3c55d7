' Persists window and column layouts and single string settings in the Windows registry and
' restores them. Each public method opens the key made of KEY_IXVILIN plus an application subkey,
' under the current user or, for the two LocalMachine methods, the local machine. It then reads or
' writes and closes any key it opened on both the success and the failure path. FormToRegistry and
' FormFromRegistry store the form bounds and window state under value names prefixed with the
' form's Name, then walk the control tree through ControlsToRegisty and ControlsFromRegisty, which
' write and read grid and list view columns in a matching format. The LocalMachine pair encrypts
' on write and decrypts on read, and a running sStep text names the current step so the error
' message can say where things stopped.
Imports System
Imports Microsoft.Win32
Imports System.Windows.Forms

''' <summary>
''' Saves and restores form bounds, grid and list view column layouts and single values under
''' KEY_IXVILIN plus an application subkey. Every method reports failure by returning False; except
''' where bSilent is set, it also shows a message box.
''' </summary>
Public Class clsBnNETRegistry

    ''' <summary>
    ''' The base path ends with a backslash so an application subkey can be appended directly; every
    ''' method opens KEY_IXVILIN &amp; sAppKey.
    ''' </summary>
    Public Const KEY_IXVILIN As String = "Software\ALVEDOR Informationssysteme GmbH\ixvilin\"
    ''' <summary>
    ''' Application subkey names for the sAppKey argument; none is used inside this class, so
    ''' callers choose which one a setting lives under.
    ''' </summary>
    Public Const KEY_ADRESSVERWALTUNG As String = "AdressVerwaltung"
    Public Const KEY_COMMONSELECTION As String = "CommonSelection"
    Public Const KEY_WORKFLOW As String = "WorkFlow"
    Public Const KEY_TAPI As String = "Tapi"
    Public Const KEY_BASISTEST As String = "BasisTest"
    Public Const KEY_MONTEURSTEUERUNG As String = "Monteursteuerung"
    Public Const KEY_GERAETEVERWALTUNG As String = "Geraeteverwaltung"
    Public Const KEY_ARTIKELAUSWAHL As String = "Artikelauswahl"
    Public Const KEY_POSITIONSERFASSUNG As String = "Positionserfassung"

    ''' <summary>
    ''' Writes sValue as a string value named sValueKey under the current user's application key,
    ''' creating the key if absent. Returns True on success; any exception shows a message naming
    ''' the step and returns False.
    ''' </summary>
    Public Shared Function ValueToRegistry(ByVal sValue As String, ByVal sAppKey As String, ByVal sValueKey As String) As Boolean
        Dim sStep As String = ""
        Dim oReg As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' sStep is updated before each call that can fail so the catch message says which step
            ' was running.
            sStep = "Programm-Schlüssel öffnen"
            ' Opened writable (second argument True) because SetValue on a read-only key throws.
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey, True)
            If oReg Is Nothing Then
                sStep = "Programm-Schlüssel anlegen"
                ' CreateSubKey returns the key opened for writing, so the SetValue below also
                ' works on a newly created key.
                oReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
                If oReg Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    ValueToRegistry = False
                    Exit Function
                End If
            End If
            If oReg Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                ValueToRegistry = False
                Exit Function
            End If
            sStep = "Wert in die Registry speichern"
            oReg.SetValue(sValueKey, sValue)
            ' The key is closed before returning and the catch closes it too, so the handle is
            ' released on both paths.
            oReg.Close()
            oReg = Nothing
            ValueToRegistry = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Speichern des Wertes '" & sValueKey & "' in die Registry!" & vbNewLine & "Bei: " & sStep, "Programmeinstellungen speichern", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            If Not oReg Is Nothing Then
                oReg.Close()
                oReg = Nothing
            End If
            ValueToRegistry = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the value sValueKey into sValue and returns True; a missing value yields an empty
    ''' string rather than failure. sValue is only assigned on the success path, so it keeps its old
    ''' content when False is returned.
    ''' </summary>
    Public Shared Function ValueFromRegistry(ByRef sValue As String, ByVal sAppKey As String, ByVal sValueKey As String) As Boolean
        Dim sStep As String = ""
        Dim oReg As Microsoft.Win32.RegistryKey = Nothing
        Try
            sStep = "Programm-Schlüssel öffnen"
            ' Opened read-only, which is enough for GetValue.
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey)
            If oReg Is Nothing Then
                sStep = "Programm-Schlüssel anlegen"
                ' A missing key is created even on this read path, so a first read leaves an empty
                ' application key behind.
                oReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
                If oReg Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    ValueFromRegistry = False
                    Exit Function
                End If
            End If
            If oReg Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                ValueFromRegistry = False
                Exit Function
            End If
            sStep = "Wert aus der Registry lesen"
            ' The default "" covers a missing value; a non-string value, such as the integer
            ' WindowState that FormToRegistry writes, comes back as its ToString text.
            sValue = oReg.GetValue(sValueKey, "").ToString
            oReg.Close()
            oReg = Nothing
            ValueFromRegistry = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Lesen des Wertes '" & sValueKey & "' aus der Registry!" & vbNewLine & "Bei: " & sStep, "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            If Not oReg Is Nothing Then
                oReg.Close()
                oReg = Nothing
            End If
            ValueFromRegistry = False
        End Try
    End Function

    ''' <summary>
    ''' Same steps as ValueToRegistry but under the local machine hive, with the value encrypted
    ''' first and every message suppressed when bSilent is True. Only ValueFromRegistryLocalMachine1
    ''' decrypts, so values written here should be read through it.
    ''' </summary>
    Public Shared Function ValueToRegistryLocalMachine(ByVal sValue As String, ByVal sAppKey As String, ByVal sValueKey As String, Optional ByVal bSilent As Boolean = False) As Boolean
        Dim sStep As String = ""
        Dim oReg As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' Encryption runs inside the Try while sStep is still empty, so a failure here is
            ' reported with an empty step text.
            sValue = ALVEDOR.Common.bnNETBasis.Security.encryptString(sValue)
            sStep = "Programm-Schlüssel öffnen"
            ' Writing to the local machine hive normally needs elevated rights; a denied open or
            ' create throws, lands in the catch and returns False.
            oReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KEY_IXVILIN & sAppKey, True)
            If oReg Is Nothing Then
                sStep = "Programm-Schlüssel anlegen"
                oReg = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KEY_IXVILIN & sAppKey)
                If oReg Is Nothing Then
                    If Not bSilent Then
                        System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    End If
                    ValueToRegistryLocalMachine = False
                    Exit Function
                End If
            End If
            If oReg Is Nothing Then
                If Not bSilent Then
                    System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                End If
                ValueToRegistryLocalMachine = False
                Exit Function
            End If
            sStep = "Wert in die Registry speichern"
            oReg.SetValue(sValueKey, sValue)
            oReg.Close()
            oReg = Nothing
            ValueToRegistryLocalMachine = True
        Catch ex As Exception
            If Not bSilent Then
                System.Windows.Forms.MessageBox.Show("Fehler beim Speichern des Wertes '" & sValueKey & "' in die Registry!" & vbNewLine & "Bei: " & sStep, "Programmeinstellungen speichern", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            End If
            If Not oReg Is Nothing Then
                oReg.Close()
                oReg = Nothing
            End If
            ValueToRegistryLocalMachine = False
        End Try
    End Function

    ''' <summary>
    ''' Reads a value written by ValueToRegistryLocalMachine and decrypts it. Unlike the
    ''' current-user read, a missing key is not an error: callers get True and an empty sValue when
    ''' nothing was ever written under this application key.
    ''' </summary>
    Public Shared Function ValueFromRegistryLocalMachine1(ByRef sValue As String, ByVal sAppKey As String, ByVal sValueKey As String, Optional ByVal bSilent As Boolean = False) As Boolean
        Dim sStep As String = ""
        Dim oReg As Microsoft.Win32.RegistryKey = Nothing
        Try
            sStep = "Programm-Schlüssel öffnen"
            ' A missing key is not created on this read path; it yields an empty value.
            oReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KEY_IXVILIN & sAppKey)
            If oReg Is Nothing Then
                sValue = ""
                ValueFromRegistryLocalMachine1 = True
                Exit Function
            End If
            If oReg Is Nothing Then
                If Not bSilent Then
                    System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                End If
                ValueFromRegistryLocalMachine1 = False
                Exit Function
            End If
            sStep = "Wert aus der Registry lesen"
            ' A missing value falls back to "" before decryption, so decryptString receives an
            ' empty string in that case.
            sValue = oReg.GetValue(sValueKey, "").ToString
            ' A decryption exception is caught while sStep still names the read step, and the key
            ' is closed in the catch.
            sValue = ALVEDOR.Common.bnNETBasis.Security.decryptString(sValue)
            oReg.Close()
            oReg = Nothing
            ValueFromRegistryLocalMachine1 = True
        Catch ex As Exception
            If Not bSilent Then
                System.Windows.Forms.MessageBox.Show("Fehler beim Lesen des Wertes '" & sValueKey & "' aus der Registry!" & vbNewLine & "Bei: " & sStep, "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            End If
            If Not oReg Is Nothing Then
                oReg.Close()
                oReg = Nothing
            End If
            ValueFromRegistryLocalMachine1 = False
        End Try
    End Function

    ''' <summary>
    ''' Saves the form's window state, its normal bounds and the layout of its grids and list views
    ''' as values under the current user's application key. Value names start with the form's Name,
    ''' so several forms can share one application key.
    ''' </summary>
    Public Shared Function FormToRegistry(ByVal oForm As Form, ByVal sAppKey As String) As Boolean
        Dim sStep As String = ""
        Dim oReg As Microsoft.Win32.RegistryKey = Nothing
        Dim oCtrl As Control = Nothing
        Try
            sStep = "Programm-Schlüssel öffnen"
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey, True)
            If oReg Is Nothing Then
                sStep = "Programm-Schlüssel anlegen"
                oReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
                If oReg Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    FormToRegistry = False
                    Exit Function
                End If
            End If
            If oReg Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                FormToRegistry = False
                Exit Function
            End If
            With oForm
                ' Minimized is never stored, so a form closed while minimized keeps the state
                ' saved last time instead of reopening minimized.
                If .WindowState <> FormWindowState.Minimized Then
                    sStep = "WindowState in die Registry speichern"
                    oReg.SetValue(.Name & ".WindowState", CType(.WindowState, Integer))
                End If
                ' Bounds are stored only in the normal state, so closing while maximized keeps the
                ' last normal bounds. For example, "100;200;600;800" means Top 100, Left 200,
                ' Height 600 and Width 800, the order FormFromRegistry splits.
                If .WindowState = FormWindowState.Normal Then
                    sStep = "Form-Einstellungen in die Registry speichern"
                    oReg.SetValue(.Name & ".Size", .Top.ToString & ";" & .Left.ToString & ";" & .Height.ToString & ";" & .Width.ToString)
                End If
                sStep = "Steuerelement-Einstellungen in die Registry speichern"
                ' Only top-level controls are listed here; ControlsToRegisty recurses into their
                ' children.
                For Each oCtrl In oForm.Controls
                    If Not oCtrl Is Nothing Then
                        sStep = "Einstellungen für '" & oCtrl.Name & "' in die Registry speichern"
                        ControlsToRegisty(oReg, oCtrl)
                    End If
                Next
            End With
            oReg.Close()
            oReg = Nothing
            FormToRegistry = True
        Catch ex As Exception
            ' A failure while saving a control named Views is not shown to the user but still
            ' returns False; in either case the controls after the failing one are not saved.
            If sStep <> "Einstellungen für 'Views' in die Registry speichern" Then
                System.Windows.Forms.MessageBox.Show("Fehler beim Speichern der Einstellungen in die Registry!" & vbNewLine & "Bei: " & sStep, "Programmeinstellungen speichern", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            End If
            If Not oReg Is Nothing Then
                oReg.Close()
                oReg = Nothing
            End If
            FormToRegistry = False
        End Try
    End Function

    ''' <summary>
    ''' Restores bounds, window state and grid and list view layouts saved by FormToRegistry.
    ''' Missing values default to the form's current settings, so a first run leaves the form as
    ''' designed.
    ''' </summary>
    Public Shared Function FormFromRegistry(ByRef oForm As Form, ByVal sAppKey As String) As Boolean
        Dim sStep As String = ""
        Dim oReg As Microsoft.Win32.RegistryKey = Nothing
        Dim oCtrl As Control = Nothing
        Dim sValue As String = ""
        Try
            sStep = "Programm-Schlüssel öffnen"
            ' Read-only open; as in ValueFromRegistry, a missing key is created.
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey)
            If oReg Is Nothing Then
                sStep = "Programm-Schlüssel anlegen"
                oReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
                If oReg Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    FormFromRegistry = False
                    Exit Function
                End If
            End If
            If oReg Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\ixvilin\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                FormFromRegistry = False
                Exit Function
            End If
            With oForm
                sStep = "Form-Einstellungen aus der Registry lesen"
                ' The default is built in the same "Top;Left;Height;Width" order that
                ' FormToRegistry writes. A stored value with fewer than four parts, or with a part
                ' that is not a number, throws, and the catch reports this step.
                sValue = oReg.GetValue(.Name & ".Size", .Top.ToString & ";" & .Left.ToString & ";" & .Height.ToString & ";" & .Width.ToString).ToString
                Dim oValues() As String = Split(sValue, ";")
                ' Negative coordinates are raised to 0 and sizes below MinimumSize are raised to
                ' it; for example, a stored height of 150 with a minimum height of 300 gives 300.
                If CInt(oValues(0)) < 0 Then
                    .Top = 0
                Else
                    .Top = CInt(oValues(0))
                End If
                If CInt(oValues(1)) < 0 Then
                    .Left = 0
                Else
                    .Left = CInt(oValues(1))
                End If
                If CInt(oValues(2)) < .MinimumSize.Height Then
                    .Height = .MinimumSize.Height
                Else
                    .Height = CInt(oValues(2))
                End If
                If CInt(oValues(3)) < .MinimumSize.Width Then
                    .Width = .MinimumSize.Width
                Else
                    .Width = CInt(oValues(3))
                End If
                sStep = "WindowState aus der Registry lesen"
                ' The state is applied after the bounds. It defaults to the form's current state
                ' and is read back from the integer that FormToRegistry stores.
                .WindowState = CType(CInt(oReg.GetValue(.Name & ".WindowState", .WindowState)), FormWindowState)
                ' Whether it is stored or taken from the form's own default, a minimized state is
                ' turned into Normal so the form does not open minimized.
                If .WindowState = FormWindowState.Minimized Then
                    .WindowState = FormWindowState.Normal
                End If
                ' With a single screen, GetUpperBound(0) is 0. A form saved far to the right,
                ' beyond the screen width, is shifted back by one screen width: Left 2000 on a
                ' 1920-wide screen becomes 80. Only one width is subtracted, so Left 4000 becomes
                ' 2080.
                If System.Windows.Forms.Screen.AllScreens.GetUpperBound(0) = 0 Then
                    If .Left > System.Windows.Forms.Screen.AllScreens(0).Bounds.Width Then
                        .Left -= System.Windows.Forms.Screen.AllScreens(0).Bounds.Width
                    End If
                End If
                If .Left < 0 Then .Left = 0
                If .Top < 0 Then .Top = 0
                sStep = "Grid-Einstellungen aus der Registry lesen"
                ' As on saving, only top-level controls are visited here and ControlsFromRegisty
                ' recurses.
                For Each oCtrl In oForm.Controls
                    If Not oCtrl Is Nothing Then
                        sStep = "Einstellungen für '" & oCtrl.Name & "' aus der Registry lesen"
                        ControlsFromRegisty(oReg, oCtrl)
                    End If
                Next
            End With
            oReg.Close()
            oReg = Nothing
            FormFromRegistry = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler beim Lesen der Einstellungen aus der Registry!" & vbNewLine & "Bei: " & sStep, "Programmeinstellungen lesen", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            If Not oReg Is Nothing Then
                oReg.Close()
                oReg = Nothing
            End If
            FormFromRegistry = False
        End Try
    End Function

    ''' <summary>
    ''' Writes the layout of a grid or list view and then recurses into child controls, so controls
    ''' inside containers are reached too. TypeName gives the runtime type's short name, so a grid
    ''' subclass with any other name is skipped. Value names use only the control's own Name, so two
    ''' nested controls with the same Name write to the same values.
    ''' </summary>
    Private Shared Sub ControlsToRegisty(ByVal oRegKey As RegistryKey, ByVal oCtrl As Control)
        Dim i As Integer
        Dim oChildCtrl As Control = Nothing
        If oCtrl Is Nothing Then Exit Sub
        If TypeName(oCtrl) = "C1FlexGrid" Or TypeName(oCtrl) = "bnNETMasterChildGrid" Then
            Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(oCtrl, C1.Win.C1FlexGrid.C1FlexGrid)
            ' With no rows the grid's default row size is stored, so a RowHeight value exists
            ' either way.
            If oGrid.Rows.Count = 0 Then
                oRegKey.SetValue(oGrid.Name & ".RowHeight", oGrid.Rows.DefaultSize)
            Else
                oRegKey.SetValue(oGrid.Name & ".RowHeight", oGrid.Rows(0).Height)
            End If
            For i = 0 To oGrid.Cols.Count - 1
                ' One value per column, named grid Name & "." & column Name, holding
                ' "Index;Width;Visible", e.g. "2;120;True"; Visible is written as its Boolean text
                ' so CBool can read it back.
                oRegKey.SetValue(oGrid.Name & "." & oGrid.Cols(i).Name, oGrid.Cols(i).Index & ";" & oGrid.Cols(i).Width & ";" & oGrid.Cols(i).Visible)
            Next
        ElseIf TypeName(oCtrl) = "ListView" Then
            With CType(oCtrl, ListView)
                For i = 0 To .Columns.Count - 1
                    ' List view columns are keyed by position i, not by name, and hold
                    ' "DisplayIndex;Width", e.g. "0;150".
                    oRegKey.SetValue(.Name & "." & i.ToString, .Columns(i).DisplayIndex & ";" & .Columns(i).Width)
                Next
            End With
        End If
        For Each oChildCtrl In oCtrl.Controls
            ControlsToRegisty(oRegKey, oChildCtrl)
        Next
    End Sub

    ''' <summary>
    ''' Reads back what ControlsToRegisty wrote, using each control's current layout as the default
    ''' so controls without stored values stay unchanged, then recurses into child controls.
    ''' </summary>
    Private Shared Sub ControlsFromRegisty(ByVal oRegKey As RegistryKey, ByRef oCtrl As Control)
        Dim i As Integer
        Dim oChildCtrl As Control = Nothing
        Dim oValues() As String
        If oCtrl Is Nothing Then Exit Sub
        If TypeName(oCtrl) = "C1FlexGrid" Or TypeName(oCtrl) = "bnNETMasterChildGrid" Then
            Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(oCtrl, C1.Win.C1FlexGrid.C1FlexGrid)
            ' Names and visibility are captured before any column moves, because Move changes
            ' indices; the later lookups go by name, so each column is handled once whatever
            ' position it ends up in.
            Dim oVisible(oGrid.Cols.Count - 1, 1) As String
            For i = 0 To oGrid.Cols.Count - 1
                oVisible(i, 0) = oGrid.Cols(i).Name
                oVisible(i, 1) = oGrid.Cols(i).Visible.ToString
            Next
            oGrid.BeginInit()
            ' Row 0's height is restored only if the grid has rows. An exception aborts the
            ' restore of all remaining controls of the form.
            If oGrid.Rows.Count > 0 Then
                oGrid.Rows(0).Height = CInt(oRegKey.GetValue(oGrid.Name & ".RowHeight", oGrid.Rows(0).Height))
            End If
            For i = 0 To oGrid.Cols.Count - 1
                ' Only columns visible at load time are restored, so a column hidden before this
                ' call stays hidden and its stored width and position are ignored.
                If CBool(oVisible(i, 1)) Then
                    With oGrid.Cols(oVisible(i, 0))
                        oValues = Split(oRegKey.GetValue(oGrid.Name & "." & .Name, .Index & ";" & .Width & ";" & .Visible).ToString, ";")
                        ' Width is applied only to columns the user can resize; a column with
                        ' resizing off keeps its designed width.
                        If .AllowResizing Then .Width = CInt(oValues(1))
                        If .AllowDragging Then
                            ' An index at or above the column count, e.g. saved when the grid had
                            ' more columns, sends the column to the last position.
                            If CInt(oValues(0)) >= oGrid.Cols.Count Then
                                .Move(oGrid.Cols.Count - 1)
                            Else
                                ' When another column sits at the stored index, that column is
                                ' moved to this column's current index and this column is then
                                ' moved to the stored index; if this column is already there,
                                ' nothing moves.
                                If oGrid.Cols(CInt(oValues(0))).Name <> .Name Then
                                    oGrid.Cols(CInt(oValues(0))).Move(.Index)
                                    .Move(CInt(oValues(0)))
                                End If
                            End If
                        End If
                        ' Visibility comes from the stored value even when resizing and dragging
                        ' are off.
                        .Visible = CBool(oValues(2))
                    End With
                End If
            Next
            oGrid.EndInit()
        ElseIf TypeName(oCtrl) = "ListView" Then
            With CType(oCtrl, ListView)
                For i = 0 To .Columns.Count - 1
                    oValues = Split(oRegKey.GetValue(.Name & "." & i.ToString, .Columns(i).DisplayIndex & ";" & .Columns(i).Width).ToString, ";")
                    ' A stored DisplayIndex outside the current column range makes the setter
                    ' throw, which ends the walk and is reported by FormFromRegistry's catch.
                    .Columns(i).DisplayIndex = CInt(oValues(0))
                    .Columns(i).Width = CInt(oValues(1))
                Next
            End With
        End If
        For Each oChildCtrl In oCtrl.Controls
            If Not oChildCtrl Is Nothing Then
                ControlsFromRegisty(oRegKey, oChildCtrl)
            End If
        Next
    End Sub

End Class
