-- Schema of bnMOBTermine.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE MontStrgPers (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  fkTerminID INTEGER,
  PersArt INTEGER,
  PersNr TEXT(255)
);

CREATE TABLE MontStrgTermine (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Adresse TEXT(255),
  Art TEXT(255),
  Beschreibung TEXT(255),
  BStatus INTEGER,
  BTyp INTEGER,
  Createdate DATETIME,
  Createuser TEXT(255),
  Editdate DATETIME,
  Edituser TEXT(255),
  fkTerminID INTEGER,
  InternExtern YESNO,
  Kurzbezeichnung TEXT(255),
  PersArt INTEGER,
  PersNr TEXT(255),
  Private TEXT(255),
  Status INTEGER,
  TerminArt TEXT(255),
  TerminBis DATETIME,
  TerminDauertermin TEXT(255),
  TerminID INTEGER,
  TerminSerieID INTEGER,
  TerminVon DATETIME,
  Typ TEXT(255),
  TypNr TEXT(255),
  WartMK INTEGER,
  WartTerminNr TEXT(255),
  WV YESNO,
  WVDatum DATETIME
);
