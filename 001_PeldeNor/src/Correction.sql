-- Tables of PeldeNor's database Correction.sdf (beside PeldeNor.exe), as the code's literal SQL uses them.
-- Made with: sqlite3 Correction.sdf < Correction.sql

-- Main window: Load, closing, options, scheduler
CREATE TABLE Konfig2 (Backup nvarchar(10), Comp nvarchar(10), Enc nvarchar(10), Transfer nvarchar(10), CloudT nvarchar(10));
CREATE TABLE Log (Zeit datetime, Eintrag nvarchar(4000));

-- Local and USB backups

-- FTP backups
CREATE TABLE ftpuploadsettings (ftphost nvarchar(4000), ftpuser nvarchar(4000), ftppass nvarchar(4000), ftpport int, onlineuser nvarchar(4000), ftpverzeichnis nvarchar(4000));
CREATE TABLE onlinebackup (ftphost nvarchar(4000), ftpusername nvarchar(4000), ftppw nvarchar(4000), ftpport int, targetdir nvarchar(4000));
CREATE TABLE storagepath (path nvarchar(4000));

-- Cloud backups
