-- Stand-in for the company server: a small seed for its store (one firm, two technicians, an office user).

-- UserRights: "Recht=Stufe|..." (clsSettings.BenutzerRecht); MemberIn: the user's group ids "1|2" (GumvGruppen.Rechte)
INSERT INTO Benutzer (ID, Login, Passwort, UserID, UserName, UserRights, MemberIn, Adresse, PersonalNr, FirmenId, IstMaster, RegelarbeitszeitEigeneID) VALUES
 (1, 'monteur1', 'geheim1', 'MM', 'Max Mustermann', 'GUMV_ALLG_SCHREIBEN=2|GUMV_GERAETE_BESITZ_UMBUCHEN_AN_SCHREIBEN=2|GUMV_GERAETE_BESITZ_UMBUCHEN_VON_SCHREIBEN=2|bn_MOB_LagerOnline_Eigen=2|bn_MOB_LagerOnline_Andere=1|AufmassLagerBuchung=2|AufmassLagerEntnahmeBearbeiten=2|AufmassLagerInventurBearbeiten=2|AufmassLagerUmbuchungBearbeiten=2|MaJ_Auftraege=2|MaJDelegieren=2|MaJRuecktrans=2|MaJArbeitsVorratLesen=1|DelegierenAllgemein=2|LVBstLabRead=1|LVPosZuordnen=2|WartungOnline_Geraetedaten=3|Wartungen_Messdaten=2|Wartung_Auftrags_History=1|Recht_Adressverwaltung_Rechte_Lesen=1|Recht_Wartung_Rechte_Lesen=1|MontageauftragAbgleichTechnikerDelegieren=2|MontageauftragAbgleichRegiepositionenMarkieren=2|Auftragsverwaltung_Wartungsaufträge=2|BecoArbeitszeit_ANZEIGE=1', '1|2', 'MM', 101, 'FIRMA1', 0, 1),
 (2, 'monteur2', 'geheim2', 'EB', 'Erika Beispiel', 'GUMV_ALLG_SCHREIBEN=2|GUMV_GERAETE_BESITZ_UMBUCHEN_AN_SCHREIBEN=2|GUMV_GERAETE_BESITZ_UMBUCHEN_VON_SCHREIBEN=2|bn_MOB_LagerOnline_Eigen=2|AufmassLagerBuchung=2|AufmassLagerEntnahmeBearbeiten=2|MaJ_Auftraege=2|MaJRuecktrans=2|WartungOnline_Geraetedaten=3|Wartungen_Messdaten=2|Wartung_Auftrags_History=1|Recht_Wartung_Rechte_Lesen=1|MontageauftragAbgleichTechnikerDelegieren=2|MontageauftragAbgleichRegiepositionenMarkieren=2|Auftragsverwaltung_Wartungsaufträge=2|BecoArbeitszeit_ANZEIGE=1', '1', 'EB', 102, 'FIRMA1', 0, 1),
 (3, 'buero', 'buero1', 'BU', 'Bernd Büro', 'GUMV_ALLG_SCHREIBEN=3|GUMV_GERAETE_BESITZ_UMBUCHEN_AN_SCHREIBEN=3|GUMV_GERAETE_BESITZ_UMBUCHEN_VON_SCHREIBEN=3|bn_MOB_LagerOnline_Eigen=3|bn_MOB_LagerOnline_Andere=3|AufmassLagerEntnahmeBearbeitenAndFremd=3|AufmassLagerInventurBearbeitenAndFremd=3|AufmassLagerUmbuchungBearbeitenAndFremd=3|MaJ_Auftraege=3|MaJArbeitsVorratLesen=3|MaJDelegieren=3|DelegierenAllgemein=3|MontageauftragAbgleichTechnikerDelegieren=3', '1|2|3', 'BU', NULL, 'FIRMA1', 1, 1);
INSERT INTO Monteure (PersonalNr, Name, AdrKuerzel, Eintritt, Austritt, BenutzerID, PersArtikelNr, mobDeviceID, MobMonteurLager) VALUES
 (101, 'Mustermann, Max', 'MM', '2015-04-01 00:00:00', '2099-12-31 00:00:00', 'MM', 'EIGNLOHN-MM', 'TABLET-MM-01', 'Fahrzeug MM'),
 (102, 'Beispiel, Erika', 'EB', '2019-09-01 00:00:00', '2099-12-31 00:00:00', 'EB', 'EIGNLOHN-EB', 'TABLET-EB-01', 'Fahrzeug EB');
-- VerarbMerker: 0 hours, 1 amount, 2 hours/day, 3 flat rate, 4 extra-pay hours, 5 leave hours, 7 flexitime compensation days
INSERT INTO Lohnarten VALUES (1, 'Normalstunden', 0, 'Stunden', 1.0, 0, 0, 0), (2, 'Überstunden 25 %', 4, 'Mehrlohnstunden', 1.25, 0, 0, 0),
 (3, 'Fahrzeit', 0, 'Stunden', 1.0, 0, 1, 0), (4, 'Urlaub', 2, 'Stunden/Tag', 1.0, 0, 1, 0), (5, 'Krank', 2, 'Stunden/Tag', 1.0, 0, 1, 0),
 (6, 'Auslöse', 1, 'Betrag', 1.0, 0, 1, 0);
INSERT INTO Lohnarten VALUES (7, 'Urlaubsstunden', 5, 'Urlaubsstunden', 1.0, 0, 1, 0), (8, 'Gleitzeitausgleich', 7, 'Gleitzeit-Ausgleichstage', 1.0, 0, 1, 0);
INSERT INTO ErlGrp VALUES (10, 'Heizung'), (20, 'Sanitär'), (30, 'Elektro');
INSERT INTO Feiertage VALUES (1, '01.01.2026', 'Neujahr', '2026-01-01 00:00:00', '2026-01-01 23:59:00', 0),
 (2, '03.04.2026', 'Karfreitag', '2026-04-03 00:00:00', '2026-04-03 23:59:00', 0),
 (3, '01.05.2026', 'Tag der Arbeit', '2026-05-01 00:00:00', '2026-05-01 23:59:00', 0),
 (4, '24.12.2026', 'Heiligabend (halber Tag)', '2026-12-24 12:00:00', '2026-12-24 23:59:00', 1);
