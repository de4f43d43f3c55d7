-- Stand-in for the company server: the schema of its store (SQLite). Column names are the
-- property names of the proxies' wire types, so rows map onto them by name.
-- Decimal columns are DOUBLE: Mono.Data.Sqlite reads a column declared REAL as Single (50.12 -> 50.1199989).

-- users (sign-in) = IxvilinUser; PersonalNr links the technician
CREATE TABLE Benutzer (ID INTEGER PRIMARY KEY, Login TEXT UNIQUE, Passwort TEXT, UserID TEXT, UserName TEXT,
  UserRights TEXT, MemberIn TEXT, Adresse TEXT, PersonalNr INTEGER, FirmenId TEXT, IstMaster BOOLEAN DEFAULT 0,
  MOB_MobMonteur BOOLEAN DEFAULT 1, MOB_MobZeitmeldung BOOLEAN DEFAULT 1, MOB_MobBedarfsmeldung BOOLEAN DEFAULT 1,
  BuBoDefinition INTEGER DEFAULT 1, RegelarbeitszeitEigeneID INTEGER);
-- what devices reported (SetStatus, SetGrunddatenInfoPersVerwaltung)
CREATE TABLE Geraetestatus (Login TEXT PRIMARY KEY, MobDeviceId TEXT, MobAccount TEXT, MobAktuelleVersion TEXT,
  MobLetzteEinstPruefung DATETIME, MobLetzteKatalogAktualisierung DATETIME, MobLetzterDatenabgleichMA DATETIME,
  MobLetzterStatusabgleichMA DATETIME, AngemeldetPersNr INTEGER, AngemeldetAm DATETIME);
CREATE TABLE Monteure (PersonalNr INTEGER PRIMARY KEY, Name TEXT, AdrKuerzel TEXT, Eintritt DATETIME, Austritt DATETIME,
  BenutzerID TEXT, PersArtikelNr TEXT, mobDeviceID TEXT, MobMonteurLager TEXT);
CREATE TABLE Lohnarten (LohnartID INTEGER PRIMARY KEY, Beschriftung TEXT, VerarbMerker INTEGER, VerarbBez TEXT,
  BewertungsFaktor DOUBLE, FixBetrag DOUBLE, Unproduktiv BOOLEAN, Inaktiv BOOLEAN);
CREATE TABLE ErlGrp (AbtNr INTEGER PRIMARY KEY, AbtText TEXT);
CREATE TABLE Feiertage (ID INTEGER PRIMARY KEY, Datum TEXT, Bezeichnung TEXT, vonUhrzeit DATETIME, bisUhrzeit DATETIME, Art INTEGER);
CREATE TABLE Regelarbeitszeiten (ID INTEGER PRIMARY KEY, Bezeichnung TEXT, GesArbzt DOUBLE,
  MonVon1 TEXT, MonBis1 TEXT, MonArbzt DOUBLE, DieVon1 TEXT, DieBis1 TEXT, DieArbzt DOUBLE, MitVon1 TEXT, MitBis1 TEXT, MitArbzt DOUBLE,
  DonVon1 TEXT, DonBis1 TEXT, DonArbzt DOUBLE, FreVon1 TEXT, FreBis1 TEXT, FreArbzt DOUBLE, SamArbzt DOUBLE, SonArbzt DOUBLE);
CREATE TABLE Taetigkeiten (Id INTEGER PRIMARY KEY, Kostenart INTEGER, Bezeichnung TEXT, Lohnarten TEXT, Inaktiv BOOLEAN DEFAULT 0);
CREATE TABLE Geraete (Geraetenummer TEXT PRIMARY KEY, Geraetename TEXT, Kurztext2 TEXT);
CREATE TABLE PersonalJahreswerte (iID INTEGER PRIMARY KEY, Jahreszahl INTEGER, PersonalNummer INTEGER, EBUrlaub DOUBLE,
  EBKrank DOUBLE, EBGleitzeit DOUBLE, UrlaubsAnspruch DOUBLE, UrlaubNeu DOUBLE);
