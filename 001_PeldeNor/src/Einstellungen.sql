-- Tables of the restore wizard's settings page (SettingsPanel) database Einstellungen.sdf beside PeldeNor.exe.
-- Made with: sqlite3 Einstellungen.sdf < Einstellungen.sql
CREATE TABLE Ftpname (ftpname nvarchar(4000));
