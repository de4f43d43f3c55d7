-- Schema of bnMOBWartung.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE WartAnlagen (
  AbteilungsNr INTEGER,
  AnlagenAdr TEXT(255),
  AnlagenNr TEXT(255),
  AnlagenOrt TEXT(255),
  Antritt INTEGER,
  Bemerkungen TEXT(255),
  BenutzerFeld1 TEXT(255),
  BenutzerFeld10 TEXT(255),
  BenutzerFeld2 TEXT(255),
  BenutzerFeld3 TEXT(255),
  BenutzerFeld4 TEXT(255),
  BenutzerFeld5 TEXT(255),
  BenutzerFeld6 TEXT(255),
  BenutzerFeld7 TEXT(255),
  BenutzerFeld8 TEXT(255),
  BenutzerFeld9 TEXT(255),
  Bezeichnung TEXT(255),
  Brennstoffart TEXT(255),
  EigentuemerAdr TEXT(255),
  ErfasstDatum DATETIME,
  ErfasstUser TEXT(255),
  GeaendertDatum DATETIME,
  GeaendertUser TEXT(255),
  HausmeisterAdr TEXT(255),
  HausverwalterAdr TEXT(255),
  InfoText TEXT(255),
  MieterAdr TEXT(255),
  Monteur TEXT(255),
  PaechterAdr TEXT(255),
  RechnungsAdr TEXT(255),
  Selekt TEXT(255),
  TextNr2Abrech TEXT(255)
);

CREATE TABLE WartAntritt (
  Beschreibung TEXT(255),
  Farbe INTEGER,
  Kennziffer INTEGER
);

CREATE TABLE WartAuftraege (
  AbtNr INTEGER,
  AngelegtMK INTEGER,
  AnlageDatum DATETIME,
  AnlagenNr TEXT(255),
  Auftraggeber TEXT(255),
  AuftragsNr TEXT(255),
  Betreff TEXT(255),
  CheckDate DATETIME,
  DruckeVertrPausch YESNO,
  Ebene INTEGER,
  ErfasstDatum DATETIME,
  ErfasstUser TEXT(255),
  extAuftragsNr TEXT(255),
  fkMontStrgTermine INTEGER,
  GeaendertDatum DATETIME,
  GeaendertUser TEXT(255),
  HauptMonteur TEXT(255),
  Info1 TEXT(255),
  Info2 TEXT(255),
  Info3 TEXT(255),
  Kategorie TEXT(255),
  KoArt INTEGER,
  Kondition INTEGER,
  LohnVorg TEXT(255),
  MittelLohn TEXT(255),
  Monteur TEXT(255),
  ProjAdr TEXT(255),
  RohstPr TEXT(255),
  SachBearb TEXT(255),
  Status INTEGER,
  TerminDatum DATETIME,
  TerminText TEXT(255),
  TerminUhrZeit DATETIME,
  VerarbVoreinst TEXT(255)
);

CREATE TABLE WartGeraete (
  AnlagenNr TEXT(255),
  ArtikelNummer TEXT(255),
  Baujahr INTEGER,
  Bauteil TEXT(255),
  Ebene INTEGER,
  GeraetDrucken YESNO,
  Geraetedaten TEXT(255),
  Hersteller TEXT(255),
  idWartGeraete INTEGER,
  InfoText TEXT(255),
  SerienNr TEXT(255),
  SortIndex INTEGER,
  TextNr TEXT(255),
  Type TEXT(255)
);

CREATE TABLE WartGeraeteINSERT (
  AnlagenNr TEXT(255),
  ArtikelNummer TEXT(255),
  Baujahr INTEGER,
  Bauteil TEXT(255),
  Ebene INTEGER,
  GeraetDrucken YESNO,
  Geraetedaten TEXT(255),
  Hersteller TEXT(255),
  idWartGeraete INTEGER PRIMARY KEY AUTOINCREMENT,
  InfoText TEXT(255),
  Montageauftragsnummer TEXT(255),
  SerienNr TEXT(255),
  SortIndex INTEGER,
  TextNr TEXT(255),
  Type TEXT(255)
);

CREATE TABLE WartGeraeteUPDATE (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  AnlagenNr TEXT(255),
  ArtikelNummer TEXT(255),
  Baujahr INTEGER,
  Bauteil TEXT(255),
  Ebene INTEGER,
  GeraetDrucken YESNO,
  Geraetedaten TEXT(255),
  Hersteller TEXT(255),
  idWartGeraete INTEGER,
  InfoText TEXT(255),
  Montageauftragsnummer TEXT(255),
  SerienNr TEXT(255),
  SortIndex INTEGER,
  TextNr TEXT(255),
  Type TEXT(255),
  UpdateUser TEXT(255),
  UpdateZeitpunkt DATETIME
);

CREATE TABLE WartGridMasken (
  Beschreibung TEXT(255),
  Ebene INTEGER,
  EbeneBeschr TEXT(255),
  ErfasstDatum DATETIME,
  ErfasstUser TEXT(255),
  GeaendertDatum DATETIME,
  GeaendertUser TEXT(255),
  idWartGridMasken INTEGER,
  Kennung TEXT(255),
  Name TEXT(255),
  SpaltenDef TEXT(255),
  ZeilenHoehe TEXT(255)
);

CREATE TABLE WartMessdaten (
  AnlagenNr TEXT(255),
  Datum DATETIME,
  MDatenKey TEXT(255),
  Messdaten TEXT(255)
);

CREATE TABLE WartMessdatenINSERT (
  AnlagenNr TEXT(255),
  Datum DATETIME,
  MDatenKey TEXT(255),
  Messdaten TEXT(255),
  Montageauftragsnummer TEXT(255)
);

CREATE TABLE WartVertraege (
  AbteilungsNr INTEGER,
  AnlageHptVertrag TEXT(255),
  AnlagenNr TEXT(255),
  Beginn DATETIME,
  Betrag DOUBLE,
  BetragZuvor TEXT(255),
  Bezeichnung TEXT(255),
  DatLetztePrAend DATETIME,
  DatPreisErhoehung DATETIME,
  Datum DATETIME,
  Ende DATETIME,
  ErfasstDatum DATETIME,
  ErfasstUser TEXT(255),
  Erhoehung TEXT(255),
  ErhoehungsArt INTEGER,
  GeaendertDatum DATETIME,
  GeaendertUser TEXT(255),
  Info1 TEXT(255),
  Info2 TEXT(255),
  Info3 TEXT(255),
  IntervalErhoehung INTEGER,
  KalkStunden TEXT(255),
  Kondition INTEGER,
  KuendDatum DATETIME,
  KuendigungsGrund TEXT(255),
  LetzteRechnung DATETIME,
  LetzterLeistungsMonat DATETIME,
  Nummer INTEGER,
  Rechnungsmonat INTEGER,
  Rechnungszyklus INTEGER,
  RechTextNr TEXT(255),
  Selekt TEXT(255),
  VertragGedrucktAm DATETIME,
  VertragZurueck TEXT(255),
  WartungInclMaterial YESNO,
  WartungInclMontage YESNO,
  Wiedervorlage DATETIME
);