INSERT INTO Regelarbeitszeiten (ID, Bezeichnung, GesArbzt, MonVon1, MonBis1, MonArbzt, DieVon1, DieBis1, DieArbzt, MitVon1, MitBis1, MitArbzt,
  DonVon1, DonBis1, DonArbzt, FreVon1, FreBis1, FreArbzt, SamArbzt, SonArbzt) VALUES
 (1, '40-Stunden-Woche', 40, '07:00', '15:30', 8, '07:00', '15:30', 8, '07:00', '15:30', 8, '07:00', '15:30', 8, '07:00', '15:30', 8, 0, 0);
INSERT INTO Taetigkeiten (Id, Kostenart, Bezeichnung, Lohnarten) VALUES (1, 1, 'Montage', '1;2'), (2, 1, 'Wartung', '1;2'), (3, 2, 'Fahrt', '3');
INSERT INTO Geraete VALUES ('G-001', 'Bohrhammer Hilti', 'TE 30'), ('G-002', 'Abgasmessgerät', 'Testo 330');
INSERT INTO PersonalJahreswerte VALUES (1, 2026, 101, 3, 0, 12.5, 30, 30), (2, 2026, 102, 0, 2, 4, 28, 28);

INSERT INTO Einstellungen (Name, Wert) VALUES
 ('DSVersionNummer', '2.0.0 (MobServer-Stand-in)'), ('AppKuerzel', 'MOB'), ('W2Aktiv', '1'),
 ('LANConnection', '{server}Service.asmx'),
 ('AllgOffizielleVersion', '1.0.0'), ('AllgOffizielleVersionDownloadLink', ''), ('AllgNachricht', 'Willkommen beim Hauptsystem.'),
 ('AccFreigegebeneVersion', ''), ('AccFreigegebeneVersionDownloadLink', ''), ('AccBenachrichtigung', ''),
 ('AccBenachrichtigungBis', '2026-01-01 00:00:00'), ('AccLetzteEinstAenderung', '2025-06-01 08:00:00'),
 ('AllgArchivierenFunktion', '1'), ('AllgParkenFunktion', '1'), ('AllgAusgefArbErsteTextpos', '0'), ('AllgAZtBeiAbschlussInPositionen', '0'),
 ('AllgTerminAnpassungDurchAZtAktion', '0'), ('AllgArbeitErledigtPflichtfeld', '1'), ('AllgLagerbuchungAktiv', '1'),
 ('AllgWartMessdatenDruckLetzte', '1'), ('AllgVorabKundenUnterschrift', '0'), ('AllgSynchMAErweitert', '1'),
 ('KatZugriffsbeschraenkung', ''), ('TxtZugriffsbeschraenkung', ''),
 ('ArbZtKoArtAuswahlErlauben', '1'), ('ArbZtKoArtDefault', '0'), ('ArbZtRunden', '1'), ('ArbZtRundenAuf', '0'), ('ArbZtGleichVerrechZeit', '1'),
 ('ArbZtFehlenVorAbschlussAktion', '1'), ('ArbZtNurEineLaufend', '1'), ('ArbZtErfassungNurHeute', '0'), ('ArbZtLoAPosListeInaktiv', ''),
 ('ArbZtTätigkeitenVerwenden', '1'), ('ArbZtAuswahlErlauben', '1'), ('FahZtAuswahlErlauben', '1'), ('ArbZtenInAuswahl', '1;2'), ('FahZtenInAuswahl', '3'),
 ('ArbZtAWAktiv', '0'), ('ArbZtAWFaktor', '1'),
 ('Zeit1Aktiv', '1'), ('Zeit1Bezeichnung', 'Rüstzeit'), ('Zeit1Start', 'Rüsten'), ('Zeit1Pause', 'Pause'), ('Zeit1Stop', 'Fertig'), ('Zeit1Lohnart', '1'),
 ('Zeit2Aktiv', '0'), ('Zeit2Bezeichnung', 'Wartezeit'), ('Zeit2Lohnart', '1'),
 ('ZMP_Benutzerauswahl', '1'), ('ZMP_Benutzereinschraenkung', ''), ('ZMP_Einschraenkung', '0'), ('ZMP_EinschraenkungTage', '30'),
 ('ZMV_Benutzerauswahl', '1'), ('ZMV_Einschraenkung', '0'), ('ZMV_EinschraenkungTage', '30'), ('BM_Benutzerauswahl', '1'), ('MA_Benutzerauswahl', '1'),
 ('ZMLAAuswahlErlauben', '1'), ('ZMLAInAuswahl', '1;2;3;4;5;6'), ('AutoDruckAuchOhneKdUnterschrift', '0'),
 ('PRO_Benutzerauswahl', '1'), ('PROLV_Benutzerauswahl', '1'), ('PROLV_EPGP', '1'), ('PROLV_ZInfo', '1'), ('PROLV_AZt', '1'), ('PROLV_AZTKorrektur', '1'),
 ('PROTB_Benutzerauswahl', '1'), ('PROAUFM_Benutzerauswahl', '1'), ('PROAUFM_ZusatztextAllgemein', '1'), ('PROAUFM_MultiplikatorAllgemein', '1'),
 ('PSCPauschalartikelliste', '<clsMOBPauschalartikelListe><lPauschalartikel><clsMOBPauschalartikel><sBezeichnung>Anfahrt</sBezeichnung><iArt>0</iArt><iAktionBeiFehlen>0</iAktionBeiFehlen><sArtikelnr>EIGNPA-ANFAHRT</sArtikelnr></clsMOBPauschalartikel>' ||
 '<clsMOBPauschalartikel><sBezeichnung>Kleinmaterial</sBezeichnung><iArt>0</iArt><iAktionBeiFehlen>0</iAktionBeiFehlen><sArtikelnr>EIGNPA-KLEINMAT</sArtikelnr></clsMOBPauschalartikel></lPauschalartikel></clsMOBPauschalartikelListe>'), ('BSTLBenutzerfeldCaptions', ''), ('ArbZtLoArtSplit', ''), ('ArbZtPausenautomatik', ''),
 ('WARTBF01', 'Brenner'), ('WARTBF02', 'Kessel'),
 -- the areas switched on per user above (…_Benutzerauswahl = 1) list their users: one "USER[:list]" per line; MA a ";" list
 ('BM_Benutzereinschraenkung', 'MM' || char(10) || 'EB'), ('MA_Benutzereinschraenkung', 'MM;EB'), ('PRO_Benutzereinschraenkung', 'MM' || char(10) || 'EB'),
 ('PROLV_Benutzereinschraenkung', 'MM' || char(10) || 'EB'), ('PROTB_Benutzereinschraenkung', 'MM' || char(10) || 'EB'), ('PROAUFM_Benutzereinschraenkung', 'MM' || char(10) || 'EB');