-- settings of GetMobSettingsAndFormulare (Name = property) and the status texts (Allg*/Acc*)
CREATE TABLE Einstellungen (Name TEXT PRIMARY KEY, Wert TEXT);
CREATE TABLE Formulare (ID INTEGER PRIMARY KEY, FormularTyp TEXT, Bezeichnung TEXT, ItemBase64 TEXT);

-- addresses; Kontakt1Id..Kontakt3Id: their main contacts (Kontakte.KontaktId), in the slots frmAuftragNeu captions Tel., Mobil, Email
CREATE TABLE Adressen (AdrNrGes TEXT PRIMARY KEY, AdrNrA TEXT, AdrNrN INTEGER, AdressArt INTEGER, Anrede TEXT, Name TEXT,
  Vorname TEXT, Zusatz TEXT, Strasse TEXT, Ort TEXT, PLZ TEXT, Land TEXT, SperrVermerk INTEGER DEFAULT 0, Hinweis TEXT,
  InfoText TEXT, Latitude DOUBLE, Longitude DOUBLE, DatumErfasst DATETIME, Kontakt1Id INTEGER, Kontakt2Id INTEGER, Kontakt3Id INTEGER);
CREATE TABLE Kontakte (KontaktId INTEGER PRIMARY KEY, AdrNrGes TEXT, KontaktArt INTEGER, Kontakt TEXT, KontaktName TEXT,
  Bemerkung TEXT, AnsprechpartnerID INTEGER, KontaktArtTyp INTEGER);
CREATE TABLE Ansprechpartner (AnsprechpartnerID INTEGER PRIMARY KEY, AdrNrGes TEXT, Anrede INTEGER, Nachname TEXT,
  Vorname TEXT, Bemerkung TEXT);

-- orders (MontJourn): PersNr = technician it is assigned to; MOBStatus -1 = new, not yet on the device
CREATE TABLE Auftraege (MontJournID INTEGER PRIMARY KEY, MobileID INTEGER, Montageauftragsnummer TEXT, VorgangsNr TEXT,
  VorgangsArt INTEGER, Betreff TEXT, TerminId INTEGER, Termin DATETIME, TerminBis DATETIME, AdrNrGes TEXT, Name TEXT,
  Vorname TEXT, Zusatz TEXT, Strasse TEXT, PLZ TEXT, Ort TEXT, Kontakt1 TEXT, Kontakt2 TEXT, Kontakt3 TEXT, AuftrGeber TEXT,
  IntBem TEXT, Kategorie TEXT, RegieZuProjekt TEXT, AbtNr INTEGER, WAnlagenNr TEXT, Anlagenart INTEGER, Bemerkung TEXT,
  Status INTEGER, AuftrErledigt INTEGER, AuftrErledigtZusatz TEXT, AuftrAusgefArb TEXT, CreateUser TEXT, CreateDate DATETIME,
  EditUser TEXT, EditDate DATETIME, MOBStatus INTEGER DEFAULT -1, MontageauftragsART INTEGER DEFAULT 0, PlanStunden DOUBLE,
  RechAdrNrGes TEXT, RechName TEXT, RechStrasse TEXT, RechPLZ TEXT, RechOrt TEXT, ExtAuftragsNummer TEXT, Unterzeichner TEXT,
  Hauptmonteur INTEGER, Qualifikation TEXT, TerminISTVon DATETIME, TerminISTBis DATETIME, AmpelKennzeichenMobMonteur BOOLEAN,
  UnterstatusId INTEGER, InfoFuerMonteur TEXT, Geloescht BOOLEAN DEFAULT 0, Geaendert BOOLEAN DEFAULT 0);
CREATE TABLE Positionen (ID INTEGER PRIMARY KEY, MontJournID INTEGER, PosKey TEXT, PosSaNT INTEGER, PosMenge DOUBLE,
  PosEP DOUBLE, PosGP DOUBLE, PosKoArt INTEGER, PosProj TEXT, PosTitel TEXT, PosNr TEXT, PosUNr TEXT, PosSaKZ TEXT, PosArtNr TEXT,
  PosEinh TEXT, PosText1 TEXT, PosText2 TEXT, PosLText TEXT, PosDatErfas DATETIME, PosSync TEXT);
