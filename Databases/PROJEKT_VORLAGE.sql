-- Schema of PROJEKT_VORLAGE.mdx (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
-- Template of a project database; clsFunctions copies it to <ProjNr>.mdb.
PRAGMA journal_mode=WAL;

CREATE TABLE Aufmass (
  AufmassKey TEXT(255),
  Blatt INTEGER,
  Ergebnis DOUBLE,
  Erlaeuterung TEXT(255),
  Erläuterungen TEXT(255),
  HeaderMK TEXT(255),
  LText TEXT(255),
  Nummer INTEGER,
  PosKey TEXT(255),
  ProjektNr TEXT(255),
  TextNr TEXT(255),
  ZwBlatt INTEGER
);

CREATE TABLE BstLagerBeleg (
  BelegBez TEXT(255),
  BelegDatum DATETIME,
  BelegNr TEXT(255),
  Bezeichnung1 TEXT(255),
  Bezeichnung2 TEXT(255),
  Bezeichnung3 TEXT(255),
  Bezeichnung4 TEXT(255),
  Bezeichnung5 TEXT(255),
  Bezeichnung6 TEXT(255),
  BezugsNr TEXT(255),
  DatumAenderung DATETIME,
  DatumErfasst DATETIME,
  Fremdbeleg TEXT(255),
  Herkunft TEXT(255),
  LieferantAdr TEXT(255),
  ProjektBeleg TEXT(255),
  ProjNr TEXT(255),
  RegieUebergeben YESNO,
  UserAenderung TEXT(255),
  UserErfasst TEXT(255)
);

CREATE TABLE BstLagerBuchung (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ArtNr TEXT(255),
  BelegNr TEXT(255),
  BemerkungIntern TEXT(255),
  BruttoPrs CURRENCY,
  CheckDate DATETIME,
  DatumAenderung DATETIME,
  DatumErfasst DATETIME,
  FremdbelegBstlg TEXT(255),
  Herkunft TEXT(255),
  HerkunftPosKey TEXT(255),
  Katalog TEXT(255),
  KoArt INTEGER,
  Kurztext1 TEXT(255),
  Kurztext2 TEXT(255),
  LagerNr TEXT(255),
  Menge TEXT(255),
  MengenEinh TEXT(255),
  NettoMat CURRENCY,
  NettoMatpEH CURRENCY,
  NettoPreis CURRENCY,
  NettoRohst CURRENCY,
  NettoRohstpEH CURRENCY,
  PosBebuchLagerOrt TEXT(255),
  PosKey TEXT(255),
  PosNr TEXT(255),
  PreisEH INTEGER,
  ProjektBeleg TEXT(255),
  ProjNr TEXT(255),
  SerienNrGUID TEXT(255),
  Titel TEXT(255),
  UPosNr TEXT(255),
  UserAenderung TEXT(255),
  UserErfasst TEXT(255)
);

CREATE TABLE PosMat (
  PosKey TEXT(255),
  ProjNr TEXT(255)
);

CREATE TABLE Positionen (
  BruttoByIncl CURRENCY,
  CheckDate DATETIME,
  DelNotiz CURRENCY,
  LtDrucken YESNO,
  LvSeite INTEGER,
  PosArtNr TEXT(255),
  PosAufmMenge CURRENCY,
  PosAZt CURRENCY,
  PosAZtB CURRENCY,
  PosAZtBNetto CURRENCY,
  PosAZtEH TEXT(255),
  PosAZtW CURRENCY,
  PosAZtWNetto CURRENCY,
  PosBrutto CURRENCY,
  PosDatAend DATETIME,
  PosDatErfas DATETIME,
  PosDatKalk DATETIME,
  PosEinh TEXT(255),
  PosEP CURRENCY,
  PosGP CURRENCY,
  PosInfo TEXT(255),
  PosKalkMerk TEXT(255),
  PosKey TEXT(255),
  PosKoArt INTEGER,
  PosLohn CURRENCY,
  PosLohnB CURRENCY,
  PosLohnM CURRENCY,
  PosLohnW CURRENCY,
  PosLText TEXT(255),
  PosMat CURRENCY,
  PosMatM CURRENCY,
  PosMatZ CURRENCY,
  PosMenge CURRENCY,
  PosMwst CURRENCY,
  PosNachlass CURRENCY,
  PosNMat CURRENCY,
  PosNMatM CURRENCY,
  PosNMatZ CURRENCY,
  PosNr TEXT(255),
  PosNZub CURRENCY,
  PosNZubM CURRENCY,
  PosNZubZ CURRENCY,
  PosPEinh CURRENCY,
  PosProj TEXT(255),
  PosSaKZ TEXT(255),
  PosSaNT INTEGER,
  PosSaSZ TEXT(255),
  PosTexKZ TEXT(255),
  PosText1 TEXT(255),
  PosText2 TEXT(255),
  PosTitel TEXT(255),
  PosUNr TEXT(255),
  PosVerarb TEXT(255),
  PosVK1 CURRENCY,
  PosVK2 CURRENCY,
  PosVK3 CURRENCY,
  PosVonAend TEXT(255),
  PosVonErfas TEXT(255),
  PosZsKZ TEXT(255),
  PosZTab TEXT(255),
  PosZub CURRENCY,
  PosZubM CURRENCY,
  PosZubZ CURRENCY,
  UPosDrucken YESNO
);

CREATE TABLE ProjektAdressen (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  AdressId INTEGER,
  AdrNrGes TEXT(24),
  Bemerkung TEXT(255),
  ProjNr TEXT(15)
);

CREATE TABLE ProjektInfo (
  InfoType TEXT(255),
  ProjNr TEXT(255)
);

CREATE TABLE ProjektNachtrag (
  Nachtrag INTEGER,
  ProjNr TEXT(255)
);
