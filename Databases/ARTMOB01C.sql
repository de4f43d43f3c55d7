-- Schema of ARTMOB01C.mdx (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
-- Template of a catalogue's long-text file (PfadC); the code only copies it.
PRAGMA journal_mode=WAL;

CREATE TABLE LANGTEXT (
  Langtext TEXT(255),
  LangtextNr TEXT(255)
);