CREATE TABLE Termine (TerminID INTEGER PRIMARY KEY, MontJournID INTEGER, Art TEXT, Typ TEXT, Status TEXT, Kurzbezeichnung TEXT,
  Beschreibung TEXT, Adresse TEXT, TerminVon DATETIME, TerminBis DATETIME, Privat BOOLEAN DEFAULT 0, Createuser TEXT,
  Createdate DATETIME, Edituser TEXT, Editdate DATETIME);
CREATE TABLE TerminPers (ID INTEGER PRIMARY KEY, fkTerminId INTEGER, PersNr TEXT, PersArt INTEGER);
-- appointment moves made in the office that the technician has to take over
CREATE TABLE TerminVerschiebungen (AutoID INTEGER PRIMARY KEY, fkTerminID INTEGER, fkMontJournID INTEGER, Hauptmonteur INTEGER,
  TerminVonAlt DATETIME, TerminBisAlt DATETIME, TerminVonNeu DATETIME, TerminBisNeu DATETIME, Beschreibung TEXT,
  Createuser TEXT, Createdate DATETIME, MMSync BOOLEAN DEFAULT 0, MMSyncAm DATETIME, Edituser TEXT, ActionKey INTEGER DEFAULT 0);
CREATE TABLE Auftragslog (ID INTEGER PRIMARY KEY, fk_MontAuftragID INTEGER, Zeitpunkt DATETIME, Benutzer TEXT, LogEintrag TEXT,
  LogMOBStatusVorher INTEGER, LogMOBStatusNachher INTEGER);
CREATE TABLE Arbeitszeiten (ID INTEGER PRIMARY KEY, MontJournID INTEGER, Datum DATETIME, PersonalNr INTEGER, Name TEXT,
  StdBzwAnzahl DOUBLE, Lohnart INTEGER, Bemerkung TEXT, KTR TEXT, KST TEXT, KoArt INTEGER, Von TEXT, Bis TEXT, PosKey TEXT,
  VorgangsArt INTEGER, VorgangsNr TEXT, WAnlagenNr TEXT, Createuser TEXT, Createdate DATETIME);
-- everything a device sent back (ReturnAuftrag, SynchAuftrag, DelegiereAuftrag ...), as XML
CREATE TABLE Rueckmeldungen (ID INTEGER PRIMARY KEY, MontJournID INTEGER, Art TEXT, Benutzer TEXT, Zeitpunkt DATETIME, Xml TEXT);

-- projects, bill of quantities, Aufmass, site stock
CREATE TABLE Projekte (ProjNr TEXT PRIMARY KEY, ProjAnlage DATETIME, ProjBezeichnung TEXT, ProjAdr TEXT, RechAdr TEXT,
  KoArt TEXT, Sperrvermerk TEXT, Beginn DATETIME, FertigStellung DATETIME, AuftragStatus INTEGER, CheckDate DATETIME,
  AbtNr INTEGER, Waehrung TEXT, AuftragsNr TEXT, SachBearb TEXT, doPosition BOOLEAN DEFAULT 1, doAufmass BOOLEAN DEFAULT 1,
  doBstLager BOOLEAN DEFAULT 1, doPosMat BOOLEAN DEFAULT 1, Auftraggeber TEXT, Kategorie TEXT, Info1 TEXT, BauHrAdr TEXT);
CREATE TABLE ProjektAdressen (AdressId INTEGER PRIMARY KEY, ProjNr TEXT, AdrNrGes TEXT, Bemerkung TEXT);
CREATE TABLE ProjektInfos (ProjInfoID TEXT PRIMARY KEY, ProjNr TEXT, InfoType TEXT, Info TEXT);
CREATE TABLE ProjektPositionen (PosKey TEXT PRIMARY KEY, PosProj TEXT, PosSaNT INTEGER, PosMenge DOUBLE, PosAufmMenge DOUBLE,
  PosEP DOUBLE, PosGP DOUBLE, PosKoArt INTEGER, PosTitel TEXT, PosNr TEXT, PosUNr TEXT, PosSaKZ TEXT, PosArtNr TEXT, PosEinh TEXT,
  PosText1 TEXT, PosText2 TEXT, PosLText TEXT, PosAZt DOUBLE, PosAZtEH TEXT);
