-- Schema of bnMOBLager.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE Referenzen (
  LinkId INTEGER,
  Nummer TEXT(255),
  Typ INTEGER
);

CREATE TABLE hptl_Lagerorte (
  ID INTEGER PRIMARY KEY,
  AngelegtAm DATETIME,
  AngelegtDurch TEXT(255),
  Besitzer INTEGER,
  GeaendertAm DATETIME,
  GeaendertDurch TEXT(255),
  Lagername TEXT(255),
  PfadKomplett TEXT(255),
  TeilEinheiten YESNO
);

CREATE TABLE hptl_LagerArtikelQuantifikation (
  ID INTEGER PRIMARY KEY,
  BewertPreis DOUBLE,
  BuchWert DOUBLE,
  DateLastIn DATETIME,
  DateLastOut DATETIME,
  Info1 TEXT(255),
  Info2 TEXT(255),
  Info3 TEXT(255),
  InventurBestand DOUBLE,
  InventurBestandStichtag DOUBLE,
  InventurDatum DATETIME,
  LagerBestand DOUBLE,
  LagerNr TEXT(255),
  LagerOrtID INTEGER,
  TE INTEGER
);

CREATE TABLE hptl_LagerArtikelQualifikation (
  AdresseGH TEXT(255),
  AngelegtAm DATETIME,
  AngelegtDurch TEXT(255),
  DPreis DOUBLE,
  GeaendertAm DATETIME,
  GeaendertDurch TEXT(255),
  Infotext TEXT(255),
  KoArt INTEGER,
  Kurztext1 TEXT(255),
  Kurztext2 TEXT(255),
  LagerHinweis TEXT(255),
  LagerNr TEXT(255),
  MaxBestand DOUBLE,
  MengenEH TEXT(255),
  MinBestand DOUBLE,
  OptBestellmenge DOUBLE,
  UseSerienNrVerw INTEGER,
  ZustandMK INTEGER
);

CREATE TABLE hptl_LagerBestand (
  ID INTEGER PRIMARY KEY,
  LagerID INTEGER,
  LagerNr TEXT(255),
  MaxBestand DOUBLE,
  MinBestand DOUBLE
);

CREATE TABLE hptl_LagerGewichtRohstoffe (
  Gewicht DOUBLE,
  LagerNr TEXT(255),
  RohstGewichtID TEXT(255),
  Rohstoff TEXT(255)
);

CREATE TABLE hptl_Lager2GH (
  GHNr TEXT(255),
  LagerNr TEXT(255),
  SortID INTEGER
);