-- forms: ItemBase64 = the form file (base64); here small text files
INSERT INTO Formulare (FormularTyp, Bezeichnung, ItemBase64) VALUES
 ('Montagebericht', 'Montagebericht.lst', 'TW9udGFnZWJlcmljaHQ='),
 ('Aufmass', 'Aufmass.lst', 'QXVmbWFzcw=='),
 ('Tagesbericht', 'Tagesbericht.lst', 'VGFnZXNiZXJpY2h0'),
 ('ZeitmeldungPersoenlich', 'Zeitmeldung.lst', 'WmVpdG1lbGR1bmc='),
 ('ZeitmeldungVorgang', 'ZeitmeldungVorgang.lst', 'WmVpdG1lbGR1bmcgVm9yZ2FuZw=='),
 ('Zusatzdokumente', 'Checkliste.lst', 'Q2hlY2tsaXN0ZQ=='),
 ('AufmassTabellarisch', 'AufmassTabelle.lst', 'QXVmbWFzcyB0YWJlbGxhcmlzY2g=');

INSERT INTO Adressen (AdrNrGes, AdrNrA, AdrNrN, AdressArt, Anrede, Name, Vorname, Zusatz, Strasse, Ort, PLZ, Land, Hinweis, Latitude, Longitude, DatumErfasst, Kontakt1Id, Kontakt2Id, Kontakt3Id) VALUES
 ('K10001', 'K', 10001, 0, 'Firma', 'Müller Haustechnik GmbH', '', 'Verwaltung', 'Hauptstraße 1', 'Musterstadt', '12345', 'D', 'Hof-Einfahrt hinten', 50.11, 8.68, '2020-01-10 00:00:00', 1, 0, 2),
 ('K10002', 'K', 10002, 0, 'Frau', 'Schmidt', 'Anna', '', 'Gartenweg 7', 'Musterstadt', '12347', 'D', '', 50.12, 8.70, '2021-03-02 00:00:00', 0, 3, 0),
 ('K10003', 'K', 10003, 0, 'Firma', 'Wohnbau AG', '', 'Hausverwaltung', 'Am Markt 3', 'Beispielheim', '23456', 'D', '', 51.05, 7.50, '2019-11-20 00:00:00', 4, 0, 0),
 ('L20001', 'L', 20001, 1, 'Firma', 'Großhandel Nord KG', '', '', 'Industriestraße 12', 'Musterstadt', '12349', 'D', '', 50.10, 8.60, '2018-05-05 00:00:00', 0, 0, 0);
-- KontaktArt as the program reads it (cls_Adresse): 0 phone, 1 fax, 2 e-mail, 3 internet, 4 mobile, 5 note
INSERT INTO Kontakte (KontaktId, AdrNrGes, KontaktArt, Kontakt, KontaktName, Bemerkung, AnsprechpartnerID, KontaktArtTyp) VALUES
 (1, 'K10001', 0, '0123 45678', 'Zentrale', '', 0, 0), (2, 'K10001', 2, 'info@mueller-haustechnik.example', 'E-Mail', '', 0, 2),
 (3, 'K10002', 4, '0171 1234567', 'Mobil', '', 0, 4), (4, 'K10003', 0, '0234 98765', 'Hausverwaltung', '', 1, 0);
INSERT INTO Ansprechpartner VALUES (1, 'K10003', 1, 'Kaiser', 'Klaus', 'Hausmeister');

-- orders: 1001/1002 for technician 101, 1003 for 102; all new (MOBStatus -1)
INSERT INTO Auftraege (MontJournID, Montageauftragsnummer, VorgangsNr, VorgangsArt, Betreff, TerminId, Termin, TerminBis, AdrNrGes, Name, Vorname, Strasse, PLZ, Ort,
  Kontakt1, AuftrGeber, IntBem, Kategorie, AbtNr, WAnlagenNr, Anlagenart, Bemerkung, Status, CreateUser, CreateDate, MOBStatus, MontageauftragsART, PlanStunden,
  RechAdrNrGes, RechName, RechStrasse, RechPLZ, RechOrt, Hauptmonteur, InfoFuerMonteur) VALUES
 (1001, 'MA-1001', 'WA-5001', 2, 'Jährliche Heizungswartung', 501, '2026-01-15 08:00:00', '2026-01-15 10:00:00', 'K10001', 'Müller Haustechnik GmbH', '', 'Hauptstraße 1', '12345', 'Musterstadt',
  '0123 45678', 'Müller Haustechnik GmbH', 'Schlüssel beim Hausmeister', 'Wartung', 10, 'W-1001', 1, 'Brenner reinigen, Abgasmessung', 1, 'BU', '2026-01-02 09:00:00', -1, 0, 2,
  'K10001', 'Müller Haustechnik GmbH', 'Hauptstraße 1', '12345', 'Musterstadt', 101, 'Bitte Abgasmessgerät mitnehmen'),
 (1002, 'MA-1002', 'P-2025-001', 1, 'Heizkörper montieren EG', 502, '2026-01-16 07:30:00', '2026-01-16 15:30:00', 'K10002', 'Schmidt', 'Anna', 'Gartenweg 7', '12347', 'Musterstadt',
  '0171 1234567', 'Schmidt, Anna', '', 'Montage', 10, '', 0, 'Heizkörper laut LV Titel 01', 1, 'BU', '2026-01-03 10:00:00', -1, 0, 8,
  'K10002', 'Schmidt', 'Gartenweg 7', '12347', 'Musterstadt', 101, ''),
 (1003, 'MA-1003', 'R-2025-010', 0, 'Wasserhahn tropft', 503, '2026-01-16 09:00:00', '2026-01-16 10:00:00', 'K10003', 'Wohnbau AG', '', 'Am Markt 3', '23456', 'Beispielheim',
  '0234 98765', 'Wohnbau AG', '', 'Regie', 20, 'W2-2001', 2, 'Wohnung 3, 2. OG', 1, 'BU', '2026-01-04 11:00:00', -1, 0, 1,
  'K10003', 'Wohnbau AG', 'Am Markt 3', '23456', 'Beispielheim', 102, '');