CREATE TABLE ProjektPosMat (PosMatID INTEGER PRIMARY KEY, PosKey TEXT, ArtNr TEXT, PosArt TEXT, Menge DOUBLE, MengeNetto DOUBLE,
  NettoMat DOUBLE, KoArt INTEGER, ProjNr TEXT, Einheit TEXT, SatzSZ TEXT DEFAULT '');
CREATE TABLE ProjektNachtraege (ProjNachtragID TEXT PRIMARY KEY, ProjNr TEXT, Nachtrag INTEGER, Status INTEGER, Bemerkung TEXT);
CREATE TABLE Aufmasse (ID INTEGER PRIMARY KEY, AufmassKey TEXT, ProjektNr TEXT, Nummer INTEGER, Blatt INTEGER, ZwBlatt INTEGER,
  Menge DOUBLE, Ergebnis DOUBLE, ErstDatum DATETIME, AendDatum DATETIME, Summe DOUBLE, PosKey TEXT, Zeile TEXT, PosAnzeige TEXT,
  Titel TEXT, Position TEXT, UPosition TEXT, Erlaeuterung TEXT, RechenAnsatz TEXT, Formel TEXT, Text TEXT, Kennung TEXT,
  BearbeiterErst TEXT, BearbeiterAend TEXT, fk_MontJournID INTEGER, HeaderMK TEXT DEFAULT 'A');
CREATE TABLE BstLagerBelege (ProjektBeleg TEXT PRIMARY KEY, ProjNr TEXT, BelegNr TEXT, BelegBez TEXT, BelegDatum DATETIME,
  LieferantAdr TEXT, Bezeichnung1 TEXT, Herkunft TEXT, Fremdbeleg TEXT, RegieUebergeben BOOLEAN DEFAULT 0, DatumErfasst DATETIME, UserErfasst TEXT);
CREATE TABLE BstLagerBuchungen (ID INTEGER PRIMARY KEY, ProjektBeleg TEXT, ProjNr TEXT, BelegNr TEXT, Titel TEXT, PosNr TEXT,
  UPosNr TEXT, PosKey TEXT, Katalog TEXT, ArtNr TEXT, Kurztext1 TEXT, Kurztext2 TEXT, KoArt INTEGER, MengenEinh TEXT, Menge DOUBLE,
  PreisEH INTEGER, NettoMatpEH DOUBLE, NettoPreis DOUBLE, LagerNr TEXT, Herkunft TEXT, DatumBuchung DATETIME, DatumErfasst DATETIME,
  UserErfasst TEXT, DatumAenderung DATETIME, UserAenderung TEXT, CheckDate DATETIME);

-- delivery notices of the orders (GetBestellLieferavisProjekt): one row per ordered line; VorgangsNr = the project
CREATE TABLE Lieferavise (ID INTEGER PRIMARY KEY, BestellNr TEXT, Bezeichnung TEXT, BestellAdr TEXT, LieferAdr TEXT, LieferArt TEXT,
  LieferTermin DATETIME, LieferHinweis TEXT, SachBearb TEXT, BestellFortschritt INTEGER, VorgangsNr TEXT, BestLfdNr INTEGER, ArtKat TEXT,
  ArtNr TEXT, ArtText1 TEXT, ArtText2 TEXT, PosTitel TEXT, PosNr TEXT, BestMenge DOUBLE, Einheit TEXT, Status INTEGER);

-- Regie orders
CREATE TABLE Regieauftraege (ProjNr TEXT PRIMARY KEY, ProjAnlage DATETIME, ProjBezeichnung TEXT, ProjAdr TEXT, RechAdr TEXT,
  KoArt TEXT, AbtNr INTEGER, ZuProjNr TEXT, AuftragsNr TEXT, SachBearb TEXT, Auftraggeber TEXT, Kategorie TEXT,
  AuftragStatus INTEGER, CreateUser TEXT, CreateDate DATETIME, BauHrAdr TEXT);

