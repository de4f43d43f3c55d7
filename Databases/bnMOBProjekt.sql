-- Schema of bnMOBProjekt.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE Projekt (
  AbtNr INTEGER,
  ArchAdr TEXT(255),
  Auftraggeber TEXT(255),
  AuftragsNr TEXT(255),
  AuftragStatus INTEGER,
  BauHrAdr TEXT(255),
  Beginn DATETIME,
  CheckDate DATETIME,
  CheckOut INTEGER,
  Daten TEXT(255),
  doAufmass YESNO,
  doBstLager YESNO,
  doPosition YESNO,
  doPosMat YESNO,
  eCheck TEXT(255),
  FertigStellung DATETIME,
  FestPreis YESNO,
  FestPreisLohn DOUBLE,
  FestPreisMaterial DOUBLE,
  Info1 TEXT(255),
  Info2 TEXT(255),
  Info3 TEXT(255),
  Kategorie TEXT(255),
  KoArt INTEGER,
  LohnVorg TEXT(255),
  MittelLohn TEXT(255),
  ProjAdr TEXT(255),
  ProjAnlage DATETIME,
  ProjBezeichnung TEXT(255),
  ProjNr TEXT(255),
  RechAdr TEXT(255),
  RohstPr TEXT(255),
  SachBearb TEXT(255),
  Sperrvermerk TEXT(255),
  SubProjekt YESNO,
  VerarbVoreinst TEXT(255),
  Waehrung TEXT(255)
);

CREATE TABLE ProjektAustauschinfo (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ProjNr TEXT(15),
  SyncArchiv DATETIME,
  SyncAustauschDB DATETIME,
  SyncKopfdaten DATETIME
);

CREATE TABLE ProjektAdressen (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  AdressId INTEGER,
  AdrNrGes TEXT(24),
  Bemerkung TEXT(255),
  ProjNr TEXT(15)
);
