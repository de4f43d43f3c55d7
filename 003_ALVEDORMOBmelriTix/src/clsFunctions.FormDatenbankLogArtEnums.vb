' Counts demand reports across assembly orders, declares enums that number the program's forms,
' databases and assembly-order log kinds, and lists history database files above a size limit. The
' counting method filters the orders and then sums a per-order count from
' GetAnzahlBedarfsmeldungenVonAuftrag. Several enum members are aliases that share the value of a
' primary member, so turning such a value back into a name may yield any of its aliases.
' GetFullHistoryDBs checks the size of each history file under Path2App_Data and returns the names
' of those at or above the limit.
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Partial Public Class clsFunctions

	''' <summary>
	''' Gibt die Summe der Bedarfsmeldungen aller angegebenen Aufträge zurück, die eine Bedarfsmeldung haben.
	''' Gibt es keine solchen Aufträge, wird 0 zurückgegeben.
	''' </summary>
	Public Shared Function CountAbgeschlosseneBmZuAbgeschlosseneMontageauftraege(clsauftraege As List(Of cls_Auftrag)) As Integer
		Dim countAnzahlBM As Integer = 0
		' The parameter is ByVal, so this reassignment only replaces the local reference and
		' leaves the caller's list unchanged. Only orders whose mobBedarfsmeldung differs from
		' bnMobBMType.Keine are kept.
		clsauftraege = clsauftraege.Where(Function(auftrag) auftrag.mobBedarfsmeldung <> bnMobBMType.Keine).ToList()
		' With no remaining orders the result is 0, the same value the loop would give.
		If clsauftraege.Count = 0 Then Return 0
		For Each auftrag In clsauftraege

			' Each order adds its own count, looked up by Montageauftragsnummer. For example, two
			' orders with 2 and 3 reports give 5.
			countAnzahlBM += GetAnzahlBedarfsmeldungenVonAuftrag(auftrag.Montageauftragsnummer)
		Next
		Return countAnzahlBM
	End Function

	''' <summary>
	''' The primary members use the distinct values 0 to 22. The alias members further down reuse
	''' those values, so the differing names map to the same form number.
	''' </summary>
	Public Enum bribeLixForms
		_Keins = 0
		frmKatalogspflege = 1
		frmEinstellungen = 2
		frmAuftragNeu = 3
		frmAuftragsbearbeitung = 4
		frmAuftragsübersicht = 5
		frmArtikelkatalog = 6
		frmBMNeu = 7
		frmBMbearbeitung = 8
		frmBMübersicht = 9
		frmBrowser = 10
		frmTextbausteine = 11
		frmZeitmeldungPersoenlich = 12
		frmZeitmeldungVorgangsbezogen = 13
		frmProjektübersicht = 14
		frmProjektdetails = 15
		frmPinÜbersicht = 16
		frmGeraeteverwaltung = 17

		frmLagerAllgClient = 18
		frmLagerInventur = 19
		frmLagerKFZUmbuchung = 20
		frmLagerMaterialausgabe = 21
		frmLagerMaterialrückgabe = 22

		' Namen, unter denen die anderen Teile dieselben Fenster öffnen
		frmMontageAuftragNeu = frmAuftragNeu
		frmMontageAuftrag = frmAuftragsbearbeitung
		frmAuftragsuebersicht = frmAuftragsübersicht
		frmAuftragsliste = frmAuftragsübersicht
		AuftragsuebersichtOnline = frmAuftragsübersicht
		ProjektHistorie = frmAuftragsübersicht
		frmBMbearbeiten = frmBMbearbeitung
		BedarfsmeldungBearbeiten = frmBMbearbeitung
		Bedarfsmeldungen = frmBMübersicht
		frmProjektuebersicht = frmProjektübersicht
		ProjektDetails = frmProjektdetails
		ProjektdetailsMontage = frmProjektdetails

	End Enum

	''' <summary>
	''' The values run from 0 to 17 without gaps or duplicates, so unlike the other two enums each
	''' value maps back to exactly one name.
	''' </summary>
	Public Enum bnMOBDatenbank
		bribeLix = 0
		bnMOBAuftraege = 1
		bnMOBAuftraegeHistory = 2
		bnMOBAdressen = 3
		bnMOBProjekt = 4
		bnMOBRegie = 5
		bnMOBWartung = 6
		bnMOBTermine = 7
		bnMOBTextbausteine = 8
		bnMOBArtikelstatistik = 9
		bnMOBZeiterfassung = 10
		bnMOBBedarfsmeldung = 11
		bnMOBAufmasse = 12
		bnMOBAufmasseHistory = 13
		bnMOBTagesberichte = 14
		bnMOBTagesberichteHistory = 15
		bnMOBLager = 16
		bnMOBWartungV2 = 17
	End Enum

	''' <summary>
	''' The primary log kinds are numbered 0 to 28 in declaration order, and the numeric prefix in
	''' each name groups them: 0xx transfer or creation, 1xx start or resume, 2xx pause, 3xx end,
	''' 4xx completion, 999 archive, signature and report events. The aliases store the same
	''' numbers, so logging with azt_start or AuftragArbeit_Beginn both writes 2.
	''' </summary>
	Public Enum MontAuftragLogArt
		_000a_Übertragen = 0
		_000b_Angelegt = 1
		_100a_Begonnen = 2
		_100b_WeiterNachPause = 3
		_101a_Begonnen = 4
		_101b_WeiterNachPause = 5
		_102a_Begonnen = 6
		_102b_WeiterNachPause = 7

		_200_Pausiert = 8
		_201_Pausiert = 9
		_202_Pausiert = 10

		_300_Beendet = 11
		_300a_BeendetAbgeschlossenAufgehoben = 12
		_301_Beendet = 13
		_302_Beendet = 14

		_400_Abgeschlossen = 15

		_410_Parken = 16 'nur relevant für Wartungsaufträge

		_500_Zurückübertragen = 17

		_800_WartungsAnlagenBezugGeaendert = 18

		_999a_ArchiviertWegenEntzug = 19
		_999b_ArchiviertWegenLoeschung = 20
		_999c_ArchiviertWegenRueckuebertragung = 21
		_999d_TerminVerschiebungHauptsystem = 22

		_999v_ArbeitsberichtErzeugtManuell = 23
		_999w_ArbeitsberichtErzeugtAutomatisch = 24

		_999x_KundenUnterschriftGeleistet = 25
		_999y_KundenUnterschriftGeloescht = 26

		_999xa_MonteurUnterschriftGeleistet = 27
		_999ya_MonteurUnterschriftGeloescht = 28

		' Namen, unter denen die anderen Teile dieselben Log-Arten schreiben
		AuftragNeuAngelegt = _000b_Angelegt
		Anlegen = _000b_Angelegt
		Status = _000a_Übertragen
		ABGLEICH_AUSWIEDERVORLAGE = _000a_Übertragen
		AuftragArbeit_Beginn = _100a_Begonnen
		azt_start = _100a_Begonnen
		AuftragArbeit_Fortsetzen = _100b_WeiterNachPause
		azt_restart = _100b_WeiterNachPause
		AuftragAZ2Start = _102a_Begonnen
		AuftragAZ2ReStart = _102b_WeiterNachPause
		AuftragArbeit_Pause = _200_Pausiert
		azt_pause = _200_Pausiert
		AuftragAZ1Pause = _201_Pausiert
		AuftragAZ2Pause = _202_Pausiert
		azt_stop = _300_Beendet
		ReportAbschlussAufgehoben = _300a_BeendetAbgeschlossenAufgehoben
		abschlAuftrAufgehoben = _300a_BeendetAbgeschlossenAufgehoben
		AuftragAZ1Stop = _301_Beendet
		AuftragAZ2Stop = _302_Beendet
		ReportAbgeschlossen = _400_Abgeschlossen
		abschlAuftrAktiviert = _400_Abgeschlossen
		Anlagenwechsel_Wartungsanlage = _800_WartungsAnlagenBezugGeaendert
		AuftragEntzug = _999a_ArchiviertWegenEntzug
		Auftragsentzug = _999a_ArchiviertWegenEntzug
		AuftragGeloescht = _999b_ArchiviertWegenLoeschung
		auftragAbgeschlossen = _999c_ArchiviertWegenRueckuebertragung
		TerminVerschiebungProtokolliert = _999d_TerminVerschiebungHauptsystem
		BerichtszettelGedruckt = _999v_ArbeitsberichtErzeugtManuell
		KundenunterschriftErhalten = _999x_KundenUnterschriftGeleistet
		UnterschriftKundeAufgenommen = _999x_KundenUnterschriftGeleistet
		KundenUnterschrift_hinzugefuegt = _999x_KundenUnterschriftGeleistet
		Unterschrift_Kunde_Daten = _999x_KundenUnterschriftGeleistet
		Montageauftrag_Unterschriftseinholung_Kunde_INK = _999x_KundenUnterschriftGeleistet
		KundenUnterschriftGeloescht = _999y_KundenUnterschriftGeloescht
		abschlAuftrKundenschriftGeloescht = _999y_KundenUnterschriftGeloescht
		Montageauftrag_Unterschriftseinholung_Kunde_INK_entfernt = _999y_KundenUnterschriftGeloescht
		MonteurunterschriftErhalten = _999xa_MonteurUnterschriftGeleistet
		UnterschriftMonteurAufgenommen = _999xa_MonteurUnterschriftGeleistet
		MonteurUnterschrift_hinzugefuegt = _999xa_MonteurUnterschriftGeleistet
		Unterschrift_Monteur_Daten = _999xa_MonteurUnterschriftGeleistet
		Montageauftrag_Unterschriftseinholung_Monteur_INK = _999xa_MonteurUnterschriftGeleistet
		MonteurUnterschriftGeloescht = _999ya_MonteurUnterschriftGeloescht
		abschlAuftrUnterschriftenGeloescht = _999ya_MonteurUnterschriftGeloescht
		Montageauftrag_Unterschriftseinholung_Monteur_INK_entfernt = _999ya_MonteurUnterschriftGeloescht
	End Enum


