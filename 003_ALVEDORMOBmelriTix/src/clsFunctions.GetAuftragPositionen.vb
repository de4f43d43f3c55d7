' Loads the item positions of one order from a local Access database file through Jet OLE DB and
' returns them as a position collection. The file is picked from the order kind and a history
' flag. One parameterized query then fetches the rows whose PosProj equals the order number,
' sorted by title, number and key. Each row is copied column by column into a new position object:
' NULL columns are skipped, and numbers, dates and flags are converted by parsing their text.
' Errors raised while opening or reading are shown in a message box and swallowed, so the caller
' gets back whatever positions were read up to that point.
Imports System.Web.Services.Protocols
Imports System.Xml.XPath
Imports VB = Microsoft.VisualBasic

Imports ALVEDOR.Zeiterfassung
Imports ALVEDOR.Extensions


Partial Public Class clsFunctions


	''' <summary>
	''' sAuftrNr is compared with PosProj. iMontageauftragsART chooses between the order,
	''' daily-report and measurement files. Only iHistoryDaten = 1 switches to the history files, so
	''' 0 or 2 both read current data.
	''' </summary>
	Public Shared Function getAuftragPositionen(sAuftrNr As String, iMontageauftragsART As Integer, iHistoryDaten As Integer) As cls_Positionen

		' The collection is created before any database work so that the no-rows, error and normal
		' paths all return this same object.
		Dim oCurrentMAPositionen As New cls_Positionen(cls_Positionen.enPosArt.Montageauftrag)

		' The order file is the fallback for any kind other than daily reports or measurements.
		Dim sCurrMobAuftraegeTabDB As String = FileNamebnMOBAuftraege
		Dim dbConn As OleDb.OleDbConnection
		Dim cmd As OleDb.OleDbCommand
		Dim reader As OleDb.OleDbDataReader
		' The flag is read once here and reused by each branch below, because every branch
		' replaces the file name chosen before it.
		Dim HistDataFlag As Boolean = (iHistoryDaten = 1)
		If HistDataFlag Then
			sCurrMobAuftraegeTabDB = FileNamebnMOBAuftraegeHistoryConst()
		End If

		'** Pruefen, ob Projektdaten oder Tagesberichtsdaten gelesen werden sollen
		If iMontageauftragsART = bnMOB_FormAuftragStearbeit_MontAuftragSaArt.Taberdaten Then
			'** TABERDATEN
			sCurrMobAuftraegeTabDB = FileNamebnMOBTagesberichte
			' The history check is repeated because the line above overwrote the history order
			' file. Without it, a history request for daily reports would read the current reports
			' file.
			If HistDataFlag Then
				sCurrMobAuftraegeTabDB = FileNamebnMOBTagesberichteHistory
			End If

		ElseIf iMontageauftragsART = bnMOB_FormAuftragStearbeit_MontAuftragSaArt.Aufmasse Then
			'** AUFMAßE
			sCurrMobAuftraegeTabDB = FileNamebnMOBAufmasse
			' The same repeat as for daily reports, for the measurement file.
			If HistDataFlag Then
				sCurrMobAuftraegeTabDB = FileNamebnMOBAufmasseHistory
			End If

		End If

		' Data Source is the folder value and file name joined as they are, with no separator
		' added between them. The Jet 4.0 provider is available only to 32-bit processes.
		dbConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sCurrMobAuftraegeTabDB)

		' OleDb binds each ? by its position, so the name given to AddWithValue below has no
		' effect. The ORDER BY decides the order of the returned list.
		cmd = New OleDb.OleDbCommand("SELECT MontAuftragPos.* FROM MontAuftragPos WHERE MontAuftragPos.PosProj = ? ORDER BY MontAuftragPos.PosTitel ASC, MontAuftragPos.PosNr ASC, MontAuftragPos.PosKey ASC", dbConn)
		' A Nothing order number becomes empty text. That matches only rows whose PosProj holds
		' empty text, never rows where it is NULL.
		cmd.Parameters.AddWithValue("@PosProj", If(sAuftrNr, String.Empty))

		Try

			' Open sits inside the Try so a missing or locked file reaches the message box. The
			' Using then closes the connection on every exit from its block, including the early
			' Return and exceptions.
			dbConn.Open()
			Using dbConn


				reader = cmd.ExecuteReader()

				' With no matching rows the empty collection is returned at once.
				If Not reader.HasRows Then
					Return oCurrentMAPositionen
				End If

				Do While reader.Read()

					' Each row gets its own object, so the list entries share no state.
					Dim oCurrentMAPos As New cls_Position(cls_Position.enPosArt.Montageauftrag)

					' Every column follows one pattern: a NULL column leaves the property at the
					' value the constructor gave it, and any other value is copied. A column name
					' missing from the table makes reader.Item throw, which ends the loop in the
					' Catch.
					If Not reader.Item("PosKey") Is System.DBNull.Value Then oCurrentMAPos.PosKey = reader.Item("PosKey").ToString
					' The Integer parse runs on the value's text. Because the property is passed
					' ByRef, a failed parse writes 0 into it: text "3" gives 3, while text "abc"
					' gives 0.
					If Not reader.Item("PosSaNT") Is System.DBNull.Value Then Integer.TryParse(reader.Item("PosSaNT").ToString, oCurrentMAPos.PosSaNT)
					' The Double parses read text written by ToString in the same current culture,
					' so values round-trip. For example, 12.5 under a German culture becomes
					' "12,5" and parses back to 12.5.
					If Not reader.Item("PosMenge") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosMenge").ToString, oCurrentMAPos.PosMenge)
					If Not reader.Item("PosAufmMenge") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosAufmMenge").ToString, oCurrentMAPos.PosAufmMenge)
					If Not reader.Item("PosPEinh") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosPEinh").ToString, oCurrentMAPos.PosPEinh)

					If Not reader.Item("PosMatM") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosMatM").ToString, oCurrentMAPos.PosMatM)
					If Not reader.Item("PosMatZ") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosMatZ").ToString, oCurrentMAPos.PosMatZ)
					If Not reader.Item("PosMat") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosMat").ToString, oCurrentMAPos.PosMat)
					If Not reader.Item("PosZubM") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosZubM").ToString, oCurrentMAPos.PosZubM)
					If Not reader.Item("PosZubZ") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosZubZ").ToString, oCurrentMAPos.PosZubZ)
					If Not reader.Item("PosZub") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosZub").ToString, oCurrentMAPos.PosZub)


					If Not reader.Item("PosLohnW") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosLohnW").ToString, oCurrentMAPos.PosLohnW)
					If Not reader.Item("PosLohnB") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosLohnB").ToString, oCurrentMAPos.PosLohnB)
					If Not reader.Item("PosLohnM") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosLohnM").ToString, oCurrentMAPos.PosLohnM)
					If Not reader.Item("PosLohn") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosLohn").ToString, oCurrentMAPos.PosLohn)

					If Not reader.Item("PosEP") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosEP").ToString, oCurrentMAPos.PosEP)
					If Not reader.Item("PosGP") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosGP").ToString, oCurrentMAPos.PosGP)
					If Not reader.Item("PosAZtBNetto") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosAZtBNetto").ToString, oCurrentMAPos.PosAZtBNetto)
					If Not reader.Item("PosAZtWNetto") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosAZtWNetto").ToString, oCurrentMAPos.PosAZtWNetto)
					If Not reader.Item("PosKoArt") Is System.DBNull.Value Then Integer.TryParse(reader.Item("PosKoArt").ToString, oCurrentMAPos.PosKoArt)
					If Not reader.Item("PosNMatM") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNMatM").ToString, oCurrentMAPos.PosNMatM)
					If Not reader.Item("PosNMatZ") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNMatZ").ToString, oCurrentMAPos.PosNMatZ)
					If Not reader.Item("PosNMat") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNMat").ToString, oCurrentMAPos.PosNMat)
					If Not reader.Item("PosNZubM") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNZubM").ToString, oCurrentMAPos.PosNZubM)
					If Not reader.Item("PosNZubZ") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNZubZ").ToString, oCurrentMAPos.PosNZubZ)
					If Not reader.Item("PosNZub") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNZub").ToString, oCurrentMAPos.PosNZub)
					If Not reader.Item("PosVK1") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosVK1").ToString, oCurrentMAPos.PosVK1)
					If Not reader.Item("PosVK2") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosVK2").ToString, oCurrentMAPos.PosVK2)
					If Not reader.Item("PosVK3") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosVK3").ToString, oCurrentMAPos.PosVK3)
					If Not reader.Item("PosBrutto") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosBrutto").ToString, oCurrentMAPos.PosBrutto)
					If Not reader.Item("PosAZtW") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosAZtW").ToString, oCurrentMAPos.PosAZtW)
					If Not reader.Item("PosAZtB") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosAZtB").ToString, oCurrentMAPos.PosAZtB)
					If Not reader.Item("PosAZt") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosAZt").ToString, oCurrentMAPos.PosAZt)
					If Not reader.Item("PosMwst") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosMwst").ToString, oCurrentMAPos.PosMwst)
					' Dates round-trip through their culture text in the same way. Text that does
					' not parse leaves Date.MinValue in the property.
					If Not reader.Item("PosDatErfas") Is System.DBNull.Value Then Date.TryParse(reader.Item("PosDatErfas").ToString, oCurrentMAPos.PosDatErfas)
					If Not reader.Item("PosDatAend") Is System.DBNull.Value Then Date.TryParse(reader.Item("PosDatAend").ToString, oCurrentMAPos.PosDatAend)
					If Not reader.Item("PosDatKalk") Is System.DBNull.Value Then Date.TryParse(reader.Item("PosDatKalk").ToString, oCurrentMAPos.PosDatKalk)
					If Not reader.Item("PosProj") Is System.DBNull.Value Then oCurrentMAPos.PosProj = reader.Item("PosProj").ToString
					If Not reader.Item("PosTitel") Is System.DBNull.Value Then oCurrentMAPos.PosTitel = reader.Item("PosTitel").ToString
					If Not reader.Item("PosNr") Is System.DBNull.Value Then oCurrentMAPos.PosNr = reader.Item("PosNr").ToString
					If Not reader.Item("PosUNr") Is System.DBNull.Value Then oCurrentMAPos.PosUNr = reader.Item("PosUNr").ToString
					If Not reader.Item("PosSaKZ") Is System.DBNull.Value Then oCurrentMAPos.PosSaKZ = reader.Item("PosSaKZ").ToString
					If Not reader.Item("PosSaSZ") Is System.DBNull.Value Then oCurrentMAPos.PosSaSZ = reader.Item("PosSaSZ").ToString
					If Not reader.Item("PosTexKZ") Is System.DBNull.Value Then oCurrentMAPos.PosTexKZ = reader.Item("PosTexKZ").ToString
					If Not reader.Item("PosArtNr") Is System.DBNull.Value Then oCurrentMAPos.PosArtNr = reader.Item("PosArtNr").ToString
					If Not reader.Item("PosEinh") Is System.DBNull.Value Then oCurrentMAPos.PosEinh = reader.Item("PosEinh").ToString
					If Not reader.Item("PosText1") Is System.DBNull.Value Then oCurrentMAPos.PosText1 = reader.Item("PosText1").ToString
					If Not reader.Item("PosText2") Is System.DBNull.Value Then oCurrentMAPos.PosText2 = reader.Item("PosText2").ToString
					If Not reader.Item("PosLText") Is System.DBNull.Value Then oCurrentMAPos.PosLText = reader.Item("PosLText").ToString
					If Not reader.Item("PosZTab") Is System.DBNull.Value Then oCurrentMAPos.PosZTab = reader.Item("PosZTab").ToString
					If Not reader.Item("PosAZtEH") Is System.DBNull.Value Then oCurrentMAPos.PosAZtEH = reader.Item("PosAZtEH").ToString
					If Not reader.Item("PosKalkMerk") Is System.DBNull.Value Then oCurrentMAPos.PosKalkMerk = reader.Item("PosKalkMerk").ToString
					If Not reader.Item("PosVonErfas") Is System.DBNull.Value Then oCurrentMAPos.PosVonErfas = reader.Item("PosVonErfas").ToString
					If Not reader.Item("PosVonAend") Is System.DBNull.Value Then oCurrentMAPos.PosVonAend = reader.Item("PosVonAend").ToString
					If Not reader.Item("PosVerarb") Is System.DBNull.Value Then oCurrentMAPos.PosVerarb = reader.Item("PosVerarb").ToString

					' Parsed as a number like the other amounts; text that is not numeric stores
					' 0.
					If Not reader.Item("BruttoByIncl") Is System.DBNull.Value Then Double.TryParse(reader.Item("BruttoByIncl").ToString, oCurrentMAPos.BruttoByIncl)

					If Not reader.Item("CheckDate") Is System.DBNull.Value Then Date.TryParse(reader.Item("CheckDate").ToString, oCurrentMAPos.CheckDate)

					' LvSeite is an integer, so a fractional text such as "2,5" fails to parse and
					' stores 0.
					If Not reader.Item("LvSeite") Is System.DBNull.Value Then Integer.TryParse(reader.Item("LvSeite").ToString, oCurrentMAPos.LvSeite)

					If Not reader.Item("PosZsKZ") Is System.DBNull.Value Then oCurrentMAPos.PosZsKZ = reader.Item("PosZsKZ").ToString

					' Boolean.TryParse accepts only the texts True or False, ignoring case. A
					' yes/no column's ToString gives those texts, but any other text, such as "1",
					' leaves False.
					If Not reader.Item("UPosDrucken") Is System.DBNull.Value Then Boolean.TryParse(reader.Item("UPosDrucken").ToString, oCurrentMAPos.UPosDrucken)

					If Not reader.Item("PosNachlass") Is System.DBNull.Value Then Double.TryParse(reader.Item("PosNachlass").ToString, oCurrentMAPos.PosNachlass)

					' DelNotiz is parsed as a Double, so any text that is not a number stores 0.
					If Not reader.Item("DelNotiz") Is System.DBNull.Value Then Double.TryParse(reader.Item("DelNotiz").ToString, oCurrentMAPos.DelNotiz)

					If Not reader.Item("LtDrucken") Is System.DBNull.Value Then Boolean.TryParse(reader.Item("LtDrucken").ToString, oCurrentMAPos.LtDrucken)

					If Not reader.Item("AufmassZeile") Is System.DBNull.Value Then oCurrentMAPos.AufmassZeile = reader.Item("AufmassZeile").ToString

					If Not reader.Item("PosInfo") Is System.DBNull.Value Then oCurrentMAPos.PosInfo = reader.Item("PosInfo").ToString
					' The ORG columns are copied next to the current key and check date, so both
					' values travel with the position.
					If Not reader.Item("PosKeyORG") Is System.DBNull.Value Then oCurrentMAPos.PosKeyORG = reader.Item("PosKeyORG").ToString
					If Not reader.Item("CheckDateORG") Is System.DBNull.Value Then Date.TryParse(reader.Item("CheckDateORG").ToString, oCurrentMAPos.CheckDateORG)
					If Not reader.Item("PosSync") Is System.DBNull.Value Then oCurrentMAPos.PosSync = reader.Item("PosSync").ToString

					' Positions are appended in the order the query sorted them.
					oCurrentMAPositionen.oPositionen.Add(oCurrentMAPos)

				Loop

			End Using


		Catch ex As Exception
			' The message box is modal and blocks until it is closed. Afterwards execution falls
			' through to the Return below, so an error looks to the caller like a shorter or empty
			' result. This includes a failure partway through the rows, which keeps the positions
			' added before it.
			System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Material-Positionen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
		End Try

		' Returns the collection filled by the loop, or the empty or partly filled one left after
		' an error.
		Return oCurrentMAPositionen

	End Function


End Class