INSERT INTO Positionen (MontJournID, PosKey, PosSaNT, PosMenge, PosEP, PosGP, PosKoArt, PosProj, PosTitel, PosNr, PosSaKZ, PosArtNr, PosEinh, PosText1, PosText2) VALUES
 (1001, 'MA-1001-1', 1, 1, 149, 149, 1, 'MA-1001', '', '1', 'A', 'EIGNWART-GAS', 'Pausch', 'Wartung Gas-Brennwertgerät', 'inkl. Abgasmessung'),
 (1001, 'MA-1001-2', 1, 1, 18.5, 18.5, 2, 'MA-1001', '', '2', 'A', 'GHNDDICHT-SET', 'Stk', 'Dichtungssatz Brenner', ''),
 (1002, 'MA-1002-1', 1, 3, 289, 867, 2, 'MA-1002', '01', '0010', 'A', 'GHNDHK-22-600', 'Stk', 'Flachheizkörper Typ 22', '600 x 1000 mm'),
 (1003, 'MA-1003-1', 1, 1, 35, 35, 2, 'MA-1003', '', '1', 'A', 'GHNDKART-35', 'Stk', 'Kartusche 35 mm', '');
INSERT INTO Termine (TerminID, MontJournID, Art, Typ, Status, Kurzbezeichnung, Beschreibung, Adresse, TerminVon, TerminBis, Createuser, Createdate) VALUES
 (501, 1001, 'M', 'Montage', '1', 'Wartung Müller', 'Jährliche Heizungswartung', 'K10001', '2026-01-15 08:00:00', '2026-01-15 10:00:00', 'BU', '2026-01-02 09:00:00'),
 (502, 1002, 'M', 'Montage', '1', 'HK Schmidt', 'Heizkörper montieren EG', 'K10002', '2026-01-14 07:30:00', '2026-01-14 15:30:00', 'BU', '2026-01-03 10:00:00'),
 (503, 1003, 'M', 'Montage', '1', 'Wohnbau Whg 3', 'Wasserhahn tropft', 'K10003', '2026-01-16 09:00:00', '2026-01-16 10:00:00', 'BU', '2026-01-04 11:00:00');
INSERT INTO TerminPers (fkTerminId, PersNr, PersArt) VALUES (501, '101', 0), (502, '101', 0), (503, '102', 0);
-- an appointment moved in the office (the order holds the new date, its appointment 502 still the old one, as the device
-- downloads it): the device takes it over on its next sync and sends the moved appointment back
INSERT INTO TerminVerschiebungen (fkTerminID, fkMontJournID, Hauptmonteur, TerminVonAlt, TerminBisAlt, TerminVonNeu, TerminBisNeu, Beschreibung, Createuser, Createdate) VALUES
 (502, 1002, 101, '2026-01-14 07:30:00', '2026-01-14 15:30:00', '2026-01-16 07:30:00', '2026-01-16 15:30:00', 'Kundin erst ab 16.01. da', 'BU', '2026-01-05 08:00:00');
INSERT INTO Arbeitszeiten (MontJournID, Datum, PersonalNr, Name, StdBzwAnzahl, Lohnart, Bemerkung, KoArt, Von, Bis, VorgangsArt, VorgangsNr, Createuser, Createdate) VALUES
 (NULL, '2026-01-05 00:00:00', 101, 'Mustermann, Max', 8, 1, 'Werkstatt', 1, '07:00', '15:30', 0, '', 'MM', '2026-01-05 16:00:00'),
 -- hours on project P-2025-001 (its time cache: booked hours against the measured work)
 (NULL, '2026-01-08 00:00:00', 101, 'Mustermann, Max', 6, 1, 'Rohrleitung Keller und EG', 0, '07:00', '13:00', 1, 'P-2025-001', 'MM', '2026-01-08 16:00:00'),
 (NULL, '2026-01-09 00:00:00', 102, 'Beispiel, Erika', 4, 1, 'Heizkörper montiert', 0, '07:00', '11:00', 1, 'P-2025-001', 'EB', '2026-01-09 16:00:00');

INSERT INTO Projekte (ProjNr, ProjAnlage, ProjBezeichnung, ProjAdr, RechAdr, KoArt, Beginn, FertigStellung, AuftragStatus, CheckDate, AbtNr, Waehrung, AuftragsNr, SachBearb, Auftraggeber, Kategorie, Info1, BauHrAdr) VALUES
 ('P-2025-001', '2025-10-01 00:00:00', 'Neubau EFH Schmidt - Heizung', 'K10002', 'K10002', '1', '2025-11-01 00:00:00', '2026-03-31 00:00:00', 1, '2026-01-02 00:00:00', 10, 'EUR', 'AB-4711', 'BU', 'Schmidt, Anna', 'Neubau', 'Zufahrt über Gartenweg', 'K10002'),
 ('P-2025-002', '2025-12-01 00:00:00', 'Sanierung Bäder Wohnbau', 'K10003', 'K10003', '1', '2026-02-01 00:00:00', '2026-06-30 00:00:00', 0, '2026-01-02 00:00:00', 20, 'EUR', '', 'BU', 'Wohnbau AG', 'Sanierung', '', 'K10003');
INSERT INTO ProjektAdressen (ProjNr, AdrNrGes, Bemerkung) VALUES ('P-2025-001', 'K10002', 'Bauherrin'), ('P-2025-001', 'L20001', 'Lieferant'), ('P-2025-002', 'K10003', 'Bauherr');
INSERT INTO ProjektInfos VALUES ('PI-1', 'P-2025-001', 'Hinweis', 'Baustrom am Hausanschluss');
INSERT INTO ProjektPositionen (PosKey, PosProj, PosSaNT, PosMenge, PosAufmMenge, PosEP, PosGP, PosKoArt, PosTitel, PosNr, PosUNr, PosSaKZ, PosArtNr, PosEinh, PosText1, PosText2, PosLText, PosAZt, PosAZtEH) VALUES
 ('P-2025-001     01', 'P-2025-001', 0, 0, 0, 0, 0, 0, '01', '', '', 'T', '', '', 'Heizflächen', '', '', 0, ''),
 ('P-2025-001     01.0010', 'P-2025-001', 1, 6, 0, 289, 1734, 2, '01', '0010', '', 'P', 'GHNDHK-22-600', 'Stk', 'Flachheizkörper Typ 22', '600 x 1000 mm', 'Liefern und montieren, inkl. Konsolen', 1.5, 'Stunden'),
 ('P-2025-001     01.0020', 'P-2025-001', 1, 24, 0, 12.4, 297.6, 2, '01', '0020', '', 'P', 'GHNDCU-15', 'm', 'Kupferrohr 15 mm', '', 'verlegen inkl. Formteile', 0.3, 'Stunden'),
 ('P-2025-001     02', 'P-2025-001', 0, 0, 0, 0, 0, 0, '02', '', '', 'T', '', '', 'Wärmeerzeuger', '', '', 0, ''),
 ('P-2025-001     02.0010', 'P-2025-001', 1, 1, 0, 6900, 6900, 2, '02', '0010', '', 'P', 'GHNDWP-8KW', 'Stk', 'Luft-Wasser-Wärmepumpe 8 kW', '', 'inkl. Inbetriebnahme', 16, 'Stunden');