#Region "DB Aktualisieren"

	''' <summary>
	''' Gibt eine Liste von downloadDatenbanken zurück, die größer als x sind.
	''' Kann von der Update-Config verwendet werden, um einen Warnhinweis bei zu großen Dateien auszugeben
	''' </summary>
	''' <param name="greaterThan">Grenze in MB</param>
	Public Shared Function GetFullHistoryDBs(Optional greaterThan As Integer = 1500) As List(Of String)
		' The first file name comes from a function call and the other two from members. Each name
		' is appended directly to Path2App_Data, so that path has to end with a directory
		' separator.
		Dim vDBs As String() = New String() {FileNamebnMOBAuftraegeHistoryConst(), FileNamebnMOBTagesberichteHistory, FileNamebnMOBAufmasseHistory}
		Dim retList As New List(Of String)
		For Each db As String In vDBs
			Dim file = Path2App_Data & db
			' A history file that does not exist is skipped silently.
			If System.IO.File.Exists(file) Then
				Dim f As New System.IO.FileInfo(file)
				' The / operator yields a Double in megabytes. For example, 1,572,864,000 bytes
				' gives 1500.0, which meets the default limit of 1500.
				Dim l = f.Length / 1024 / 1024
				If l >= greaterThan Then
					' Only the bare file name is added to the list, without the App_Data path.
					retList.Add(db)
				End If
			End If
		Next
		' The list is empty when no history file reaches the limit.
		Return retList
	End Function

#End Region
End Class
