-- Schema of bnMOBArtikelstatistik.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE Artikelaufzeichnung (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Artikelnummer TEXT(255),
  Bereich TEXT(255),
  MontageauftragsART INTEGER,
  Montageauftragsnummer TEXT(255),
  VorgangsArt INTEGER,
  VorgangsNr TEXT(255),
  Zeitpunkt DATETIME
);