-- maintenance V1 and V2
CREATE TABLE Wartungsanlagen (AnlagenNr TEXT PRIMARY KEY, AnlagenAdr TEXT, EigentuemerAdr TEXT, RechnungsAdr TEXT, Bezeichnung TEXT,
  AnlagenOrt TEXT, Antritt INTEGER, InfoText TEXT, Monteur TEXT, AbteilungsNr INTEGER, Brennstoffart TEXT, ErfasstUser TEXT, ErfasstDatum DATETIME);
CREATE TABLE WartungGeraete (idWartGeraete INTEGER PRIMARY KEY, AnlagenNr TEXT, Geraetedaten TEXT, Bauteil TEXT, Hersteller TEXT,
  Type TEXT, SerienNr TEXT, Baujahr TEXT, ArtikelNummer TEXT, InfoText TEXT, GeraetDrucken BOOLEAN DEFAULT 1, Ebene INTEGER, SortIndex INTEGER);
CREATE TABLE WartungMessdaten (MDatenKey TEXT PRIMARY KEY, AnlagenNr TEXT, Datum DATETIME, Messdaten TEXT);
-- grid masks of a V1 plant (Name = AnlagenNr): Kennung 'A' device levels, 'W' measurement levels; SpaltenDef "caption;width;sort;..."
CREATE TABLE WartungGridMasken (idWartGridMasken INTEGER PRIMARY KEY, Name TEXT, Kennung TEXT, Beschreibung TEXT DEFAULT '', SpaltenDef TEXT DEFAULT '',
  ZeilenHoehe DOUBLE DEFAULT 20, Ebene INTEGER, EbeneBeschr TEXT DEFAULT '', ErfasstUser TEXT DEFAULT '', ErfasstDatum DATETIME, GeaendertUser TEXT DEFAULT '', GeaendertDatum DATETIME);
CREATE TABLE Wartungsauftraege (AuftragsNr TEXT PRIMARY KEY, AnlagenNr TEXT, AnlagenArt INTEGER DEFAULT 1, AnlageDatum DATETIME,
  Status TEXT, Betreff TEXT, TerminDatum DATETIME, Monteur TEXT, Auftraggeber TEXT, AbtNr INTEGER, HauptMonteur TEXT,
  GeaendertUser TEXT, GeaendertDatum DATETIME);
CREATE TABLE W2Anlagen (AnlagenNr TEXT PRIMARY KEY, Art INTEGER DEFAULT 0, Abteilungsnummer INTEGER, Bemerkung TEXT, Bezeichnung TEXT,
  AdresseEigentuemer TEXT, AdresseRechnung TEXT, AdresseAnlage TEXT, ErfasstDatum DATETIME, ErfasstUser TEXT, InfoText TEXT, Monteur TEXT,
  Rufname TEXT DEFAULT '', AnlagenOrt TEXT DEFAULT '', fkGruppenanlage TEXT DEFAULT '', NaechsterEinsatzInfos TEXT DEFAULT '',
  NaechsterEinsatzAusfuehrenBei INTEGER DEFAULT -1, Zusatzartikel TEXT DEFAULT '', GeaendertUser TEXT, GeaendertDatum DATETIME);
-- V2 plant details: device levels and groups, logbook and its kinds, maintenance intervals and their devices,
-- plant field changes sent by devices (W2AnlagenUPDATEs of an order)
CREATE TABLE W2GeraeteEbenen (Id INTEGER PRIMARY KEY, fkAnlagenNr TEXT, Bezeichnung TEXT);
CREATE TABLE W2GeraeteGruppen (Id INTEGER PRIMARY KEY, fkAnlagenNr TEXT, fkEbeneId INTEGER, Bezeichnung TEXT);
CREATE TABLE W2LogbuchArten (Id INTEGER PRIMARY KEY, Art TEXT);
CREATE TABLE W2Logbuch (Id INTEGER PRIMARY KEY, fkAnlagenNr TEXT, Anlagenart INTEGER, fkLogbuchArt INTEGER, Datum DATETIME, Benutzer TEXT,
  Beschreibung TEXT, Herkunft TEXT DEFAULT '', HerkunftId TEXT DEFAULT '', ErfasstUser TEXT, ErfasstDatum DATETIME);
