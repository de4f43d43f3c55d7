-- Schema of bribeLix.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE ArtVerzeichnisDetails (
  Beschreibung TEXT(255),
  BezugsArt INTEGER,
  BezugsKatalog TEXT(255),
  Bezugsnummer TEXT(255),
  fkIDVz INTEGER,
  IDDetails INTEGER
);

CREATE TABLE ArtVerzeichnisStruktur (
  Bezeichnung TEXT(255),
  IDVz INTEGER,
  KatalogBezug TEXT(255),
  ParentID INTEGER
);

CREATE TABLE Base64Items (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Art TEXT(255),
  CreateDate DATETIME,
  CreateUser TEXT(255),
  ItemBase64 TEXT(255),
  ItemBeschreibung TEXT(255),
  ItemDateidatum DATETIME,
  ItemDateiname TEXT(255),
  ItemEndung TEXT(255),
  ItemGroesse INTEGER,
  ItemInkBase64 TEXT(255)
);

CREATE TABLE GrdFelde (
  GrdInhalt TEXT(255),
  GrdNummer TEXT(255) COLLATE NOCASE PRIMARY KEY -- Jet compares text regardless of case; keys are stored upper-cased, looked up as written
);

CREATE TABLE IxvilinUser (
  Adresse TEXT(24),
  Login DATETIME,
  LoginInfo TEXT(255),
  Logout DATETIME,
  MemberIn TEXT(50),
  UserID TEXT(8) PRIMARY KEY,
  UserName TEXT(50),
  UserPW TEXT(10),
  UserRights LONGTEXT
);

CREATE TABLE Kataloge (
  Adresse TEXT(255),
  AktualisierungDatum DATETIME,
  AktualisierungUser TEXT(255),
  Kataloggruppe TEXT(255),
  KatB TEXT(255),
  KatZ TEXT(255),
  OCI YESNO,
  OCIBenutzer TEXT(255),
  OCIKdNr TEXT(255),
  OCIKennung TEXT(250),
  OCIParameter TEXT(255),
  OCIPasswort TEXT(255),
  PfadA TEXT(255),
  PfadB TEXT(255),
  PfadC TEXT(255),
  PfadP TEXT(255)
);

CREATE TABLE Lohnarten (
  Beschriftung TEXT(255),
  BewertungsFaktor DOUBLE,
  FixBetrag CURRENCY,
  Inaktiv YESNO,
  LohnArt INTEGER,
  Unproduktiv YESNO,
  VerarbBez TEXT(255),
  VerarbMerker INTEGER
);

CREATE TABLE Personal (
  AdrKuerzel TEXT(255),
  BenutzerID TEXT(255),
  mobDeviceID TEXT(30),
  MobMonteurLager TEXT(50),
  Name TEXT(255),
  PersArtikelNr TEXT(255),
  PersonalNr INTEGER
);

CREATE TABLE User (
  Adresse TEXT(255),
  MemberIn TEXT(255),
  User TEXT(255),
  UserID TEXT(255),
  UserName TEXT(255),
  UserRights TEXT(255)
);
