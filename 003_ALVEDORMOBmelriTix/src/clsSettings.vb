' Die Benutzereinstellungen des mobilen Monteurs. Every member is one that a part reads or writes;
' part 005's clsSettingsManager stores the whole object as Einstellungen.xml (XmlSerializer), so all
' values are public read/write fields with the defaults the code implies. Server addresses default
' to this machine (127.0.0.1).
<Serializable()>
Public Class clsSettings

    ''' <summary>Benutzerrechte; GetRight gibt 0 (kein Recht), 1 (Lesen), 2 (Schreiben) oder 3 (auch für andere).</summary>
    Public Enum BenutzerRecht
        ''' <summary>
        ''' Each right is matched in GetRight by its member name (case-insensitive) or by its number
        ''' as a decimal string. Renaming a member stops entries stored under the old name from
        ''' matching. Renumbering one makes numeric entries point at a different right.
        ''' </summary>
        AllgemeinesRecht = 0
        Arbeitszeit_Preis_einsehen = 1
        AufmassLagerBuchung = 2
        AufmassLagerEntnahmeBearbeiten = 3
        AufmassLagerEntnahmeBearbeitenAndFremd = 4
        AufmassLagerInventurBearbeiten = 5
        AufmassLagerInventurBearbeitenAndFremd = 6
        AufmassLagerUmbuchungBearbeiten = 7
        AufmassLagerUmbuchungBearbeitenAndFremd = 8
        Auftragsverwaltung_Wartungsaufträge = 9
        AuftragsübersichtRW = 10
        BecoArbeitszeit_ANZEIGE = 11
        bn_MOB_LagerOnline_Andere = 12
        bn_MOB_LagerOnline_Eigen = 13
        DelegierenAllgemein = 14
        DelegierenAusAufgewV = 15
        enuProjektaufmassStatistik = 16
        GUMV_ALLG_SCHREIBEN = 17
        GUMV_GERAETE_BESITZ_UMBUCHEN_AN_SCHREIBEN = 18
        GUMV_GERAETE_BESITZ_UMBUCHEN_VON_SCHREIBEN = 19
        LVBstLabRead = 20
        LVPosZuordnen = 21
        MaJ_Auftraege = 22
        MaJArbeitsVorratLesen = 23
        MaJDelegieren = 24
        MaJRuecktrans = 25
        MONTAGE_ANZEIGE_ALLGEMEIN_EP = 26
        MONTAGE_ANZEIGE_ALLGEMEIN_GP = 27
        MontageauftragAbgleichRegiepositionenMarkieren = 28
        MontageauftragAbgleichTechnikerDelegieren = 29
        Objekte_Bearbeiten_Sehen_EK_Preise = 30
        Objekte_Bearbeiten_Sehen_GP_Preise = 31
        Recht_Adressverwaltung_Rechte_Lesen = 32
        Recht_Wartung_Rechte_Lesen = 33
        Wartung_Auftrags_History = 34
        Wartung_Vertr_Anlage_V2_Bearbeiten = 35
        WartungAnlagenGeräteRead = 36
        Wartungen_Auftragshistorie = 37
        Wartungen_Messdaten = 38
        WartungOnline_Geraetedaten = 39
    End Enum

    ''' <summary>Werte von AllgTerminDurchAZtAktionAnpassen (Auswahl "Nie", "Auf Rückfrage", "Immer").</summary>
    Public Enum enumAllgTerminDurchAZtAktionAnpassen
        ''' <summary>
        ''' The fields these values describe are declared As Integer, not as the enum. The stored
        ''' numbers 0, 1 and 2 are therefore what gets saved, and reordering the members would
        ''' silently change the meaning of existing settings.
        ''' </summary>
        no = 0
        ask = 1
        yes = 2
    End Enum

    ''' <summary>Werte von Zeit1Terminanpassung/Zeit2Terminanpassung: 0 passt den Termin beim Start der Zeit an.</summary>
    Public Enum ZeitTerminanpassungsART
        ''' <summary>
        ''' Only 0 is named here. Any other number in Zeit1Terminanpassung or Zeit2Terminanpassung
        ''' has no member and compares unequal to immer.
        ''' </summary>
        immer = 0
    End Enum

    ''' <summary>Lager einer neuen Position (Auswahl "KFZ Lager", "Baustellenlager", "Extern").</summary>
    Public Enum enumAllgLagerbuchungDefaultNeuePos
        ''' <summary>
        ''' The numeric values 0 to 2 follow the order of the three selection entries, so the
        ''' integer stored for a choice is its position in that list.
        ''' </summary>
        Kfz = 0
        Baustellenlager = 1
        Extern = 2
    End Enum

    ''' <summary>Werte von BM_Benutzerauswahl: 1 beschränkt auf die Benutzer in BM_Benutzereinschraenkung.</summary>
    Public Enum enumBM_BenutzerFilter
        ''' <summary>
        ''' Alle is 0, so an unset BM_Benutzerauswahl (Integer default 0) means no restriction.
        ''' BM_Benutzereinschraenkung is only relevant when the value is 1.
        ''' </summary>
        Alle = 0
        Einschraenkung = 1
    End Enum

    ' Schlüssel für das gespeicherte Passwort (PasswortCrypt)
    Private Const CryptKeyDefault As String = "YOUR_SETTINGS_KEY"

    ''' <summary>
    ''' The serializer maps each public field to an element of the same name. If a field is renamed,
    ''' an older saved value goes unread and the initializer or type default is kept. Fields without
    ''' an initializer start as 0, False or Date.MinValue.
    ''' </summary>
    Public AbschlussUposAusblendenAnzeige As Integer
    Public AbschlussUposAusblendenDruck As Integer
    Public AllgAdressNavigation As Integer
    Public AllgArbeitErledigtPflichtfeld As Integer
    Public AllgArchivierenFunktion As Integer
    Public AllgAusgefArbErsteTextpos As Integer
    Public AllgAZtBeiAbschlussInPosition As Integer
    Public AllgLagerbuchungAktiv As Integer
    Public AllgLagerbuchungDefaultNeuePosKat As Integer
    Public AllgLagerbuchungDefaultNeuePosLV As Integer
    Public AllgLagerbuchungDefaultRueckgabe As Integer
    Public AllgLagerEntnMatLVPosInPosKeyOrg As Integer
    Public AllgLogExtended As Integer
    Public AllgMM_FensterNichtSchliessen As Integer
    Public AllgOnlineModulArt As Integer
    ''' <summary>
    ''' Every String field is initialized to an empty string rather than Nothing, so a freshly
    ''' constructed object can be compared or split without a null check.
    ''' </summary>
    Public AllgOnlinePWAOverrideAccount As String = ""
    Public AllgOnlinePWAOverrideLoadBalURL As String = ""
    Public AllgOnlinePWAOverrideMandantKrzl As String = ""
    Public AllgParkenFunktion As Integer
    Public AllgSynchMAErweitert As Integer
    Public AllgTerminDurchAZtAktionAnpassen As Integer
    Public AllgVorabKundenUnterschrift As Integer
    Public AllgWartMessdatenDruckLetzte As Integer
    Public AllgWWv2GDDruckCutLeft As Integer
    Public AllgWWv2WurdeAktiviert As Integer
    ''' <summary>
    ''' An unset Date holds Date.MinValue, which is also what remains when a loaded file has no
    ''' element for it. Code testing whether this was set should compare against that value.
    ''' </summary>
    Public AllgWWv2WurdeAktiviertAm As Date
    Public AllgWWv2WurdeAktiviertDurch As String = ""
    Public ALVEDORFirmenID As String = ""
    Public ALVEDORMonteurAdressKrzl As String = ""
    Public ALVEDORMonteurAustritt As Date
    Public ALVEDORMonteurBenutzerKrzl As String = ""
    Public ALVEDORMonteurEintritt As Date
    Public ALVEDORMonteurmobDeviceID As String = ""
    Public ALVEDORMonteurMobMonteurLager As String = ""
    Public ALVEDORMonteurName As String = ""
    Public ALVEDORMonteurPersonalNr As Integer
    Public ALVEDORSetGrunddatenAktualisiertAm As Date
    Public ALVEDORSetGrunddatenAktualisiertVon As String = ""
    Public ALVEDORSettingsAktualisiertAm As Date
    Public ALVEDORSettingsAktualisiertVon As String = ""
    Public ALVEDORUserAdresse As String = ""
    Public ALVEDORUserID As String = ""
    Public ALVEDORUserMemberIn As String = ""
    Public ALVEDORUserName As String = ""
    Public ALVEDORUserRights As String = ""
    Public Anhang_BilderLoeschenNachUebernahme As Boolean
    Public Anhang_DefaultBilderBenutzerpfad As String = ""
    Public Anhang_DefaultBilderSystempfad As Boolean
    Public Anhang_DefaultChecklistenBenutzerpfad As String = ""
    Public Anhang_DOC_Intern As Boolean
    Public Anhang_DOCX_Intern As Boolean
    ''' <summary>
    ''' Unlike the other string fields, this one defaults to a single "|" instead of an empty
    ''' string.
    ''' </summary>
    Public Anhang_NichtUeberwachtOeffnen As String = "|"
    Public Anhang_RTF_Intern As Boolean
    Public Anhang_TempUeberwacht As Integer
    Public Anhang_TXT_Intern As Boolean
    Public ArbZtAuswahlErlauben As Integer
    Public ArbZtAWAbSchwelle As Decimal
    Public ArbZtAWAktiv As Integer
    Public ArbZtAWArtNr As String = ""
    Public ArbZtAWBisSchwelle As Decimal
    Public ArbZtAWFaktor As Integer
    Public ArbZtAWKategorieFilter As String = ""
    Public ArbZtAWKategorieFilterAusschluss As String = ""
    Public ArbZtCheckUeberschneidungen As Integer
    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so iterating or reading Length works on a new
    ''' object. FahZtenInAuswahl and ZMLAInAuswahl follow the same rule.
    ''' </summary>
    Public ArbZtenInAuswahl As Integer() = New Integer() {}
    Public ArbZtErfassungNurHeute As Integer
    Public ArbZtFehlenVorAbschlussAktion As Integer
    Public ArbZtGleichVerrechZeit As Integer
    Public ArbZtKoArtAuswahlErlauben As Integer
    Public ArbZtKoArtDefault As Integer
    Public ArbZtLoAPosListeInaktiv As String = ""
    Public ArbZtNurEineLaufend As Integer
    Public ArbZtRunden As Integer
    Public ArbZtRundenAuf As Integer
    Public ArbZtTätigkeitenVerwenden As Integer
    Public ArtAuswAnzahlTreffer As Integer = 50
    Public ArtAuswUGSDefaultPath As String = ""
    Public ArtAuswUGSLoeschenNachEinlesen As Integer
    Public AUEAnzeigeFilterAb As Integer = 15
    Public AUEAnzeigeWAnlageKopfdaten As Boolean
    Public AUEFilterMerken As Boolean
    Public AUESortierung As Integer
    Public AUFMGRD0001 As String = ""
    Public AuftragNeuAnlagenNummerEingabe As Boolean
    Public AutoAbgl_Aktiv As Integer
    Public AutoAbgl_MA_AbgeschlosseneZurueck As Integer
    Public AutoAbgl_MA_NeueAuftraege As Integer
    Public AutoAbgl_MA_Status As Integer
    Public AutoAbgl_Verbindung As Integer
    ''' <summary>
    ''' A file that lacks this element keeps 20, because the constructor runs the initializers
    ''' before the loaded elements overwrite fields.
    ''' </summary>
    Public AutoAbgl_Zyklus As Integer = 20
    Public AutoDruckAuchOhneKdUnterschrift As Integer
    Public Benutzername As String = ""
    Public BM_Benutzerauswahl As Integer
    Public BM_Benutzereinschraenkung As String = ""
    Public BSTLBenutzerfeldCaptions As String = ""
    Public BuBoDefinition As Integer
    Public CameraEnum As Integer
    ''' <summary>
    ''' Camera size defaults are 420 by 315 with a zoom of 1D, where the D suffix makes the literal
    ''' a Decimal to match the field type.
    ''' </summary>
    Public CameraHeight As Integer = 315
    Public CameraWidth As Integer = 420
    Public CameraZoom As Decimal = 1D
    Public DeviceID As String = ""
    Public FahZtAuswahlErlauben As Integer
    Public FahZtenInAuswahl As Integer() = New Integer() {}
    Public FtpServerUri As String = "ftp://127.0.0.1/"
    Public GeraetBildAufnahmeArt As Integer
    Public GeraetIsMotionF5 As Boolean
    Public GridErfAutoSizeCol As Integer
    Public GridErfAutoSizeRow As Integer
    Public GridErfFontSize As Integer = 8
    Public GridUebAutoSizeCol As Integer
    Public GridUebAutoSizeRow As Integer
    Public GridUebFontSize As Integer = 8
    Public KatF5 As String = ""
    Public KatF6 As String = ""
    Public KatF7 As String = ""
    Public KatF8 As String = ""
    ''' <summary>
    ''' Three transfer packet sizes have separate defaults: 1000 for HTTP over LAN, 250 for HTTP
    ''' over WAN and 2500 for SQL over LAN.
    ''' </summary>
    Public KatUeb_Paketgroesse_HTTPLAN As Integer = 1000
    Public KatUeb_Paketgroesse_HTTPWAN As Integer = 250
    Public KatUeb_Paketgroesse_SQLLAN As Integer = 2500
    Public KatUebertragungManuell As Boolean
    Public KatZugriffsbeschraenkung As String = ""
    Public LANDataserviceURI As String = "http://127.0.0.1:8095/Service.asmx"
    ''' <summary>
    ''' Nested settings objects are created eagerly so their members can be accessed on a fresh
    ''' instance. When loading, a present element replaces the instance.
    ''' </summary>
    Public LohnartensplitSettings As Klassen_Objekte.LohnartensplitSettings = New Klassen_Objekte.LohnartensplitSettings
    Public MA_Benutzerauswahl As Integer
    Public MA_Benutzereinschraenkung As String = ""
    Public MobAutoLoginURI As String = "http://127.0.0.1:8095/MobAutoLogin.aspx"
    Public MobServiceURI As String = "http://127.0.0.1:8095/MobService2.asmx"
    Public MontAuftragLabelArbeitenErledigtOverride As String = ""
    Public MontAuftragLabelArbeitenNichtErledigtOverride As String = ""
    Public MontAuftragLabelUnterschriftKundeOverride As String = ""
    Public MontAuftragLabelUnterschriftMonteurOverride As String = ""
    ''' <summary>
    ''' The three Override flags default to True, in contrast to every other Boolean field here,
    ''' which starts False.
    ''' </summary>
    Public OverrideDefaultFtpServer As Boolean = True
    Public OverrideDefaultMobAutoLoginURI As Boolean = True
    Public OverrideDefaultMobServiceURI As Boolean = True
    Public Passwort As String = ""
    ''' <summary>
    ''' Crypt with Mode True writes two hex digits per input character. A value produced that way is
    ''' twice as long as the plain text and is turned back with Mode False and the same key.
    ''' </summary>
    Public PasswortCrypt As String = ""
    Public PausenautomatikSettings As Klassen_Objekte.PausenautomatikSettings = New Klassen_Objekte.PausenautomatikSettings
    ''' <summary>
    ''' Created empty so Add and Contains can be used immediately on a new object.
    ''' </summary>
    Public PersonalZusätzlich As List(Of Integer) = New List(Of Integer)
    Public PosEPKalkAllg As Integer
    Public PosLVUebernahmeModus As Integer
    Public PRO_Benutzerauswahl As Integer
    Public PRO_Benutzereinschraenkung As String = ""
    Public PROAUFM_Benutzerauswahl As Integer
    Public PROAUFM_Benutzereinschraenkung As String = ""
    Public PROAUFM_ErlaeuterungenBegrenzung As Integer
    Public PROAUFM_MultiplikatorAllgemein As Integer
    Public PROAUFM_MultiplikatorPersoenlich As Integer
    Public PROAUFM_TabletNaviOhneStrg As Integer
    Public PROAUFM_ZusatztextAllgemein As Integer
    Public PROAUFM_ZusatztextPersoenlich As Integer
    Public PROAUFM_ZusatztextPersoenlichDirekt As Integer
    Public PROLV_AZt As Integer
    Public PROLV_AZTKorrektur As Decimal
    Public PROLV_Benutzerauswahl As Integer
    Public PROLV_Benutzereinschraenkung As String = ""
    Public PROLV_EPGP As Integer
    Public PROLV_ZInfo As Integer
    Public PROTB_Benutzerauswahl As Integer
    Public PROTB_Benutzereinschraenkung As String = ""
    Public PROTB_PersonalnummerDivers As String = ""
    ''' <summary>
    ''' The With initializer also creates lPauschalartikel, so items can be added through
    ''' PSCPauschalartikelliste.lPauschalartikel without first assigning a list.
    ''' </summary>
    Public PSCPauschalartikelliste As clsMOBPauschalartikelListe = New clsMOBPauschalartikelListe With {.lPauschalartikel = New List(Of clsMOBPauschalartikel)}
    Public Terminalfunktion As Integer
    ''' <summary>
    ''' All nine Timeout_ fields share the default 100000. A saved file differs from a fresh object
    ''' only where one of them was changed.
    ''' </summary>
    Public Timeout_EinstGrunddaten As Integer = 100000
    Public Timeout_EinstSetGrunddaten As Integer = 100000
    Public Timeout_Geräteabruf As Integer = 100000
    Public Timeout_Katalogsuebertragung As Integer = 100000
    Public Timeout_MontJournAuftragsPruefung As Integer = 100000
    Public Timeout_MontJournDownload As Integer = 100000
    Public Timeout_MontJournStatusAbgleich As Integer = 100000
    Public Timeout_MontJournUpload As Integer = 100000
    Public Timeout_Projektuebertragung As Integer = 100000
    Public TxtZugriffsbeschraenkung As String = ""
    Public UseIEDFUESettings As Integer
    Public UseSignotecSignPad As Boolean
    Public UseSignotecSignPadNeuSigma As Boolean
    Public UseSignPriraVoPad As Boolean
    Public UseSignTouchpad As Boolean
    Public WARTBF01 As String = ""
    Public WARTBF02 As String = ""
    Public WARTBF03 As String = ""
    Public WARTBF04 As String = ""
    Public WARTBF05 As String = ""
    Public WARTBF06 As String = ""
    Public WARTBF07 As String = ""
    Public WARTBF08 As String = ""
    Public WARTBF09 As String = ""
    Public WARTBF10 As String = ""
    ''' <summary>
    ''' Zeit1 and Zeit2 are two parallel blocks of sixteen fields with identical suffixes. Code
    ''' handling one block by name needs the same change for the other.
    ''' </summary>
    Public Zeit1Aktiv As Integer
    Public Zeit1Artikelnr As String = ""
    Public Zeit1Bezeichnung As String = ""
    Public Zeit1FehlenVorAbschlussAktion As Integer
    Public Zeit1GleichVerrechZeit As Integer
    Public Zeit1InAZtKumulieren As Integer
    Public Zeit1KoArtDefault As Integer
    Public Zeit1Lohnart As Integer
    Public Zeit1Pause As String = ""
    Public Zeit1Positionsliste As Integer
    Public Zeit1ProMonteur As Integer
    Public Zeit1Runden As Integer
    Public Zeit1RundenAuf As Integer
    Public Zeit1Start As String = ""
    Public Zeit1Stop As String = ""
    Public Zeit1Terminanpassung As Integer
    Public Zeit2Aktiv As Integer
    Public Zeit2Artikelnr As String = ""
    Public Zeit2Bezeichnung As String = ""
    Public Zeit2FehlenVorAbschlussAktion As Integer
    Public Zeit2GleichVerrechZeit As Integer
    Public Zeit2InAZtKumulieren As Integer
    Public Zeit2KoArtDefault As Integer
    Public Zeit2Lohnart As Integer
    Public Zeit2Pause As String = ""
    Public Zeit2Positionsliste As Integer
    Public Zeit2ProMonteur As Integer
    Public Zeit2Runden As Integer
    Public Zeit2RundenAuf As Integer
    Public Zeit2Start As String = ""
    Public Zeit2Stop As String = ""
    Public Zeit2Terminanpassung As Integer
    Public ZMLAAuswahlErlauben As Integer
    Public ZMLAInAuswahl As Integer() = New Integer() {}
    Public ZMP_Benutzerauswahl As Integer
    Public ZMP_Benutzereinschraenkung As String = ""
    Public ZMP_Einschraenkung As Integer
    Public ZMP_EinschraenkungTage As Integer
    Public ZMV_Benutzerauswahl As Integer
    Public ZMV_Benutzereinschraenkung As String = ""
    Public ZMV_Einschraenkung As Integer
    Public ZMV_EinschraenkungTage As Integer

    ''' <summary>
    ''' Programmversion des Monteur-Clients (Version der gestarteten Anwendung); wird nicht gespeichert.
    ''' </summary>
    Public ReadOnly Property MobMonteurVersion As String
        Get
            ' GetEntryAssembly returns Nothing when no managed entry point started the process. In
            ' that case the assembly containing clsSettings supplies the version instead.
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If asm Is Nothing Then asm = GetType(clsSettings).Assembly
            ' Being a get-only property, this is skipped by XML serialization, so the running
            ' program's version is always reported rather than a stored value.
            Return asm.GetName().Version.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Recht des angemeldeten Benutzers. ALVEDORUserRights hält Einträge "Recht=Stufe", getrennt durch "|";
    ''' das Recht steht mit seinem Namen oder seiner Nummer. Ein Recht ohne Eintrag ergibt 0.
    ''' </summary>
    Public Function GetRight(ByVal eRecht As BenutzerRecht) As Integer
        ' The result is the level from the first entry that both names this right and carries an
        ' integer. For "GUMV_ALLG_SCHREIBEN=2|17=3" with GUMV_ALLG_SCHREIBEN, the first entry
        ' matches by name and 2 is returned.
        Dim iRecht As Integer = 0
        ' With no rights string at all, every right reads as 0, the same as a right without an
        ' entry.
        If ALVEDORUserRights Is Nothing OrElse ALVEDORUserRights = "" Then Return 0
        For Each sEintrag As String In ALVEDORUserRights.Split("|"c)
            Dim aTeile() As String = sEintrag.Split("="c)
            ' Entries without exactly one "=" (such as "17", "17==2" or an empty piece from "||")
            ' are skipped, not treated as errors.
            If aTeile.Length = 2 Then
                Dim sName As String = aTeile(0).Trim
                ' The number comparison is exact text. "17" matches member 17, but "017" or " 1 7"
                ' after trimming does not, while name matches ignore case.
                If String.Equals(sName, eRecht.ToString, StringComparison.OrdinalIgnoreCase) OrElse sName = CInt(eRecht).ToString Then
                    ' If the level does not parse, for example "17=x", this entry is passed over
                    ' and later entries are still searched. A parse failure leaves iRecht at 0,
                    ' but it is never returned that way.
                    If Integer.TryParse(aTeile(1).Trim, iRecht) Then Return iRecht
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>True, wenn KatZugriffsbeschraenkung Kataloge nennt.</summary>
    Public Function GetKatalogsbeschränkungAktiv() As Boolean
        ' The whole list is rebuilt on every call. Callers that check this and then fetch the list
        ' parse KatZugriffsbeschraenkung twice.
        Return GetKatalogsbeschränkung.Count > 0
    End Function

    ''' <summary>Die in KatZugriffsbeschraenkung freigegebenen Katalogkürzel (getrennt durch ";", "," oder "|"), in Großbuchstaben.</summary>
    Public Function GetKatalogsbeschränkung() As List(Of String)
        Dim lKataloge As New List(Of String)
        If KatZugriffsbeschraenkung IsNot Nothing Then
            ' Any of the three separators may be mixed. For "abc; ,def|", the pieces are "abc", "
            ' " and "def" after empty pieces are dropped.
            For Each sKat As String In KatZugriffsbeschraenkung.Split(New Char() {";"c, ","c, "|"c}, StringSplitOptions.RemoveEmptyEntries)
                ' Whitespace-only pieces like " " are dropped here, so the example yields ABC and
                ' DEF. Duplicates are kept as they occur.
                If sKat.Trim <> "" Then lKataloge.Add(sKat.Trim.ToUpper)
            Next
        End If
        Return lKataloge
    End Function

    ''' <summary>
    ''' Verschlüsseln (Mode = True: Text -> Hex) bzw. Entschlüsseln (Mode = False: Hex -> Text) durch XOR mit dem Schlüssel.
    ''' </summary>
    Public Function Crypt(ByVal Inp As String, Optional ByVal Key As String = CryptKeyDefault, Optional ByVal Mode As Boolean = False) As String
        Dim Outp As String = ""
        Dim t As Integer = 0
        If Inp Is Nothing Then Return ""
        ' A missing or empty key falls back to the class default, so a call with Key "" encrypts
        ' the same as a call without a key.
        If Key Is Nothing OrElse Key = "" Then Key = CryptKeyDefault
        ' Key position t advances once per output character in both modes. Encryption and
        ' decryption therefore pair the same key character with the same plain character, cycling
        ' back to the first key character after the last.
        For i As Integer = 1 To Len(Inp)
            t = t + 1
            If t > Len(Key) Then t = 1
            Dim m As Integer = Asc(Mid(Key, t, 1))
            If Mode = True Then
                ' Each character code is XORed with the key character's code and written as hex.
                ' For example, 65 XOR 49 gives 112, written "70".
                Dim s As String = Hex(Asc(Mid(Inp, i, 1)) Xor m)
                ' XOR results below 16 give a single hex digit. Padding with "0" keeps every
                ' character at exactly two digits, which decryption depends on when it reads fixed
                ' pairs.
                If Len(s) < 2 Then s = "0" & s
                Outp = Outp & s
            Else
                ' The loop still counts to the full input length, but decryption only needs Len/2
                ' pairs. For odd lengths such as 5, it stops after pair 2, so the trailing digit
                ' is ignored.
                If i > Len(Inp) / 2 Then Exit For
                ' Pair i starts at position 2i-1. For i = 1 the hex "70" XOR 49 gives 65,
                ' reversing the example above.
                Outp = Outp & Chr(CInt("&H" & Mid(Inp, i * 2 - 1, 2)) Xor m)
            End If
        Next
        Return Outp
    End Function

End Class