CREATE TABLE W2Intervalle (Id INTEGER PRIMARY KEY, fkAnlagenNr TEXT, fkVertragsId INTEGER DEFAULT 0, MonatKW INTEGER, WartungsJahr INTEGER,
  Interval INTEGER, IntervallArt INTEGER, InfoText TEXT, Selekt TEXT DEFAULT '', fkGruppeId INTEGER DEFAULT -1, fkEbeneId INTEGER DEFAULT -1,
  Kategorie TEXT, HauptMonteur TEXT, PlanStunden REAL, Qualifikation TEXT DEFAULT '', NaechsteWartungFaelligAm DATETIME, InfoFuerMonteur TEXT DEFAULT '');
CREATE TABLE W2IntervalleGeraete (Id INTEGER PRIMARY KEY, fkIntervallId INTEGER, fkGeraeteId INTEGER);
CREATE TABLE W2AnlagenUpdates (GUID TEXT PRIMARY KEY, AnlagenNr TEXT, Montageauftragsnummer TEXT, FieldId INTEGER, FieldName TEXT, FieldVal TEXT,
  FieldParam1 TEXT, FieldParam2 TEXT, FieldParam3 INTEGER, FieldParam4 BOOLEAN, FieldParam5 REAL, GeaendertVon TEXT, GeaendertAm DATETIME);
CREATE TABLE W2Geraete (GeraeteId INTEGER PRIMARY KEY, AnlagenNr TEXT, Bauteil TEXT, fkGruppeId INTEGER, fkEbeneId INTEGER,
  Hersteller TEXT, Typ TEXT, Leistung TEXT, Baujahr INTEGER, Seriennummer TEXT, Drucken BOOLEAN DEFAULT 1, Info TEXT, Menge INTEGER DEFAULT 1);
CREATE TABLE W2MessdatenArten (Id INTEGER PRIMARY KEY, Art TEXT, MesswertTyp01 TEXT, MesswertTyp02 TEXT, MesswertTyp03 TEXT);
CREATE TABLE W2Messdaten (Id INTEGER PRIMARY KEY, fkAnlagenNr TEXT, Art TEXT, Datum DATETIME, Benutzer TEXT, Beschreibung TEXT,
  MesswertTyp01 TEXT, Messwert01 TEXT, MesswertTyp02 TEXT, Messwert02 TEXT, MesswertTyp03 TEXT, Messwert03 TEXT);

-- stock
CREATE TABLE Lagerorte (ID INTEGER PRIMARY KEY, Lagername TEXT, TeilEinheiten BOOLEAN DEFAULT 0, AngelegtAm DATETIME,
  AngelegtDurch TEXT, Besitzer INTEGER, PfadKomplett TEXT);
CREATE TABLE LagerArtikel (LagerNr TEXT PRIMARY KEY, Kurztext1 TEXT, Kurztext2 TEXT, MengenEH TEXT, KoArt INTEGER,
  MinBestand DOUBLE, MaxBestand DOUBLE, Infotext TEXT, DPreis DOUBLE, UseSerienNrVerw INTEGER DEFAULT 0, ZustandMK INTEGER DEFAULT 0);
CREATE TABLE LagerBestaende (ID INTEGER PRIMARY KEY, LagerortID INTEGER, LagerNr TEXT, TE INTEGER DEFAULT 0, LagerBestand DOUBLE,
  InventurBestand DOUBLE, BewertPreis DOUBLE, DateLastIn DATETIME, DateLastOut DATETIME, InventurDatum DATETIME);
CREATE TABLE Referenzen (Nummer TEXT, LinkId INTEGER, Typ INTEGER);
CREATE TABLE Buchungsautomat (ID INTEGER PRIMARY KEY, BAXML TEXT, BAErstelltAm DATETIME, BAErstelltVon TEXT, BAHerkunft INTEGER,
  BAVerarbeitungsStatus INTEGER, BAVerarbeitetErfolg BOOLEAN, BAVerarbeitetErfolgHinweis TEXT, BAVerarbeitetErfolgLog TEXT);

