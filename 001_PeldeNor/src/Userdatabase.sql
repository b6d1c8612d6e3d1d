-- Tables of the options dialog's (Form2) database Userdatabase.sdf, in the folder Form2.datenbankpfad names (beside PeldeNor.exe).
-- Made with: sqlite3 Userdatabase.sdf < Userdatabase.sql
CREATE TABLE Optionen (hatpasswort bit, passwort nvarchar(4000), passwortverschlüsseln bit, comprimieren bit, verschlüsseln bit, unkompr bit, versorgen bit, vor_Start_Fenster nvarchar(10), Loginfenster nvarchar(10));
CREATE TABLE Updateserverliste (aaaa nvarchar(4000), zahlen nvarchar(4000));
