-- Tables of PeldeNor's database Correction.sdf (beside PeldeNor.exe), as the code's literal SQL uses them.
-- Made with: sqlite3 Correction.sdf < Correction.sql

-- Main window: Load, closing, options, scheduler
CREATE TABLE Konfig2 (Backup nvarchar(10), Comp nvarchar(10), Enc nvarchar(10), Transfer nvarchar(10), CloudT nvarchar(10));
CREATE TABLE Log (Zeit datetime, Eintrag nvarchar(4000));

-- Local and USB backups
-- tb_standardpath, tb_directory, tb_optionen and tb_ftp are read by column position (Form1.12); feldN are columns it skips.
CREATE TABLE tb_standardpath (id int, standardpath nvarchar(4000));
CREATE TABLE tb_directory (id int, feld1 nvarchar(4000), feld2 nvarchar(4000), feld3 nvarchar(4000), zielpfad nvarchar(4000));
CREATE TABLE tb_optionen (id int, feld1 bit, feld2 bit, zeitstempel bit);
CREATE TABLE tb_ftp (id int, ftpaktiv bit, feld2 nvarchar(4000), ftpadresse nvarchar(4000), ftpbenutzer nvarchar(4000), ftppasswort nvarchar(4000), ftpsicherung bit, ftpziel nvarchar(4000));
CREATE TABLE Options (FullBackupAtEnd bit, FullBackupDestination nvarchar(4000), RepairBackupAtEnd bit, KeepAFullCopy bit, ComputeChecksum bit, ComputeChecksumOnFullCopyOnly bit, ChecksumMethod bit, KeepOldChecksumFiles bit);
CREATE TABLE SourceListBackup (ID int, Filestobackup nvarchar(4000), Watcher nvarchar(4000), SourceMode nvarchar(100), LastChangeDate datetime);

-- FTP backups
CREATE TABLE ftpuploadsettings (ftphost nvarchar(4000), ftpuser nvarchar(4000), ftppass nvarchar(4000), ftpport int, onlineuser nvarchar(4000), ftpverzeichnis nvarchar(4000));
-- Onlinebackup serves the local sync (moveall, destinationdir) and the scheduled FTP backup.
CREATE TABLE Onlinebackup (moveall bit, destinationdir nvarchar(4000), ftphost nvarchar(4000), ftpusername nvarchar(4000), ftppw nvarchar(4000), ftpport int, targetdir nvarchar(4000));
CREATE TABLE storagepath (path nvarchar(4000));

-- Cloud backups
