-- Tables of the backup-job wizard's (Form7) settings swxtemp.dbf beside PeldeNor.exe.
-- Made with: sqlite3 swxtemp.dbf < swxtemp.sql
CREATE TABLE Einstellungen_Allgemein (schluessel nvarchar(100), wert nvarchar(4000));
