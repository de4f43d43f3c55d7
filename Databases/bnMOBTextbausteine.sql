-- Schema of bnMOBTextbausteine.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
PRAGMA journal_mode=WAL;

CREATE TABLE Textbausteine (
  BenutzerID TEXT(255),
  Beschreibung TEXT(255),
  CreateDate DATETIME,
  CreateUser TEXT(255),
  EditDate DATETIME,
  EditUser TEXT(255),
  fkIDVz INTEGER,
  Kennung TEXT(255),
  Schreiben TEXT(255),
  Text TEXT(255),
  TextInhalt TEXT(255),
  TextKey TEXT(255),
  Vorgangsart INTEGER
);

CREATE TABLE TextbausteineVerzeichnis (
  BenutzerID TEXT(255),
  IDVz INTEGER,
  KategorieBez TEXT(255),
  KategorieKey TEXT(255),
  KategorieKeyGes TEXT(255),
  ParentID INTEGER
);
