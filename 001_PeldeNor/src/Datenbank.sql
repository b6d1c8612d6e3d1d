-- Tables of the restore wizard's (Form6) database Datenbank.sdf beside PeldeNor.exe.
-- Made with: sqlite3 Datenbank.sdf < Datenbank.sql
CREATE TABLE Datenbankschutz (DBSp int);