INSERT INTO ProjektPosMat (PosKey, ArtNr, PosArt, Menge, MengeNetto, NettoMat, KoArt, ProjNr, Einheit) VALUES
 ('P-2025-001     01.0010', 'GHNDHK-22-600', 'A', 1, 1, 178, 2, 'P-2025-001', 'Stk'), ('P-2025-001     01.0010', 'GHNDKONS-HK', 'Z', 2, 2, 6.5, 2, 'P-2025-001', 'Stk'),
 ('P-2025-001     01.0020', 'GHNDCU-15', 'A', 1, 1, 6.2, 2, 'P-2025-001', 'm'), ('P-2025-001     02.0010', 'GHNDWP-8KW', 'A', 1, 1, 5200, 2, 'P-2025-001', 'Stk');
INSERT INTO ProjektNachtraege VALUES ('PN-1', 'P-2025-001', 1, 0, 'Zusätzlicher Heizkörper Bad');
INSERT INTO Aufmasse (AufmassKey, ProjektNr, Nummer, Blatt, ZwBlatt, Menge, Ergebnis, ErstDatum, Summe, PosKey, Zeile, PosAnzeige, Titel, Position, Erlaeuterung, RechenAnsatz, Formel, Text, BearbeiterErst) VALUES
 ('A1-1', 'P-2025-001', 1, 1, 0, 1, 12.5, '2026-01-08 00:00:00', 12.5, 'P-2025-001     01.0020', '1', '01.0020', '01', '0020', 'Keller', '12.5', 'a', 'Vorlauf Keller', 'MM'),
 ('A1-2', 'P-2025-001', 1, 1, 0, 2, 6, '2026-01-08 00:00:00', 18.5, 'P-2025-001     01.0020', '2', '01.0020', '01', '0020', 'EG', '3', 'a*m', 'Anbindung HK', 'MM');
INSERT INTO Aufmasse (AufmassKey, ProjektNr, Nummer, Blatt, ZwBlatt, Menge, Ergebnis, ErstDatum, Summe, PosKey, Zeile, Text, BearbeiterErst, HeaderMK) VALUES
 ('A1', 'P-2025-001', 1, 0, 0, 0, 0, '2026-01-08 00:00:00', 0, '', '0', 'Aufmass 1 Heizung', 'MM', 'H');
INSERT INTO BstLagerBelege (ProjektBeleg, ProjNr, BelegNr, BelegBez, BelegDatum, LieferantAdr, Bezeichnung1, Herkunft, DatumErfasst, UserErfasst) VALUES
 ('P-2025-001|LS-900', 'P-2025-001', 'LS-900', 'Lieferschein', '2026-01-07 00:00:00', 'L20001', 'Lieferung Heizkörper', 'Lieferant', '2026-01-07 12:00:00', 'BU');
INSERT INTO BstLagerBuchungen (ProjektBeleg, ProjNr, BelegNr, Katalog, ArtNr, Kurztext1, Kurztext2, KoArt, MengenEinh, Menge, PreisEH, NettoMatpEH, NettoPreis, Herkunft, DatumBuchung, DatumErfasst, UserErfasst) VALUES
 ('P-2025-001|LS-900', 'P-2025-001', 'LS-900', 'GHND', 'HK-22-600', 'Flachheizkörper Typ 22', '600 x 1000 mm', 2, 'Stk', 6, 1, 178, 1068, 'Lieferant', '2026-01-07 00:00:00', '2026-01-07 12:00:00', 'BU'),
 ('P-2025-001|LS-900', 'P-2025-001', 'LS-900', 'GHND', 'CU-15', 'Kupferrohr 15 mm', '', 2, 'm', 50, 1, 6.2, 310, 'Lieferant', '2026-01-07 00:00:00', '2026-01-07 12:00:00', 'BU');
INSERT INTO Lieferavise (BestellNr, Bezeichnung, BestellAdr, LieferAdr, LieferArt, LieferTermin, LieferHinweis, SachBearb, BestellFortschritt, VorgangsNr, BestLfdNr, ArtKat, ArtNr, ArtText1, ArtText2, PosTitel, PosNr, BestMenge, Einheit, Status) VALUES
 ('B-3001', 'Heizkörper OG', 'L20001', 'K10002', 'Baustelle', '2026-01-20 00:00:00', 'Anlieferung vormittags', 'BU', 1, 'P-2025-001', 1, 'GHND', 'HK-22-600', 'Flachheizkörper Typ 22', '600 x 1000 mm', '01', '0010', 4, 'Stk', 1),
 ('B-3001', 'Heizkörper OG', 'L20001', 'K10002', 'Baustelle', '2026-01-20 00:00:00', 'Anlieferung vormittags', 'BU', 1, 'P-2025-001', 2, 'GHND', 'KONS-HK', 'Konsole Heizkörper', 'Bohrkonsole', '01', '0010', 12, 'Stk', 1);

INSERT INTO Regieauftraege VALUES ('R-2025-010', '2026-01-04 00:00:00', 'Reparatur Wasserhahn Whg 3', 'K10003', 'K10003', '1', 20, 'P-2025-002', '', 'BU', 'Wohnbau AG', 'Regie', 1, 'BU', '2026-01-04 11:00:00', 'K10003');

