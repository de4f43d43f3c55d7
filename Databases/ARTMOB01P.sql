-- Schema of ARTMOB01P.mdb (was a Jet/Access file), made into an SQLite file by Databases.targets.
-- Tables and columns as the code uses them; Jet type names (TEXT(n), LONGTEXT = memo, YESNO, DATETIME,
-- DOUBLE, CURRENCY) so that the OleDb stand-in hands out Jet's types.
-- Template of a catalogue's picture file (PfadP); the code only copies it, so it holds no table.
PRAGMA journal_mode=WAL;