-- material requests
CREATE TABLE Bedarfsmeldungen (BedarfsmeldungID INTEGER PRIMARY KEY, MobileID INTEGER, Nummer TEXT, Bemerkung TEXT, Hinweis TEXT,
  ErstelltVon TEXT, ErstelltAm DATETIME, Status INTEGER, VorgangsArt INTEGER, VorgangsNr TEXT, WAnlagenNr TEXT, Liefertermin TEXT,
  AbtNr INTEGER, Herkunft INTEGER, GemeldetAm DATETIME, GemeldetVon TEXT, Kategorie TEXT, Bestaetigt BOOLEAN DEFAULT 0,
  GeändertVon TEXT, GeändertAm DATETIME, Sachbearbeiter TEXT, LieferTerminInfo TEXT, LieferAdresse TEXT, KommissionsAdresse TEXT,
  Ansprechpartner TEXT, GeprueftAm DATETIME, GeprueftVon TEXT, AbschlussArt INTEGER);
CREATE TABLE Bedarfspositionen (ID INTEGER PRIMARY KEY, fk_IDBedarfsmeldung INTEGER, Katalog TEXT, ArtNr TEXT, Kurztext1 TEXT,
  Kurztext2 TEXT, EP DOUBLE, EH TEXT, Bedarf DOUBLE, BestMenge DOUBLE, Lagerentnahme DOUBLE, VorgangsArt INTEGER, VorgangsNr TEXT, LVPos TEXT,
  Langtext TEXT, Rohstoff DOUBLE, PreisEH INTEGER, BestKatalog TEXT, BestArtNr TEXT, Lieferant TEXT, Art TEXT, Direkt BOOLEAN, WAnlagenNr TEXT,
  Liefertermin TEXT, BestellKEY TEXT, Uebergeben BOOLEAN, KA INTEGER, ZuschlagSatz TEXT, BruttoPreis DOUBLE, ZInfo TEXT, LieferTerminInfo TEXT,
  Ansprechpartner TEXT, PositionsTyp INTEGER, Rabatt1 DOUBLE, RabattMemo1 TEXT, Rabatt2 DOUBLE, RabattMemo2 TEXT, Rabatt3 DOUBLE, RabattMemo3 TEXT,
  IDPSPositionen TEXT, OrderIndex INTEGER, Herkunft INTEGER, IDBstLagerBuchungUebergeben INTEGER, PosKeyUebergeben TEXT, VorgangsArtUebergeben INTEGER,
  fi_BestellStatus INTEGER);

-- catalogues (list and content as the LAN data service / QueryDBSelectForDataSet read it)
CREATE TABLE Kataloge (LNr INTEGER PRIMARY KEY, Ordnungszahl INTEGER, DatName TEXT, Pfad TEXT, KatZ TEXT, KatB TEXT, KatAdr TEXT,
  EditUser TEXT, EditDate DATETIME, OCI INTEGER DEFAULT 0, KatalogGruppe TEXT, OCIKDNummer TEXT, OCIUSERName TEXT, OCIPasswort TEXT,
  OCIKennung TEXT);
-- wholesaler shop requests (IDS): RequestId, its password, the catalogue (wholesaler) and the basket sent back
CREATE TABLE IdsAnfragen (RequestId INTEGER PRIMARY KEY, Passwort TEXT, KatalogLNr INTEGER, Kundennummer TEXT, Benutzer TEXT,
  Suchbegriff TEXT, Erstellt DATETIME, Rueckgabe DATETIME, Warenkorb TEXT);
-- as the device's article file (Databases/ARTMOB01A.sql): ARTSATZA the article, ARTSATZB its prices (one row per
-- article, joined by Schluessel), LANGTEXT keyed <KatZ>T<ARTSATZA.LangtextNr>
CREATE TABLE ARTSATZA (Schluessel TEXT PRIMARY KEY, Bereich TEXT, Artikelnummer TEXT, Kurztext1 TEXT, Kurztext2 TEXT, Mengeneinheit TEXT,
  Warengruppe TEXT, LangtextNr TEXT, EANNr TEXT);
