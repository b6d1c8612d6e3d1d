-- Tables of WindowsSettings.sdf (beside PeldeNor.exe): the zip and encryption options of the local backup (Form1.LocalCopyFolder CopyFolder).
-- Made with: sqlite3 WindowsSettings.sdf < WindowsSettings.sql
CREATE TABLE ALLEEINSTELLUNGEN (mitpasswort bit, passwort nvarchar(4000), verschluesseln bit, bitverschluesselung bit, odsverzeichnis bit, odsold bit, disableDAT bit);