INSERT INTO Wartungsanlagen VALUES ('W-1001', 'K10001', 'K10001', 'K10001', 'Gas-Brennwertkessel Verwaltung', 'Heizraum UG', 1, 'Wartungsvertrag jährlich', 'MM', 10, 'Erdgas', 'BU', '2019-05-01 00:00:00');
INSERT INTO WartungGeraete (AnlagenNr, Geraetedaten, Bauteil, Hersteller, Type, SerienNr, Baujahr, ArtikelNummer, InfoText, Ebene, SortIndex) VALUES
 ('W-1001', 'Kessel;Vaillant;ecoTEC plus 25;SN-778899;', 'Kessel', 'Vaillant', 'ecoTEC plus 25', 'SN-778899', '2019', 'VC-25', '', 1, 1),
 ('W-1001', 'Speicher;Vaillant;uniSTOR 150;SN-112233;', 'Speicher', 'Vaillant', 'uniSTOR 150', 'SN-112233', '2019', 'VIH-150', '', 1, 2);
INSERT INTO WartungMessdaten VALUES ('W-10011', 'W-1001', '2025-01-20 09:00:00', '20.01.2025;9.1;12;4.2;');
INSERT INTO WartungGridMasken (idWartGridMasken, Name, Kennung, Beschreibung, SpaltenDef, ZeilenHoehe, Ebene, EbeneBeschr, ErfasstUser, GeaendertUser) VALUES
 (1, 'W-1001', 'A', 'Geräte', 'Bauteil;120;0;Hersteller;100;1;Typ;100;2;Seriennr.;90;3', 20, 1, 'Wärmeerzeuger und Speicher', 'BU', 'BU'),
 (2, 'W-1001', 'W', 'Abgasmessung', '[Messdatum];80;0;CO2 %;60;1;CO ppm;60;2;Abgasverlust %;60;3', 20, 1, 'Abgasmessung', 'BU', 'BU');
INSERT INTO Wartungsauftraege (AuftragsNr, AnlagenNr, AnlagenArt, AnlageDatum, Status, Betreff, TerminDatum, Monteur, Auftraggeber, AbtNr, HauptMonteur) VALUES
 ('WA-5001', 'W-1001', 1, '2026-01-02 00:00:00', '1', 'Jährliche Wartung 2026', '2026-01-15 08:00:00', 'MM', 'K10001', 10, '101');
INSERT INTO W2Anlagen (AnlagenNr, Art, Abteilungsnummer, Bemerkung, Bezeichnung, AdresseEigentuemer, AdresseRechnung, AdresseAnlage, ErfasstDatum, ErfasstUser, InfoText, Monteur) VALUES
 ('W2-2001', 2, 20, '', 'Trinkwasseranlage Am Markt 3', 'K10003', 'K10003', 'K10003', '2022-02-01 00:00:00', 'BU', 'Legionellenprüfung jährlich', 'EB'),
 ('W2-2002', 2, 10, '', 'Wärmepumpe EFH Schmidt', 'K10002', 'K10002', 'K10002', '2026-01-02 00:00:00', 'BU', '', 'MM');
INSERT INTO W2Geraete (AnlagenNr, Bauteil, fkGruppeId, fkEbeneId, Hersteller, Typ, Leistung, Baujahr, Seriennummer, Info) VALUES
 ('W2-2001', 'Frischwasserstation', 1, 1, 'Viessmann', 'Vitotrans 353', '48 kW', 2021, 'VT-3531', ''),
 ('W2-2001', 'Zirkulationspumpe', 1, 1, 'Grundfos', 'Comfort 15-14', '', 2021, 'GF-1514', '');
UPDATE W2Anlagen SET Rufname='TW Am Markt', AnlagenOrt='Keller, Technikraum 2', NaechsterEinsatzInfos='Probe am Zapfhahn Whg 3' WHERE AnlagenNr='W2-2001';
INSERT INTO W2GeraeteEbenen VALUES (1, 'W2-2001', 'Technikzentrale Keller');
INSERT INTO W2GeraeteGruppen VALUES (1, 'W2-2001', 1, 'Trinkwassererwärmung');
INSERT INTO W2LogbuchArten VALUES (1, 'Prüfung'), (2, 'Störung'), (3, 'Hinweis');
INSERT INTO W2Logbuch (fkAnlagenNr, Anlagenart, fkLogbuchArt, Datum, Benutzer, Beschreibung, ErfasstUser, ErfasstDatum) VALUES
 ('W2-2001', 2, 1, '2025-02-10 10:00:00', 'EB', 'Legionellenprüfung ohne Befund', 'EB', '2025-02-10 12:00:00');
INSERT INTO W2Intervalle (Id, fkAnlagenNr, MonatKW, WartungsJahr, Interval, IntervallArt, InfoText, fkGruppeId, fkEbeneId, Kategorie, HauptMonteur, PlanStunden, NaechsteWartungFaelligAm, InfoFuerMonteur) VALUES
 (1, 'W2-2001', 2, 2026, 12, 1, 'Jährliche Trinkwasserprüfung', 1, 1, 'Wartung', '102', 2, '2026-02-01 00:00:00', 'Probe am Zapfhahn Whg 3');
INSERT INTO W2IntervalleGeraete VALUES (1, 1, 1), (2, 1, 2);
INSERT INTO W2MessdatenArten VALUES (1, 'Trinkwasser', 'Temperatur Vorlauf °C', 'Temperatur Rücklauf °C', 'Probe entnommen'), (2, 'Abgas', 'CO2 %', 'CO ppm', 'Abgasverlust %');
INSERT INTO W2Messdaten (fkAnlagenNr, Art, Datum, Benutzer, Beschreibung, MesswertTyp01, Messwert01, MesswertTyp02, Messwert02, MesswertTyp03, Messwert03) VALUES
 ('W2-2001', 'Trinkwasser', '2025-02-10 10:00:00', 'EB', 'Jahresprüfung', 'Temperatur Vorlauf °C', '62', 'Temperatur Rücklauf °C', '57', 'Probe entnommen', 'ja');