CREATE TABLE ARTSATZB (Schluessel TEXT PRIMARY KEY, NettoPreis DOUBLE, BruttoPreis DOUBLE, Preiseinheit INTEGER DEFAULT 1, Kostenart INTEGER,
  Mwst INTEGER, Rabattgruppe TEXT);
CREATE TABLE LANGTEXT (LangtextNr TEXT PRIMARY KEY, Langtext TEXT);
CREATE TABLE ArtVerzeichnisStruktur (IDVz INTEGER PRIMARY KEY, ParentID INTEGER, Bezeichnung TEXT, KatalogBezug TEXT);
CREATE TABLE ArtVerzeichnisDetails (IDDetails INTEGER PRIMARY KEY, fkIDVz INTEGER, Bezugsnummer TEXT, BezugsArt INTEGER, BezugsKatalog TEXT, Beschreibung TEXT);

-- text blocks
CREATE TABLE KategorienVerzeichnisStrukturTextbausteine (IDVz INTEGER PRIMARY KEY, ParentID INTEGER, KategorieKey TEXT, KategorieKeyGes TEXT,
  KategorieBez TEXT, BenutzerID TEXT);
CREATE TABLE Textbausteine (TextKey TEXT PRIMARY KEY, Beschreibung TEXT, Text TEXT, Kennung TEXT, BenutzerID TEXT, Vorgangsart INTEGER,
  fkIDVz INTEGER, CreateUser TEXT, CreateDate DATETIME, EditUser TEXT, EditDate DATETIME);

-- pinboards (BuBo)
CREATE TABLE BuBos (ID TEXT PRIMARY KEY, Firmen_ID TEXT, VorgangsArt INTEGER, VorgangsNr TEXT, Bezeichnung TEXT, AdrNrGes TEXT,
  ErstelltAm DATETIME, ErstelltVon TEXT, ErstelltVonKZ TEXT);
CREATE TABLE BuBoUserAbos (ID TEXT PRIMARY KEY, fk_BuBoID TEXT, Firmen_ID TEXT, UserName TEXT, UserKZ TEXT, UserNotification INTEGER,
  UserNotificationEmail TEXT, ErstelltAm DATETIME, ErstelltVon TEXT, ErstelltVonKZ TEXT, GeaendertAm DATETIME, GeaendertVon TEXT);
CREATE TABLE BuBoEintraege (ID TEXT PRIMARY KEY, fk_BuBoID TEXT, Firmen_ID TEXT, Type INTEGER DEFAULT 0, NachrichtenText TEXT,
  FileName TEXT DEFAULT '', ErstelltAm DATETIME, ErstelltVon TEXT, ErstelltVonKZ TEXT);

-- devices (GUMV)
CREATE TABLE GumvGruppen (Geraetegruppeid INTEGER PRIMARY KEY, Geraetegruppe TEXT, Rechte TEXT, RechtEffektiv INTEGER DEFAULT 1);
CREATE TABLE GumvGeraete (Geraetenummer TEXT PRIMARY KEY, Geraetename TEXT, Kurztext2 TEXT, Anschaffungsdatum DATETIME,
  Prueftermin DATETIME, Seriennummer TEXT, Zustand INTEGER, Geraetegruppe INTEGER, Infotext TEXT, AusgOrt INTEGER,
  AusgMitarbeiter TEXT, AusgLagerort TEXT, AusgDatum DATETIME, Hersteller TEXT, Typ TEXT, Kategorie TEXT, Lagerort TEXT,
  Ausgemustert BOOLEAN DEFAULT 0, Edituser TEXT, Editdate DATETIME, AusgPersNr INTEGER DEFAULT 0, inReparatur BOOLEAN DEFAULT 0,
  Termin1 DATETIME, Termin2 DATETIME, Termin3 DATETIME, Termin4 DATETIME, Termin5 DATETIME,
  TerminText1 TEXT, TerminText2 TEXT, TerminText3 TEXT, TerminText4 TEXT, TerminText5 TEXT);
