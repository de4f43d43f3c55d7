' Resolves wage-type details from a list that is loaded on first use, writes byte data to a named
' file in the temp folder, and wraps three kinds of time records in one sortable print row. It
' also estimates pause hours from start and end times, and refreshes the local time caches from
' the web service. Both refresh methods work on either the person or the process selected on the
' form, through _Aufruf, _iPersonalNr, _iVorgangsArt and _sVorgangsNr. Each one fetches records,
' deletes the matching local cache range only after a successful fetch, inserts the fetched rows
' and then stamps when the check was done. The wage-type helpers share _Lohnarten, which stays
' loaded once filled and is only reloaded after it is set back to Nothing.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix.clsTXTextControl
Imports ALVEDOR.MOB.bnMOBForm.bnMOBForm
Imports ALVEDOR.MOB.melriTix.clsConst
Imports System.ComponentModel
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Threading
Imports ALVEDOR.MOB.bnMOBForm

Partial Public Class frmZeitmeldung
    Inherits bnMOBForm.bnMOBForm


#Region "Declarations"


    '20220922

#End Region

    ''' <summary>
    ''' Matches on the string form of LohnartID. The loop does not stop at a match, so the last
    ''' matching entry wins. If nothing matches, the result is the input plus " (k.A.)", e.g. "12
    ''' (k.A.)".
    ''' </summary>
    Friend Function getLohnartBezeichnung(iLohnart As String) As String
        If _Lohnarten Is Nothing Then _Lohnarten = clsFunctions.getLohnarten()

        getLohnartBezeichnung = iLohnart.ToString + " (k.A.)"

        For Each oLohnart In _Lohnarten
            If oLohnart.LohnartID.ToString = iLohnart Then
                getLohnartBezeichnung = oLohnart.Beschriftung
            End If
        Next

    End Function

    ''' <summary>
    ''' Uses the same lookup as getLohnartBezeichnung and returns the Unproduktiv flag of the last
    ''' matching entry, or False when no entry matches.
    ''' </summary>
    Friend Function getLohnartUnproduktiv(iLohnart As String) As Boolean
        If _Lohnarten Is Nothing Then _Lohnarten = clsFunctions.getLohnarten()

        getLohnartUnproduktiv = False
        For Each oLohnart In _Lohnarten
            If oLohnart.LohnartID.ToString = iLohnart Then
                getLohnartUnproduktiv = oLohnart.Unproduktiv
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the VerarbMerker of the last matching wage type, or an empty string when iLohnart
    ''' matches no entry.
    ''' </summary>
    Friend Function getLohnartVerarbMerker(iLohnart As String) As String
        If _Lohnarten Is Nothing Then _Lohnarten = clsFunctions.getLohnarten()

        getLohnartVerarbMerker = ""
        For Each oLohnart In _Lohnarten
            If oLohnart.LohnartID.ToString = iLohnart Then
                getLohnartVerarbMerker = oLohnart.VerarbMerker '20221010
            End If
        Next
    End Function

	''' <summary>
	''' GetTempFileName creates a fresh empty temp file, and it is used here only to learn the temp
	''' folder. The output goes to that folder under the given Filename, and FileMode.Create
	''' overwrites an existing file of the same name.
	''' </summary>
	Friend Function GetTempFileFromBytes(Filename As String, data As Byte()) As IO.FileInfo
		Dim origTemp As New IO.FileInfo(My.Computer.FileSystem.GetTempFileName)
		Dim Foldername As String = origTemp.DirectoryName
        Dim ausgabeFile As New IO.FileInfo(IO.Path.Combine(Foldername, Filename))
        Using stream As IO.FileStream = New IO.FileStream(ausgabeFile.FullName, IO.FileMode.Create, IO.FileAccess.Write)
            stream.Write(data, 0, data.Length)
            stream.Close()
        End Using

        Return ausgabeFile
    End Function

	Partial Private Class DruckZeitZeile
		Implements System.IComparable


		''' <summary>
		''' ZeilenTyp decides which of the three record references below is set; the other two stay
		''' Nothing, and every property dispatches on this value.
		''' </summary>
		Friend ZeilenTyp As eZeilenTyp
		Friend ZeileCache As cls_ZeitCache = Nothing
		Friend ZeileErfassung As cls_ZeitErfassung = Nothing
		Friend ZeileAuftrag As cls_Arbeitszeit = Nothing
		''' <summary>
		''' Starts as "0" but is always overwritten, because each constructor takes the marker as a
		''' parameter.
		''' </summary>
		Friend _VerarbMerker As String = "0"

		''' <summary>
		''' Each constructor sets ZeilenTyp to match the record type it receives, so the properties
		''' always read from the reference that is filled.
		''' </summary>
		Public Sub New(myZeile As cls_ZeitCache, VerarbMerker As String)
			ZeilenTyp = eZeilenTyp.Cachezeile
			ZeileCache = myZeile
			_VerarbMerker = VerarbMerker
		End Sub
		Public Sub New(myZeile As cls_ZeitErfassung, VerarbMerker As String)
			ZeilenTyp = eZeilenTyp.Erfassungszeile
			ZeileErfassung = myZeile
			_VerarbMerker = VerarbMerker
		End Sub
		Public Sub New(myZeile As cls_Arbeitszeit, VerarbMerker As String)
			ZeilenTyp = eZeilenTyp.Auftragszeile
			ZeileAuftrag = myZeile
			_VerarbMerker = VerarbMerker
		End Sub

		''' <summary>
		''' Sort order is date (date part only), then start time of day, then end time, then
		''' PersonalName. Example: two rows on the same day starting at 07:30 and 08:00 put the
		''' 07:30 row first. The end-time tie-break compares the full UhrzeitBis values, so if the
		''' times of day are equal but the dates differ, the result stays 0 and names are not
		''' compared.
		''' </summary>
		Public Function CompareTo(obj As Object) As Integer Implements System.IComparable.CompareTo
			'Note: Datum.Time wird bei Cache- u. Auftragszeilen nicht gesetzt. Nur bei Erfassungszeilen Wichtig, dann aar aber die Zeiten entscheidend (siehe Code Sortierung)
			Dim retVal As Integer = 0
			' DirectCast throws InvalidCastException if obj is not a DruckZeitZeile.
			Dim p As DruckZeitZeile = DirectCast(obj, DruckZeitZeile)
			If Me.Datum.Date > p.Datum.Date Then
				retVal = 1
			ElseIf Me.Datum.Date < p.Datum.Date Then
				retVal = -1
			ElseIf Me.Datum.Date = p.Datum.Date Then
				retVal = 0
				If Me.UhrzeitVon.TimeOfDay > p.UhrzeitVon.TimeOfDay Then
					retVal = 1
				ElseIf Me.UhrzeitVon.TimeOfDay < p.UhrzeitVon.TimeOfDay Then
					retVal = -1
				ElseIf Me.UhrzeitVon.TimeOfDay = p.UhrzeitVon.TimeOfDay Then
					retVal = 0
					If Me.UhrzeitBis.TimeOfDay > p.UhrzeitBis.TimeOfDay Then
						retVal = 1
					ElseIf Me.UhrzeitBis.TimeOfDay < p.UhrzeitBis.TimeOfDay Then
						retVal = -1
					ElseIf Me.UhrzeitBis = p.UhrzeitBis Then
						retVal = 0
						If Me.PersonalName > p.PersonalName Then
							retVal = 1
						ElseIf Me.PersonalName < p.PersonalName Then
							retVal = -1
						ElseIf Me.PersonalName = p.PersonalName Then
							retVal = 0
						End If
					End If
				End If
			End If
			Return retVal
		End Function

		''' <summary>
		''' There is no Case Else, so a ZeilenTyp outside the three cases returns the default Date
		''' value.
		''' </summary>
		Public ReadOnly Property Datum As Date
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return ZeileAuftrag.Datum
					Case eZeilenTyp.Cachezeile
						Return ZeileCache.Datum
					Case eZeilenTyp.Erfassungszeile
						Return ZeileErfassung.Datum

				End Select
			End Get
		End Property

		''' <summary>
		''' Order rows use tempMontageauftragsNr, cache rows use fk_HerkunftBeleg, and capture rows
		''' have no document number.
		''' </summary>
		Public ReadOnly Property BelegNr As String
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return ZeileAuftrag.tempMontageauftragsNr
					Case eZeilenTyp.Cachezeile
						Return ZeileCache.fk_HerkunftBeleg
					Case eZeilenTyp.Erfassungszeile
						Return ""
					Case Else
						Return ""
				End Select
			End Get
		End Property

		Public ReadOnly Property Bemerkung As String
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return ZeileAuftrag.Bemerkung
					Case eZeilenTyp.Cachezeile
						Return ZeileCache.Bemerkung
					Case eZeilenTyp.Erfassungszeile
						Return ZeileErfassung.Bemerkung
					Case Else
						Return ""
				End Select
			End Get
		End Property

		''' <summary>
		''' Returns ErmBetrag from whichever record is set, or 0 for an unknown row type.
		''' </summary>
		Public ReadOnly Property Betrag As Double
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return ZeileAuftrag.ErmBetrag
					Case eZeilenTyp.Cachezeile
						Return ZeileCache.ErmBetrag
					Case eZeilenTyp.Erfassungszeile
						Return ZeileErfassung.ErmBetrag
					Case Else
						Return 0
				End Select
			End Get
		End Property

		''' <summary>
		''' Returns the day of the month without padding, e.g. "7" for the seventh.
		''' </summary>
		Public ReadOnly Property entsprichtTag As String
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return ZeileAuftrag.Datum.Day.ToString
					Case eZeilenTyp.Cachezeile
						Return ZeileCache.Datum.Day.ToString
					Case eZeilenTyp.Erfassungszeile
						Return ZeileErfassung.Datum.Day.ToString
					Case Else
						Return ""
				End Select
			End Get
		End Property

		''' <summary>
		''' Order rows and capture rows always report "B"; only cache rows take their origin from
		''' LohnMerker.
		''' </summary>
		Public ReadOnly Property EntstehungsOrt As String
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return "B"
					Case eZeilenTyp.Cachezeile
						Return ZeileCache.LohnMerker
					Case eZeilenTyp.Erfassungszeile
						Return "B"
					Case Else
						Return ""
				End Select
			End Get
		End Property

		''' <summary>
		''' Every branch returns an empty string, so this column prints blank for all row types.
		''' </summary>
		Public ReadOnly Property GleitZeitKontoStunden As String
			Get
				Select Case ZeilenTyp
					Case eZeilenTyp.Auftragszeile
						Return ""
					Case eZeilenTyp.Cachezeile
						Return ""
					Case eZeilenTyp.Erfassungszeile
						Return ""
					Case Else
						Return ""
				End Select
			End Get
		End Property


	End Class

	''' <summary>
	''' The pause is the span between AutoLogDatumVon and AutoLogDatumBis minus the booked hours,
	''' given in hours. It returns 0 when the end is not after the start, when the span crosses
	''' midnight, or when the surplus is under one minute. Example: 07:00–16:00 is 540 minutes; with
	''' StdBzwAnzahl 8 the rest is 60 minutes, giving 1.00.
	''' </summary>
	Private Function getAZtPauseFromAZt(ByRef objAZt As cls_Arbeitszeit) As Decimal
		getAZtPauseFromAZt = 0
		If objAZt IsNot Nothing Then
			Dim delta As TimeSpan
			Dim dt1 As Date = Today
			Dim dt2 As Date = Today

			dt1 = objAZt.AutoLogDatumVon
			dt2 = objAZt.AutoLogDatumBis

			If dt2 <= dt1 Then Exit Function

			If dt2.Date = dt1.Date Then
				delta = dt2 - dt1

				Dim rest As Double = delta.TotalMinutes - (Convert.ToDouble(objAZt.StdBzwAnzahl * 60))

				If rest >= 1 Then
					' CStr and Decimal.Parse both use the current culture. "N2" rounds to two
					' decimals before the string is converted back to Decimal. Example: a rest of
					' 50 minutes gives 0.8333 hours, which becomes 0.83.
					getAZtPauseFromAZt = Decimal.Parse(CStr(rest / 60)).ToString("N2")
				End If
			End If
		End If
	End Function
	''' <summary>
	''' Same calculation for cache rows, using ZeitVon/ZeitBis; StdBzwAnzahl is converted with CDec
	''' before being turned into minutes.
	''' </summary>
	Private Function getAZtPauseFromAZt(ByRef objAZt As cls_ZeitCache) As Decimal
		getAZtPauseFromAZt = 0
		If objAZt IsNot Nothing Then
			Dim delta As TimeSpan
			Dim dt1 As Date = Today
			Dim dt2 As Date = Today

			dt1 = objAZt.ZeitVon
			dt2 = objAZt.ZeitBis

			If dt2 <= dt1 Then Exit Function

			If dt2.Date = dt1.Date Then
				delta = dt2 - dt1

				Dim rest As Double = delta.TotalMinutes - (Convert.ToDouble(CDec(objAZt.StdBzwAnzahl) * 60))

				If rest >= 1 Then getAZtPauseFromAZt = Decimal.Parse(CStr(rest / 60)).ToString("N2")
			End If
		End If
	End Function
	''' <summary>
	''' Same calculation for capture rows, using Von/Bis, with the same checks for a same-day span
	''' and a one-minute minimum.
	''' </summary>
	Private Function getAZtPauseFromAZt(ByRef objAZt As cls_ZeitErfassung) As Decimal
		getAZtPauseFromAZt = 0
		If objAZt IsNot Nothing Then
			Dim delta As TimeSpan
			Dim dt1 As Date = Today
			Dim dt2 As Date = Today

			dt1 = objAZt.Von
			dt2 = objAZt.Bis

			If dt2 <= dt1 Then Exit Function

			If dt2.Date = dt1.Date Then
				delta = dt2 - dt1

				Dim rest As Double = delta.TotalMinutes - (Convert.ToDouble(CDec(objAZt.StdBzwAnzahl) * 60))

				If rest >= 1 Then getAZtPauseFromAZt = Decimal.Parse(CStr(rest / 60)).ToString("N2")
			End If
		End If
	End Function

	''' <summary>
	''' A cache row counts as contained when any element matches it on all eight fields checked
	''' below; once a field differs, the later checks are skipped. It returns False for a Nothing
	''' list, a Nothing object or an empty list, and returns True at the first match.
	''' </summary>
	Friend Function ArrayAZtenContainsObjectCache(ByRef oArray As List(Of cls_Arbeitszeit), ByRef oObject As cls_ZeitCache) As Boolean
		ArrayAZtenContainsObjectCache = False

		If oArray Is Nothing Then Exit Function

		If oObject Is Nothing Then Exit Function

        Dim found As Boolean = False

		For Each c As cls_Arbeitszeit In oArray
			Dim isEqual As Boolean = True

			If isEqual = True Then If Not c.PersonalNr = oObject.PersonalNr Then isEqual = False
			If isEqual = True Then If Not c.Datum = oObject.Datum Then isEqual = False
			If isEqual = True Then If Not c.Lohnart = oObject.LohnArt Then isEqual = False
			If isEqual = True Then If Not c.StdBzwAnzahl = oObject.StdBzwAnzahl Then isEqual = False
			If isEqual = True Then If Not c.tempVorgangsArt = oObject.VorgangsArt Then isEqual = False
			If isEqual = True Then If Not c.tempVorgangsNr = oObject.VorgangsNr Then isEqual = False
			If isEqual = True Then If Not c.tempWAnlagenNr = oObject.WAnlagenNr Then isEqual = False
			If isEqual = True Then If Not c.KoArtX = oObject.KoArt Then isEqual = False

			If isEqual = True Then
				found = True
				Return True
			End If
		Next

		Return False
	End Function

	''' <summary>
	''' In silent mode it only returns the result of testZugriff. Otherwise it shows progress, and
	''' on failure it sets the status to Finished before the message box, so the progress display
	''' does not stay running behind the dialog.
	''' </summary>
	Private Function TestWebserviceConnection(SilentMode As Boolean) As Boolean
		Dim retVal As Boolean = True

		If SilentMode = False Then
			bnStatusProgressText = "Verbindungsaufbau - bitte warten"
			bnStatusProgress = enuStatusProgress.Running
			Application.DoEvents()

			Dim Fehler As String = ""
			If Not objConnector.testZugriff(Fehler) Then
				retVal = False
				bnStatusProgress = enuStatusProgress.Finished
				Application.DoEvents()
				MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." + vbCrLf + vbCrLf + Fehler, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
				Return False
			End If

			bnStatusProgress = enuStatusProgress.Finished
			Application.DoEvents()

		ElseIf SilentMode = True Then
			Dim FehlerT As String = ""
			If Not objConnector.testZugriff(FehlerT) Then
				retVal = False
				Return False
			End If
		End If

		Return retVal
	End Function

    ''' <summary>
    ''' The order is: query the W2 flag, set the timeout, fetch for the person or process, delete
    ''' the local range, insert both arrays, then write one protocol entry per day. If _Aufruf is
    ''' neither mode, nothing is fetched or deleted and the result stays True.
    ''' </summary>
    Friend Function AktualisiereZeitCachesOnline(ByVal DatumVon As DateTime, ByVal DatumBis As DateTime, ByVal SilentMode As Boolean) As Boolean
        AktualisiereZeitCachesOnline = True

        If SilentMode = False Then
            bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            bnStatusProgress = enuStatusProgress.Running
            Application.DoEvents()
        End If

        Dim oState As New de.velvoro.mob.MobStateInfo
        oState.Message = ""
        oState.state = True

        If SilentMode = False Then
            bnStatusProgressText = "Suche nach übertragenen Zeitmeldungen"
            Application.DoEvents()
        Else
        End If

        Dim objZC() As de.velvoro.mob.MobZeitCache = Nothing
        Dim objZCSteuer() As de.velvoro.mob.MobZeitCache = Nothing

        Try
            ' bWv2Aktiv is only queried while it is False, so once it becomes True the service is
            ' not asked again.
            If Not bWv2Aktiv Then bWv2Aktiv = objConnector.objService.CheckW2Aktiv(objConnector.objAuth, oState)
            objConnector.objService.Timeout = objSettings.Timeout_MontJournDownload
            If _Aufruf = eAufrufart.Personenbezogen Then
                AktualisiereZeitCachesOnline = objConnector.objService.GetZeitCachePerson(objConnector.objAuth, oState, _iPersonalNr, DatumVon, DatumBis, False, objZC, objZCSteuer)
            ElseIf _Aufruf = eAufrufart.Vorgangsbezogen Then
                AktualisiereZeitCachesOnline = objConnector.objService.GetZeitCacheVorgang(objConnector.objAuth, oState, _iVorgangsArt, _sVorgangsNr, DatumVon, DatumBis, False, objZC, objZCSteuer)
            End If

            If AktualisiereZeitCachesOnline = False Then
                ' This error message appears even in silent mode.
                MessageBox.Show("Fehler: " + oState.Message)
            End If

            If AktualisiereZeitCachesOnline = True Then
                If SilentMode = False Then
                    bnStatusProgressText = "Aktualisieren des lokalen Caches"
                    Application.DoEvents()
                Else
                End If

                If _Aufruf = eAufrufart.Personenbezogen Then
                    ' The delete runs only after a successful fetch, so a failed download leaves
                    ' the existing local cache intact. The delete result decides whether any rows
                    ' are inserted.
                    AktualisiereZeitCachesOnline = clsFunctions.deleteZeitCaches(_iPersonalNr, DatumVon, DatumBis)
                ElseIf _Aufruf = eAufrufart.Vorgangsbezogen Then
                    AktualisiereZeitCachesOnline = clsFunctions.deleteZeitCaches(_iVorgangsArt, _sVorgangsNr, DatumVon, DatumBis)
                End If
            End If

            ' Each insert overwrites the result, so after the loop it reflects only the last row.
            ' A failed insert does not stop the loop.
            If AktualisiereZeitCachesOnline = True And Not objZC Is Nothing Then
                For Each oMobZeitCache In objZC
                    ' For orders where both WAnlagenNr and fk_HerkunftBeleg are filled and
                    ' VorgangsNr equals WAnlagenNr, VorgangsNr is replaced by the source document.
                    ' Example: WAnlagenNr "A1", VorgangsNr "A1", fk_HerkunftBeleg "B7" gives
                    ' VorgangsNr "B7".
                    If oMobZeitCache.VorgangsArt = 2 Then   'Auftraege (Hinweis: VorgangsArten nicht als CONST eingerichtet !!!)
                        If Not oMobZeitCache.WAnlagenNr = "" And Not oMobZeitCache.fk_HerkunftBeleg = "" Then
                            If oMobZeitCache.WAnlagenNr = oMobZeitCache.VorgangsNr Then oMobZeitCache.VorgangsNr = oMobZeitCache.fk_HerkunftBeleg
                        End If
                    End If
                    AktualisiereZeitCachesOnline = clsFunctions.insertZeitCache(clsFunctions.CastMOBZeitCache(oMobZeitCache), objSettings.ALVEDORUserID)
                Next
            End If

            ' The control rows get the same order normalization, but this loop only runs if the
            ' last insert of the previous loop succeeded.
            If AktualisiereZeitCachesOnline = True And Not objZCSteuer Is Nothing Then
                For Each oMobZeitCache In objZCSteuer
                    If oMobZeitCache.VorgangsArt = 2 Then   'Auftraege (Hinweis: VorgangsArten nicht als CONST eingerichtet !!!)
                        If Not oMobZeitCache.WAnlagenNr = "" And Not oMobZeitCache.fk_HerkunftBeleg = "" Then
                            If oMobZeitCache.WAnlagenNr = oMobZeitCache.VorgangsNr Then oMobZeitCache.VorgangsNr = oMobZeitCache.fk_HerkunftBeleg
                        End If
                    End If
                    AktualisiereZeitCachesOnline = clsFunctions.insertZeitCache(clsFunctions.CastMOBZeitCache(oMobZeitCache), objSettings.ALVEDORUserID)
                Next
            End If

            '20220920'
            If SilentMode = False Then
                bnStatusProgressText = "Protokollieren der Prüfung"
                Application.DoEvents()
            Else
            End If

            ' Covers every calendar day from DatumVon to DatumBis inclusive, e.g. the 1st to the
            ' 3rd writes three days. It does nothing when DatumVon is later. This step is not
            ' gated on the earlier results, so days are stamped even after a failed fetch or
            ' insert.
            Dim tDate As Date = DatumVon
            Do While Not (tDate.Date > DatumBis.Date)
				If _Aufruf = eAufrufart.Personenbezogen Then
					' Keeps one protocol row per person and day: a missing row is inserted, and an
					' existing one only gets a new timestamp and user.
					Dim oZP As cls_ZeitProtokoll = getZeitProtokoll(_iPersonalNr, tDate)
					If oZP Is Nothing Then
						oZP = New cls_ZeitProtokoll
						oZP.PersonalNr = _iPersonalNr
						oZP.Datum = tDate
						oZP.LetzterCheckAm = Date.Now
						oZP.LetzterCheckDurch = objSettings.ALVEDORUserID

						insertZeitProtokoll(oZP)
					Else
						oZP.LetzterCheckAm = Date.Now
						oZP.LetzterCheckDurch = objSettings.ALVEDORUserID

						updateZeitProtokoll(oZP)
					End If

				ElseIf _Aufruf = eAufrufart.Vorgangsbezogen Then
					' The process-based variant keys the protocol on process type, process number
					' and day in the same way.
					Dim oZP As cls_ZeitProtokoll = getZeitProtokoll(_iVorgangsArt, _sVorgangsNr, tDate)
					If oZP Is Nothing Then
						oZP = New cls_ZeitProtokoll
						oZP.VorgangsArt = _iVorgangsArt
						oZP.VorgangsNr = _sVorgangsNr
						oZP.Datum = tDate
						oZP.LetzterCheckAm = Date.Now
						oZP.LetzterCheckDurch = objSettings.ALVEDORUserID

						insertZeitProtokoll(oZP)
					Else
						oZP.LetzterCheckAm = Date.Now
						oZP.LetzterCheckDurch = objSettings.ALVEDORUserID

						updateZeitProtokoll(oZP)
					End If
				End If

				tDate = tDate.AddDays(1)
			Loop

        Catch ex As Exception
            ' Any exception makes the result False; the message, which also shows any service
            ' state text, appears only when not silent.
            AktualisiereZeitCachesOnline = False
            If SilentMode = False Then
                bnStatusProgress = enuStatusProgress.Finished
                Application.DoEvents()
                MessageBox.Show("Fehler beim Caching von bereits übertragenen Zeitmeldungen: " + ex.Message + vbCrLf + vbCrLf + oState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
            End If

        End Try

        ' The final status reset has its own empty Catch, so a failure there cannot change the
        ' returned result.
        Try
            If SilentMode = False Then
                bnStatusProgress = enuStatusProgress.Finished
                Application.DoEvents()
            End If
        Catch

        End Try

        If SilentMode = False Then
        End If

    End Function


    ''' <summary>
    ''' Refreshes the time-account balances and yearly values for the selected person. In
    ''' process-based mode no fetch or delete happens, but the result stays True, so the year stamp
    ''' at the end is still written.
    ''' </summary>
    Friend Function AktualisiereZeitSonstigeCachesOnline(ByVal DatumVon As DateTime, ByVal DatumBis As DateTime, ByVal SilentMode As Boolean) As Boolean
        AktualisiereZeitSonstigeCachesOnline = True

        If SilentMode = False Then
            bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            bnStatusProgress = enuStatusProgress.Running
            Application.DoEvents()
        End If


        Dim oState As New de.velvoro.mob.MobStateInfo
        oState.Message = ""
        oState.state = True

        If SilentMode = False Then
            bnStatusProgressText = "Aktualisiere Zeitkontostände"
            Application.DoEvents()
        Else
        End If

        Dim objZC() As de.velvoro.mob.MobZeitCache = Nothing
        Dim objZCSteuer() As de.velvoro.mob.MobZeitCache = Nothing

        Dim objPJW() As de.velvoro.mob.MobPersonalJahreswert = Nothing
        Dim intAbfragewerte() As Integer = Nothing

        ' The IDs of wage-type categories 4, 7 and 5 are sent to the service and also limit the
        ' local delete, so cached rows of other wage types survive the refresh.
        Dim ListeLohnarten As List(Of cls_Lohnart) = clsFunctions.getLohnarten(4)
        ListeLohnarten.AddRange(clsFunctions.getLohnarten(7)) 'Gleitzeit-Ausgleichstage (BN-Export: Merker = E)
		ListeLohnarten.AddRange(clsFunctions.getLohnarten(5)) 'Urlaubsstunden (BN-Export: Merker = F)

		'keine PPS-Lohnarten abfragen!
		Dim tempList As New List(Of Integer)
		For Each o In ListeLohnarten
			tempList.Add(o.LohnartID)
		Next
		intAbfragewerte = tempList.ToArray

		Try
			objConnector.objService.Timeout = objSettings.Timeout_MontJournDownload
			If _Aufruf = eAufrufart.Personenbezogen Then
				AktualisiereZeitSonstigeCachesOnline = objConnector.objService.GetZeitCachePersonSonstige(objConnector.objAuth, oState, _iPersonalNr, DatumVon, DatumBis, True, intAbfragewerte, objZC, objZCSteuer, objPJW)
			End If

			If AktualisiereZeitSonstigeCachesOnline = True Then
				If SilentMode = False Then
					bnStatusProgressText = "Aktualisieren des lokalen Caches"
					Application.DoEvents()
				Else
				End If

				If _Aufruf = eAufrufart.Personenbezogen Then
					' The delete is limited to the queried wage-type IDs within the date range,
					' and it runs only after a successful fetch.
					AktualisiereZeitSonstigeCachesOnline = clsFunctions.deleteZeitCaches(_iPersonalNr, DatumVon, DatumBis, intAbfragewerte)
				End If
			End If

			If AktualisiereZeitSonstigeCachesOnline = True And Not objZC Is Nothing Then
				For Each oMobZeitCache In objZC
					' As in the other refresh, only the last insert decides the result that gates
					' the next step.
					AktualisiereZeitSonstigeCachesOnline = clsFunctions.insertZeitCache(clsFunctions.CastMOBZeitCache(oMobZeitCache), objSettings.ALVEDORUserID)
				Next
			End If

			If AktualisiereZeitSonstigeCachesOnline = True And Not objZCSteuer Is Nothing Then
				For Each oMobZeitCache In objZCSteuer
					AktualisiereZeitSonstigeCachesOnline = clsFunctions.insertZeitCache(clsFunctions.CastMOBZeitCache(oMobZeitCache), objSettings.ALVEDORUserID)
				Next
			End If

			' The yearly values are serialized and stored under the single key "ZEITPJWMonteur",
			' which replaces the previous content regardless of the year.
			If AktualisiereZeitSonstigeCachesOnline = True And Not objPJW Is Nothing Then
				Dim inhalt As String = ""
				Dim sC As New clsSettingsManager
				inhalt = sC.SerializePersonalJahreswerte(clsFunctions.CastMOBPersonalJahreswertArray(objPJW))
				AktualisiereZeitSonstigeCachesOnline = clsFunctions.setGrdFeld("ZEITPJWMonteur", inhalt)
			End If

			'20220920'
			If SilentMode = False Then
				bnStatusProgressText = "Protokollieren der Prüfung"
				Application.DoEvents()
			Else
			End If

			' The stamp key uses only the year of DatumVon, e.g. a DatumVon in year Y gives
			' "ZEITPJWMonteurY". A range that spans two years stamps only the start year. The
			' value is the current time as "dd.MM.yyyy HH:mm".
			If AktualisiereZeitSonstigeCachesOnline = True Then
				Dim tDatum As String = DatumVon.Year.ToString
				Dim tSchluessel As String = "ZEITPJWMonteur" & tDatum
				AktualisiereZeitSonstigeCachesOnline = clsFunctions.setGrdFeld(tSchluessel, Date.Now.ToString("dd.MM.yyyy HH:mm"))
			End If

		Catch ex As Exception
			' Any exception makes the result False; the dialog is shown only when not silent.
			AktualisiereZeitSonstigeCachesOnline = False
			If SilentMode = False Then
				bnStatusProgress = enuStatusProgress.Finished
				Application.DoEvents()
				MessageBox.Show("Fehler beim Caching von Zeitkontoständen: " + ex.Message + vbCrLf + vbCrLf + oState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
			Else
			End If

		End Try

		' Resets the progress display in its own empty Catch, so it runs after both success and
		' failure without changing the result.
		Try
			If SilentMode = False Then
				bnStatusProgress = enuStatusProgress.Finished
				Application.DoEvents()
			End If
		Catch

		End Try

		If SilentMode = False Then
		End If

	End Function

End Class