-- Besitzer: the location above (-1 = a main warehouse, also each technician's vehicle); PfadKomplett from the main warehouse down
INSERT INTO Lagerorte (ID, Lagername, TeilEinheiten, AngelegtAm, AngelegtDurch, Besitzer, PfadKomplett) VALUES
 (1, 'Hauptlager', 0, '2018-01-01 00:00:00', 'BU', -1, '\Hauptlager\'),
 (2, 'Fahrzeug MM', 0, '2020-01-01 00:00:00', 'BU', -1, '\Fahrzeug MM\'),
 (3, 'Fahrzeug EB', 0, '2020-01-01 00:00:00', 'BU', -1, '\Fahrzeug EB\');
INSERT INTO LagerArtikel (LagerNr, Kurztext1, Kurztext2, MengenEH, KoArt, MinBestand, MaxBestand, Infotext, DPreis) VALUES
 ('CU-15', 'Kupferrohr 15 mm', 'Stange 5 m', 'm', 2, 50, 500, '', 6.2),
 ('DICHT-SET', 'Dichtungssatz Brenner', 'Vaillant ecoTEC', 'Stk', 2, 5, 30, '', 14.9),
 ('KART-35', 'Kartusche 35 mm', 'Einhebelmischer', 'Stk', 2, 3, 20, '', 22.5),
 ('HK-22-600', 'Flachheizkörper Typ 22', '600 x 1000 mm', 'Stk', 2, 0, 20, '', 178);
INSERT INTO LagerBestaende (LagerortID, LagerNr, LagerBestand, InventurBestand, BewertPreis) VALUES
 (1, 'CU-15', 320, 320, 6.2), (1, 'DICHT-SET', 12, 12, 14.9), (1, 'KART-35', 8, 8, 22.5), (1, 'HK-22-600', 4, 4, 178),
 (2, 'CU-15', 20, 20, 6.2), (2, 'DICHT-SET', 2, 2, 14.9), (3, 'KART-35', 2, 2, 22.5);
-- Nummer: catalogue code (4 characters, '@@@@' = stock) + article number; one LinkId joins a stock article to its catalogue articles
INSERT INTO Referenzen VALUES ('@@@@CU-15', 1, 1), ('GHNDCU-15', 1, 1), ('@@@@DICHT-SET', 2, 1), ('@@@@KART-35', 3, 1), ('@@@@HK-22-600', 4, 1), ('GHNDHK-22-600', 4, 1);

-- OCI*: the firm's customer login at the wholesaler's shop (IDS); OCIKennung: the wholesaler's id there (UnternehmensID = LNr)
INSERT INTO Kataloge (LNr, Ordnungszahl, DatName, Pfad, KatZ, KatB, KatAdr, EditUser, EditDate, OCI, KatalogGruppe, OCIKDNummer, OCIUSERName, OCIPasswort, OCIKennung) VALUES
 (1, 1, 'GHNORD', 'LAN|127.0.0.1|ARTIKEL||mob|', 'GHND', 'Großhandel Nord', 'L20001', 'BU', '2025-12-15 00:00:00', 1, 'Großhandel', 'KD-4711', 'handwerk', 'shop1', '1'),
 (2, 2, 'EIGEN', 'LAN|127.0.0.1|ARTIKEL||mob|', 'EIGN', 'Eigene Artikel', '', 'BU', '2025-11-01 00:00:00', 0, 'Eigen', '', '', '', '');
INSERT INTO ARTSATZA (Schluessel, Bereich, Artikelnummer, Kurztext1, Kurztext2, Mengeneinheit, Warengruppe, LangtextNr, EANNr) VALUES
 ('GHNDHK-22-600', 'GHND', 'HK-22-600', 'Flachheizkörper Typ 22', '600 x 1000 mm', 'Stk', 'Heizkörper', 'HK-22-600', '4000000000011'),
 ('GHNDCU-15', 'GHND', 'CU-15', 'Kupferrohr 15 mm', 'Stange 5 m', 'm', 'Rohr', 'CU-15', '4000000000028'),
 ('GHNDKONS-HK', 'GHND', 'KONS-HK', 'Konsole Heizkörper', 'Bohrkonsole', 'Stk', 'Heizkörper', '', ''),
 ('EIGNPA-ANFAHRT', 'EIGN', 'PA-ANFAHRT', 'Anfahrtspauschale', '', 'Pausch', 'Pauschalen', '', ''),
 ('EIGNPA-KLEINMAT', 'EIGN', 'PA-KLEINMAT', 'Kleinmaterial', '', 'Pausch', 'Pauschalen', '', ''),
 -- the technicians' wage articles (Monteure.PersArtikelNr): work time into positions
 ('EIGNLOHN-MM', 'EIGN', 'LOHN-MM', 'Arbeitszeit [MONTEURNAME]', 'am DD.MM.YYYY', 'Std', 'Lohn', '', ''),
 ('EIGNLOHN-EB', 'EIGN', 'LOHN-EB', 'Arbeitszeit [MONTEURNAME]', 'am DD.MM.YYYY', 'Std', 'Lohn', '', '');
INSERT INTO ARTSATZB (Schluessel, NettoPreis, BruttoPreis, Preiseinheit, Kostenart, Mwst, Rabattgruppe) VALUES
 ('GHNDHK-22-600', 178, 289, 1, 2, 19, 'HK'), ('GHNDCU-15', 6.2, 12.4, 1, 2, 19, 'CU'), ('GHNDKONS-HK', 6.5, 9.9, 1, 2, 19, 'HK'),
 ('EIGNPA-ANFAHRT', 39, 39, 1, 90, 19, ''), ('EIGNPA-KLEINMAT', 12, 12, 1, 90, 19, ''), ('EIGNLOHN-MM', 58, 58, 1, 19, 19, ''), ('EIGNLOHN-EB', 58, 58, 1, 19, 19, '');
INSERT INTO LANGTEXT VALUES ('GHNDTHK-22-600', 'Flachheizkörper Typ 22, 600 x 1000 mm, mit Befestigungsset, weiß RAL 9016.'),
 ('GHNDTCU-15', 'Kupferrohr 15 x 1 mm, halbhart, DVGW, Stange 5 m.');
INSERT INTO ArtVerzeichnisStruktur VALUES (1, 0, 'Heizung', 'GHND'), (2, 1, 'Heizkörper', 'GHND'), (3, 0, 'Pauschalen', 'EIGN');
INSERT INTO ArtVerzeichnisDetails VALUES (1, 2, 'HK-22-600', 1, 'GHND', 'Flachheizkörper Typ 22'), (2, 2, 'KONS-HK', 1, 'GHND', 'Konsole'), (3, 3, 'PA-ANFAHRT', 1, 'EIGN', 'Anfahrt');

INSERT INTO KategorienVerzeichnisStrukturTextbausteine VALUES (1, 0, 'ALLG', 'ALLG', 'Allgemein', NULL), (2, 1, 'WART', 'ALLG.WART', 'Wartung', NULL);
INSERT INTO Textbausteine VALUES
 ('TB-0001', 'Arbeit erledigt', 'Die Arbeiten wurden vollständig ausgeführt.', 'A', NULL, 0, 1, 'BU', '2025-01-01 00:00:00', 'BU', '2025-01-01 00:00:00'),
 ('TB-0002', 'Wartung ohne Befund', 'Wartung durchgeführt, Anlage ohne Befund.', 'A', NULL, 2, 2, 'BU', '2025-01-01 00:00:00', 'BU', '2025-01-01 00:00:00'),
 ('TB-0003', 'Folgeauftrag nötig', 'Ersatzteil bestellt, Folgetermin erforderlich.', 'A', NULL, 0, 1, 'BU', '2025-01-01 00:00:00', 'BU', '2025-01-01 00:00:00'),
 ('TB-0004', 'Leitung verlegt', 'Leitung {[4;Länge ~(2#3,1)~]} m verlegt.', 'A', NULL, 0, 1, 'BU', '2025-01-01 00:00:00', 'BU', '2025-01-01 00:00:00');

INSERT INTO BuBos VALUES ('6f1a3c2e-0d4b-4b1a-9f00-000000000001', 'FIRMA1', 1, 'P-2025-001', 'Baustelle EFH Schmidt', 'K10002', '2025-10-01 00:00:00', 'BU', 'BU'),
 ('6f1a3c2e-0d4b-4b1a-9f00-000000000002', 'FIRMA1', 4, '', 'Allgemeine Infos', '', '2025-01-01 00:00:00', 'BU', 'BU');
INSERT INTO BuBoUserAbos (ID, fk_BuBoID, Firmen_ID, UserName, UserKZ, UserNotification, ErstelltAm, ErstelltVon, ErstelltVonKZ) VALUES
 ('9a2b4c6d-0000-4000-8000-000000000001', '6f1a3c2e-0d4b-4b1a-9f00-000000000002', 'FIRMA1', 'monteur1', 'MM', 0, '2025-01-02 00:00:00', 'BU', 'BU'),
 ('9a2b4c6d-0000-4000-8000-000000000002', '6f1a3c2e-0d4b-4b1a-9f00-000000000001', 'FIRMA1', 'buero', 'BU', 0, '2025-10-01 00:00:00', 'BU', 'BU');
INSERT INTO BuBoEintraege (ID, fk_BuBoID, Firmen_ID, Type, NachrichtenText, ErstelltAm, ErstelltVon, ErstelltVonKZ) VALUES
 ('b1e00000-0000-4000-8000-000000000001', '6f1a3c2e-0d4b-4b1a-9f00-000000000002', 'FIRMA1', 0, 'Betriebsurlaub vom 22.12. bis 02.01.', '2025-12-01 08:00:00', 'buero', 'BU'),
 ('b1e00000-0000-4000-8000-000000000002', '6f1a3c2e-0d4b-4b1a-9f00-000000000001', 'FIRMA1', 0, 'Heizkörper sind geliefert (LS-900).', '2026-01-07 12:00:00', 'buero', 'BU');

-- Rechte: "group id=level|..." against Benutzer.MemberIn
INSERT INTO GumvGruppen VALUES (1, 'Elektrowerkzeuge', '1=2|2=2', 1), (2, 'Messgeräte', '2=3|3=1', 1);
-- issued devices: AusgPersNr = the technician, AusgMitarbeiter = his short code
INSERT INTO GumvGeraete (Geraetenummer, Geraetename, Kurztext2, Anschaffungsdatum, Prueftermin, Seriennummer, Zustand, Geraetegruppe, Infotext, AusgOrt, AusgPersNr, AusgMitarbeiter, AusgLagerort, AusgDatum, Hersteller, Typ, Kategorie, Lagerort, Termin1, TerminText1) VALUES
 ('G-001', 'Bohrhammer Hilti', 'TE 30', '2021-03-01 00:00:00', '2026-03-01 00:00:00', 'HT-30-4455', 0, 1, '', 1, 101, 'MM', 'P-2025-001', '2026-01-07 00:00:00', 'Hilti', 'TE 30', 'Werkzeug', 'Hauptlager', '2026-02-15 00:00:00', 'UVV-Prüfung'),
 ('G-002', 'Abgasmessgerät', 'Testo 330', '2020-06-01 00:00:00', '2026-06-01 00:00:00', 'TS-330-111', 0, 2, 'Kalibrierung jährlich', 0, 0, '', 'Hauptlager', NULL, 'Testo', '330-2', 'Messgerät', 'Hauptlager', '2026-05-01 00:00:00', 'Kalibrierung'),
 ('G-003', 'Pressmaschine', 'Geberit', '2022-01-10 00:00:00', '2026-01-10 00:00:00', 'GB-PR-77', 0, 1, '', 1, 102, 'EB', '', '2025-12-01 00:00:00', 'Geberit', 'ACO 203', 'Werkzeug', 'Hauptlager', NULL, NULL);
-- a second V2 plant at the address of W2-2001: an order in work is relinked only to plants at its address
INSERT INTO W2Anlagen (AnlagenNr, Art, Abteilungsnummer, Bemerkung, Bezeichnung, AdresseEigentuemer, AdresseRechnung, AdresseAnlage, ErfasstDatum, ErfasstUser, InfoText, Monteur) VALUES
 ('W2-2003', 2, 20, '', 'Heizungsanlage Am Markt 3', 'K10003', 'K10003', 'K10003', '2023-03-01 00:00:00', 'BU', '', 'EB');
-- a maintenance order on the V2 plant W2-2001 for technician 102: its download brings the plant down and switches V2 on
INSERT INTO Auftraege (MontJournID, Montageauftragsnummer, VorgangsNr, VorgangsArt, Betreff, Termin, TerminBis, AdrNrGes, Name, Strasse, PLZ, Ort,
  AuftrGeber, Kategorie, AbtNr, WAnlagenNr, Anlagenart, Status, CreateUser, CreateDate, MOBStatus, MontageauftragsART, RechAdrNrGes, Hauptmonteur) VALUES
 (1004, 'MA-1004', 'WA-5002', 2, 'Jährliche Trinkwasserprüfung', '2026-02-02 08:00:00', '2026-02-02 10:00:00', 'K10003', 'Wohnbau AG', 'Am Markt 3', '23456', 'Beispielheim',
  'Wohnbau AG', 'Wartung', 20, 'W2-2001', 2, 1, 'BU', '2026-01-20 09:00:00', -1, 0, 'K10003', 102);
