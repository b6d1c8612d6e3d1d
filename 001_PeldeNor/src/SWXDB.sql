-- Tables of the backup-job wizard's (Form7) database SWXDB.dbf beside PeldeNor.exe.
-- Made with: sqlite3 SWXDB.dbf < SWXDB.sql
CREATE TABLE tabelle_auswahl_dateien (pfad nvarchar(4000), aktiv nvarchar(10));
CREATE TABLE tabelle_zeitraeume (schluessel nvarchar(100), wert nvarchar(4000));
CREATE TABLE tabelle_auswahl_dateien2 (pfad nvarchar(4000));
CREATE TABLE TabelleDateien (pfad nvarchar(4000));
CREATE TABLE TabelleOrdner (pfad nvarchar(4000));
CREATE TABLE TabelleAbweichendeVerbindung (verbindung nvarchar(4000));
