Imports Microsoft
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports C1.Win.C1FlexGrid
''' <summary>
''' Registry-Funktionen ixviLin (Delphi) - 10.2.2003
''' </summary>
Public Class clsRegistry

	''' <summary>
	''' Ends with a backslash so sAppKey can be appended directly as a subkey name.
	''' </summary>
	Public Const KEY_IXVILIN As String = "Software\ALVEDOR Informationssysteme GmbH\bribeLix\"

	Public Shared Function ValueToRegistry(ByVal sValue As String, ByVal sAppKey As String, ByVal sValueKey As String) As Boolean
		'Einen Wert in die Registry speichern
		'=> sValue: zu sichernder Wert
		'=> sAppKey: Name des Programmschlüssels
		'=> sValueKey: Name des Wertschlüssels, unter welchen der Wert abgelegt werden soll
		'<= Boolean: Funktionsverlauf
		Dim sFunction As String 'Funktionsverlauf
		Dim oRegistry As Win32.RegistryKey 'Registry-Key für Schlüssel-/Einstellungen-Zugriff

		sFunction = "" : oRegistry = Nothing
		Try
			'Programm-Schlüssel öffnen
			sFunction = "Programm-Schlüssel öffnen"
			' Opened writable because SetValue needs write access; CreateSubKey below also returns
			' a writable key.
			oRegistry = Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey, True)
			If oRegistry Is Nothing Then
				'Programm-Schlüssel anlegen
				sFunction = "Programm-Schlüssel anlegen"
				oRegistry = Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
				If oRegistry Is Nothing Then
					MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					' Exit Function here returns False, as the result was never set.
					Exit Function
				End If
			End If
			If oRegistry Is Nothing Then
				MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Function
			End If

			'Wert in die Registry speichern
			sFunction = "Wert in die Registry speichern"
			oRegistry.SetValue(sValueKey, sValue)

			'Schlüssel schließen
			oRegistry.Close()
			oRegistry = Nothing

			'Funktionsverlauf
			ValueToRegistry = True

		Catch ex As Exception
			'Fehler beim Speichern des Wertes in die Registry
			MessageBox.Show("Fehler beim Speichern des Wertes '" & sValueKey & "' in die Registry!" & vbNewLine & "Bei: " & sFunction, "Programmeinstellungen speichern", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			If Not oRegistry Is Nothing Then
				oRegistry.Close()
				oRegistry = Nothing
			End If
			ValueToRegistry = False
		End Try
	End Function
	Public Shared Function ValueFromRegistry(ByRef sValue As String, ByVal sAppKey As String, ByVal sValueKey As String) As Boolean
		'Einen Wert aus der Registry lesen
		'=> sValue: zu lesender Wert
		'=> sAppKey: Name des Programmschlüssels
		'=> sValueKey: Name des Wertschlüssels, unter welchen der Wert abgelegt ist
		'<= Boolean: Funktionsverlauf
		Dim sFunction As String 'Funktionsverlauf
		Dim oRegistry As Win32.RegistryKey 'Registry-Key für Schlüssel-/Einstellungen-Zugriff

		sFunction = "" : oRegistry = Nothing
		Try
			'Programm-Schlüssel öffnen
			sFunction = "Programm-Schlüssel öffnen"
			' Opened read-only; a missing key is still created, so reading has the side effect of
			' creating it.
			oRegistry = Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey)
			If oRegistry Is Nothing Then
				'Programm-Schlüssel anlegen
				sFunction = "Programm-Schlüssel anlegen"
				oRegistry = Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
				If oRegistry Is Nothing Then
					MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Function
				End If
			End If
			If oRegistry Is Nothing Then
				MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Function
			End If

			'Wert aus der Registry lesen
			sFunction = "Wert aus der Registry lesen"
			' A missing value yields an empty string and the function still returns True.
			sValue = oRegistry.GetValue(sValueKey, "").ToString

			'Schlüssel schließen
			oRegistry.Close()
			oRegistry = Nothing

			'Funktionsverlauf
			ValueFromRegistry = True

		Catch ex As Exception
			'Fehler beim Lesen des Wertes aus der Registry
			MessageBox.Show("Fehler beim Lesen des Wertes '" & sValueKey & "' aus der Registry!" & vbNewLine & "Bei: " & sFunction, "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			If Not oRegistry Is Nothing Then
				oRegistry.Close()
				oRegistry = Nothing
			End If
			ValueFromRegistry = False
			'Programmeinstellungen vorher vielleicht nicht gesichert...
		End Try
	End Function
	Public Shared Function FormToRegistry(ByVal oForm As System.Windows.Forms.Form, ByVal sAppKey As String, ByVal InclFormState As Boolean) As Boolean
		'Formulardaten in die Registry speichern
		'=> frm: zu speichernde Maske
		'=> sAppKey: Name des Programmschlüssels
		'=> InclFormState: Feste Forms-Einstellungen speichern?
		'<= Boolean: Funktionsverlauf
		Dim iControl As Integer
		Dim sFunction As String 'Funktionsverlauf
		Dim oRegistry As Win32.RegistryKey 'Registry-Key für Schlüssel-/Einstellungen-Zugriff

		iControl = 0 : sFunction = "" : oRegistry = Nothing
		Try
			'Programm-Schlüsel öffnen
			sFunction = "Programm-Schlüssel öffnen"
			oRegistry = Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey, True)
			If oRegistry Is Nothing Then
				'Programm-Schlüssel anlegen
				sFunction = "Programm-Schlüssel anlegen"
				oRegistry = Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
				If oRegistry Is Nothing Then
					MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Function
				End If
			End If
			If oRegistry Is Nothing Then
				MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Function
			End If
			With oForm
				If InclFormState Then
					'Status: Fenster speichern
					sFunction = "WindowState in die Registry speichern"
					' Stored as an integer; read back by FormFromRegistry under the same Name
					' prefix.
					oRegistry.SetValue(.Name & ".WindowState", CInt(.WindowState))
					' Bounds are only saved while Normal, so a maximized or minimized close keeps
					' the last normal bounds.
					If .WindowState = FormWindowState.Normal Then
						'Normale Form-Einstellungen speichern
						sFunction = "Form-Einstellungen in die Registry speichern"
						' Order is Top;Left;Height;Width, e.g. "100;200;600;800"; FormFromRegistry
						' reads the parts by these positions.
						oRegistry.SetValue(.Name & ".Size", .Top & ";" & .Left & ";" & .Height & ";" & .Width)
					End If
				End If

				'Steuerelement-Einstellungen (Größe, Spalten usw.) in die Registry speichern
				sFunction = "Steuerelement-Einstellungen in die Registry speichern"
				For Each oControl As Control In oForm.Controls
					If Not oControl Is Nothing Then
						sFunction = "Einstellungen für '" & oControl.Name & "' in die Registry speichern"
						Call ControlsToRegisty(oRegistry, oControl)
					End If
				Next
			End With
			'Schlüssel schließen
			oRegistry.Close()
			oRegistry = Nothing

			'Funktionsverlauf
			FormToRegistry = True

		Catch ex As Exception
			'Fehler beim Speichern der Einstellungen in die Registry
			MessageBox.Show("Fehler beim Speichern der Einstellungen in die Registry!" & vbNewLine & "Bei: " & sFunction, "Programmeinstellungen speichern", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			If Not oRegistry Is Nothing Then
				oRegistry.Close()
				oRegistry = Nothing
			End If
			FormToRegistry = False
		End Try
	End Function
	Public Shared Function FormFromRegistry(ByRef oForm As System.Windows.Forms.Form, ByVal sAppKey As String, ByVal InclFormState As Boolean) As Boolean
		'Maskeneinstellungen aus der Registry lesen
		'=> oForm: zu verarbeitende Maske
		'=> sAppKey: Name des Programmschlüssels
		'=> InclFormState: Feste Form-Einstellungen lesen?
		'<= Boolean: Funktionsverlauf
		Dim sFormSize As String
		Dim oForms() As String
		Dim sFunction As String 'Funktionsverlauf
		Dim oRegistry As Win32.RegistryKey 'Registry-Key für Schlüssel-/Einstellungen-Zugriff

		sFunction = "" : oRegistry = Nothing
		Try
			'Programm-Schlüssel öffnen
			sFunction = "Programm-Schlüssel öffnen"
			oRegistry = Win32.Registry.CurrentUser.OpenSubKey(KEY_IXVILIN & sAppKey)
			If oRegistry Is Nothing Then
				'Programm-Schlüssel anlegen
				sFunction = "Programm-Schlüssel anlegen"
				oRegistry = Win32.Registry.CurrentUser.CreateSubKey(KEY_IXVILIN & sAppKey)
				If oRegistry Is Nothing Then
					MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht erstellt werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Function
				End If
			End If
			If oRegistry Is Nothing Then
				MessageBox.Show("Der Registrierungsschlüssel 'Software\ALVEDOR Informationssysteme GmbH\bribeLix\" & sAppKey & "' konnte nicht geöffnet werden!", "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Function
			End If
			With oForm
				If InclFormState Then
					'Normale Form-Einstellungen aus der Registry lesen
					sFunction = "Form-Einstellungen aus der Registry lesen"
					' Defaults to the current bounds, so a form never saved keeps its position and
					' size.
					sFormSize = oRegistry.GetValue(.Name & ".Size", .Top & ";" & .Left & ";" & .Height & ";" & .Width).ToString
					' Fewer than four parts or a non-numeric part throws and ends in the Catch
					' with False.
					oForms = Split(sFormSize, ";")

					Dim reset As Boolean = False
					' Position is applied only if the saved top-left point lies in some screen's
					' working area; otherwise the form stays where it is.
					For Each oScreen As Screen In Screen.AllScreens
						'Wenn Position oberen Links Punkt des Formes innerhalb des Monitorbereiches liegt OK
						If oScreen.WorkingArea.Contains(New Point(CInt(oForms(1)), CInt(oForms(0)))) Then
							reset = True
							Exit For
						End If
					Next oScreen

					If reset Then
						'Wenn oberer Punkt links und oberer Punkt > 0 ist, dann DATEN setzen
						If CInt(oForms(0)) < 0 Then .Top = 0 Else .Top = CInt(oForms(0))
						If CInt(oForms(1)) < 0 Then .Left = 0 Else .Left = CInt(oForms(1))
					End If
					' Size never falls below MinimumSize; e.g. a saved height of 100 with a
					' minimum of 300 gives 300.
					If CInt(oForms(2)) < .MinimumSize.Height Then .Height = .MinimumSize.Height Else .Height = CInt(oForms(2))
					If CInt(oForms(3)) < .MinimumSize.Width Then .Width = .MinimumSize.Width Else .Width = CInt(oForms(3))

					'Status: Fenster wiederherstellen
					sFunction = "WindowState aus der Registry lesen"
					' Applied after the bounds so a maximized form keeps the saved normal bounds
					' for when it is restored.
					.WindowState = CType(oRegistry.GetValue(.Name & ".WindowState", .WindowState), FormWindowState)
				End If

				'Grid-Einstellungen aus der Registry lesen
				sFunction = "Grid-Einstellungen aus der Registry lesen"
				For Each oControl As Control In oForm.Controls
					If Not oControl Is Nothing Then
						sFunction = "Einstellungen für '" & oControl.Name & "' aus der Registry lesen"
						Call ControlsFromRegisty(oRegistry, oControl)
					End If
				Next

			End With

			'Schlüssel schließen
			oRegistry.Close()
			oRegistry = Nothing

			'Funktionsverlauf
			FormFromRegistry = True

		Catch ex As Exception
			'Fehler beim Lesen der Einstellungen aus der Registry
			If Not sFunction.Contains("Panel1") Then MessageBox.Show("Fehler beim Lesen der Einstellungen aus der Registry!" & vbNewLine & "Bei: " & sFunction & vbNewLine & "Meldung: " & ex.Message, "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			If Not oRegistry Is Nothing Then
				oRegistry.Close()
				oRegistry = Nothing
			End If
			FormFromRegistry = False
			'Form-Einstellungen vorher vielleicht nicht gesichert...
		End Try
	End Function
	Private Shared Sub ControlsToRegisty(ByVal oRegKey As Win32.RegistryKey, ByVal oCtrl As System.Windows.Forms.Control)
		'Bestimmte Steuerelement-Einstellungen in die Registry speichern
		'=> oRegKey: Registry-Schlüssel (vorher angelegt)
		'=> oCtrl: Steuerelement, das in die Registry gespeichert werden soll
		Dim iColumn As Integer 'Spaltenindex
		Dim oGrid As C1FlexGrid 'C1FlexGrid ist als Steuerelement enthalten

		If oCtrl Is Nothing Then Exit Sub
		' TypeName gives the exact runtime class name, so a class derived from C1FlexGrid is not
		' matched and is searched for children instead.
		If TypeName(oCtrl) = "C1FlexGrid" Then
			'C1FlexGrid-Steuerelemente verarbeiten
			oGrid = CType(oCtrl, C1FlexGrid)
			' The height of the first row stands for all rows; with no rows the default size is
			' saved.
			If oGrid.Rows.Count = 0 Then
				'Standard-Zeilenhöhe speichern
				oRegKey.SetValue(oGrid.Name & ".RowHeight", oGrid.Rows.DefaultSize)
			Else
				'Diverse Grid-Einstellungen sichern
				oRegKey.SetValue(oGrid.Name & ".RowHeight", oGrid.Rows(0).Height)
			End If
			For iColumn = 0 To oGrid.Cols.Count - 1
				'Nur bestimmte Spaltenwerte speichern
				oRegKey.SetValue(oGrid.Name & "." & oGrid.Cols(iColumn).Name, oGrid.Cols(iColumn).Index & ";" & oGrid.Cols(iColumn).Width & ";" & oGrid.Cols(iColumn).Visible)
			Next
			oGrid = Nothing
		Else
			' Containers are searched recursively; a grid's own child controls are not.
			For Each oCt As Control In oCtrl.Controls
				ControlsToRegisty(oRegKey, oCt)
			Next
		End If
	End Sub
	Private Shared Sub ControlsFromRegisty(ByVal oRegKey As Win32.RegistryKey, ByRef oCtrl As System.Windows.Forms.Control)
		'Bestimmte Steuerelement-Einstellungen aus der Registry lesen
		'=> oRegKey: Registry-Schlüssel (vorher angelegt)
		'=> oCtrl: Steuerelement, dessen Einstellungen aus der Registry gelesen werden sollen
		Dim iColumn As Integer 'Spaltenindex
		Dim sColSize() As String 'Spaltengröße-Zwischenspeicher
		Dim oGrid As C1FlexGrid 'C1FlexGrid ist als Steuerelement enthalten
		Dim sColRegist(,) As String 'Spalten-Zwischenspeicher (vor Änderungen)
		Dim oColumn As Column 'Spaltenverweis

		If oCtrl Is Nothing Then Exit Sub
		If TypeName(oCtrl) = "C1FlexGrid" Then
			'C1FlexGrid-Steuerelemente verarbeiten
			oGrid = CType(oCtrl, C1FlexGrid)
			'Reihenfolge der Spalten zwischenspeichern
			ReDim sColRegist(oGrid.Cols.Count - 1, 1)
			' Names and visibility are copied first because Move reorders Cols; walking live
			' indexes would skip or repeat columns.
			For iColumn = 0 To oGrid.Cols.Count - 1
				sColRegist(iColumn, 0) = oGrid.Cols(iColumn).Name
				sColRegist(iColumn, 1) = oGrid.Cols(iColumn).Visible.ToString
			Next
			oGrid.BeginInit()
			' Without a saved value the current height is kept.
			If oGrid.Rows.Count > 0 Then oGrid.Rows(0).Height = CInt(oRegKey.GetValue(oGrid.Name & ".RowHeight", oGrid.Rows(0).Height))

			'Einstellungen pro Spalte auswerten
			For iColumn = 0 To oGrid.Cols.Count - 1
				' Only columns visible before loading are restored; a hidden column stays hidden
				' whatever was saved.
				If CBool(sColRegist(iColumn, 1)) Then
					'Spalte verschieben, Breite setzen
					oColumn = oGrid.Cols(sColRegist(iColumn, 0))
					' A column never saved falls back to its current values, leaving it unchanged.
					sColSize = Split(oRegKey.GetValue(oGrid.Name & "." & oColumn.Name, oColumn.Index & ";" & oColumn.Width & ";" & oColumn.Visible).ToString, ";")
					' Width and position are only applied where the column allows resizing or
					' dragging; visibility is always applied.
					If oColumn.AllowResizing Then oColumn.Width = CInt(sColSize(1))
					If oColumn.AllowDragging Then oColumn.Move(CInt(sColSize(0)))
					oColumn.Visible = CBool(sColSize(2))
				End If
			Next
			'Maske zeichnen lassen
			oGrid.EndInit()
			oGrid = Nothing
		Else
			For Each oCt As Control In oCtrl.Controls
				If Not oCt Is Nothing Then ControlsFromRegisty(oRegKey, oCt)
			Next
		End If
	End Sub

End Class
