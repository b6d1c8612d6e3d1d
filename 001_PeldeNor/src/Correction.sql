-- Tables of PeldeNor's database Correction.sdf (beside PeldeNor.exe), as the code's literal SQL uses them.
-- Made with: sqlite3 Correction.sdf < Correction.sql

-- Main window: Load, closing, options, scheduler
CREATE TABLE Konfig2 (Backup nvarchar(10), Comp nvarchar(10), Enc nvarchar(10), Transfer nvarchar(10), CloudT nvarchar(10));
CREATE TABLE Log (Zeit datetime, Eintrag nvarchar(4000));
CREATE TABLE SETTINGS (KEY_VAR nvarchar(4000), STRING_VAR nvarchar(4000), BOOL_VAR bit, LONG_VAR bigint, TEXT_VAR ntext, SECSTRING_VAR nvarchar(4000), encull7z bit, ftppw nvarchar(4000), provebackupmitOutlookSync bit, ID int, sql_zeit bit, sql_nummerierung nvarchar(4000), sql_subverzeichnisse bit, sql_verschlüsseln bit, sql_ausschließen bit, sql_compression bit, sql_kompremieren bit);
CREATE TABLE Pfade (aktivieren bit);
CREATE TABLE Mssql (Host nvarchar(4000), Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE Mysql (Port nvarchar(4000));
CREATE TABLE Firebird (Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE PGSQL (Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE Active_Directory (Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE exchange (Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE Ms_outlook (Pfad nvarchar(4000), Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE lotuus_notes (Pfad nvarchar(4000), Backupordner nvarchar(4000), Loginname nvarchar(4000));
CREATE TABLE Oracle (Pfad nvarchar(4000));
-- The tables the clear button (Form1.ResetBackupTables CreateDatabaseTables) empties; the code names only their identity numbering
CREATE TABLE Backupsätze (ID int);
CREATE TABLE Quellverzeichnisse (ID int);
CREATE TABLE Zielverzeichnisse (ID int);
CREATE TABLE CBSD_Backupsätze (ID int);

-- Local and USB backups
-- tb_standardpath, tb_directory, tb_optionen and tb_ftp are read by column position (Form1.LocalImmediate); feldN are columns it skips.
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
-- Dropbox change queue (Form1.DropboxQueue RunBackup4)
CREATE TABLE program_settings (program_useencr bit, program_encpw nvarchar(4000), program_encall bit, program_encrkontext bit, program_shutdown bit, program_origloeschen bit, program_zipintegre bit, program_jobzeit bit);
CREATE TABLE uebersicht (ID int, Verzeichnis nvarchar(4000), Original_Verzeichnis nvarchar(4000), Backuptyp nvarchar(100), On_Server nvarchar(4000), Last_Write nvarchar(4000), LW_Path nvarchar(4000), Verzeichnis_Kompare nvarchar(4000));
-- Dropbox backup2 (Form1.Backup2Dropbox RunBackup8; its Settings table is the main window's SETTINGS, names ignore case)
CREATE TABLE einstell_login (ID int, login_show bit);
CREATE TABLE list_dirz (pfade nvarchar(4000));
CREATE TABLE check_int (ID int, update_homepage bit, update_ftp bit, id_homepage nvarchar(4000), update_ftp_user nvarchar(4000), update_ftp_pass nvarchar(4000), update_ftp_server nvarchar(4000));
-- CloudMe immediate (Form1.CloudmeImmediate RunBackup9)
CREATE TABLE Backupplan (Verschluesseln bit, Eunderpwd nvarchar(4000), Komprimation bit, Benachrichtigung bit, PW bit, Simulation bit, UP bit);
CREATE TABLE account (Eunderpwd nvarchar(4000), Boxmail nvarchar(4000));
CREATE TABLE zzz_31_backup_binc (boolean_Binc bit);
CREATE TABLE Letzterziel (Pfad nvarchar(4000), Verbindung int);
CREATE TABLE zzz_37_BRIC (boolean_BRIC_bericht bit, boolean_BRIC_bericht_wert bit, string_BRIC_bericht_api nvarchar(4000), string_BRIC_bericht_UID nvarchar(4000), string_BRIC_bericht_uid_wert nvarchar(4000), string_BRIC_bericht_projekt nvarchar(4000));
-- HiDrive immediate (Form1.StratoImmediate DoBackupWork2)
CREATE TABLE tablebackupwhatstuff (cbspackedzip bit, directoreis nvarchar(4000), nustrans bit, onlinev bit, cbsohneger bit, cbspfad bit, systempackedzip bit, virfirst nvarchar(4000));
CREATE TABLE tablebackuponlinelizenz (directoreis nvarchar(4000), passwort nvarchar(4000));
CREATE TABLE tablebackuponlinecontract (cdate bit);
-- HiDrive change queue (Form1.StratoQueue RunBackup12)
CREATE TABLE deftable (aes_encryption bit, max_io_requests nvarchar(4000), aes_mode1 bit, aes_mode2 bit, aes_mode3 bit, aes_mode4 bit, sql_compression_status bit, ftp_user nvarchar(4000));
CREATE TABLE exkludierenordner (singleasfull bit);
CREATE TABLE start (id int, starter nvarchar(4000), spalte3 nvarchar(4000), spalte4 nvarchar(4000), spalte5 nvarchar(4000));
-- 1&1 immediate (Form1.EundeImmediate RunBackup14)
CREATE TABLE tbpause (status bit);
CREATE TABLE onlinedateien (Ordner nvarchar(4000));
-- various2 immediate, WebDAV (Form1.Various2Immediate RunBackup16)
CREATE TABLE Optionen (verschluesselung bit, passwort nvarchar(4000), AES128 bit, AES256 bit, WinZIP bit, WinZIPAES bit, zip bit);
CREATE TABLE Netzwerk (passwort nvarchar(4000), benutzer nvarchar(4000), ssl nvarchar(4000));
CREATE TABLE Laufwerk (server nvarchar(4000), laufwerk nvarchar(4000));
CREATE TABLE Backupslot (archivieren bit);
CREATE TABLE pfad (pfad nvarchar(4000));
CREATE TABLE Feedback (sms bit, mail bit, nummer nvarchar(4000), nummer1 nvarchar(4000), mailadresse nvarchar(4000), mailadresse1 nvarchar(4000));
-- own cloud immediate, WebDAV (Form1.OwnCloudImmediate RunBackup17)
CREATE TABLE einstellungen_backup (GAufbewahrungOff bit, passwort nvarchar(4000), FAktivieren bit, FMontag bit, FDienstag bit, FMittwoch bit, FAlleLaufwerke bit, Inserts bit);
CREATE TABLE einstellungen_oline (passwort nvarchar(4000), buname nvarchar(4000), Server nvarchar(4000));
CREATE TABLE laufwerksauswahl_backup (bucname nvarchar(4000));
CREATE TABLE uere (sno bit, msg bit, car nvarchar(4000), mein nvarchar(4000), nurgeht nvarchar(4000), mysql nvarchar(4000));

-- 1&1 backup2, SmartDrive (Form1.Backup2Eunde RunBackup18)
CREATE TABLE einstellungen (logic_ftp bit, usebackupname_value bit, ftp_password nvarchar(4000), ftp_server nvarchar(4000), date_directory_value nvarchar(4000), ftp_username nvarchar(4000), cb_ziplogic_value bit, cb_logic_nicht_komprimierte_daten_value bit, cb_logic_schlecht_komprimierte_daten_value bit, cb_logic_gut_komprimierte_daten_value bit, cb_logic_sehr_gut_komprimierte_daten_value bit, cb_use_compresseddirectory_value bit, logic_dropbox bit, dropboxusername nvarchar(4000), dropboxpass nvarchar(4000), dp_direcory_value nvarchar(4000));
CREATE TABLE Directories (userpath_value nvarchar(4000), cb_separate_directories_value bit, SourceDirectory_value nvarchar(4000));
-- Options dialog, wizards, settings editors; the file watcher part (Form1.FolderWatcher)
CREATE TABLE OrdnerTab (Ordner nvarchar(4000), AktionDirectory nvarchar(20), AktionLog nvarchar(20), AktionFilter nvarchar(20), AktionAll nvarchar(20), Zaehler nvarchar(10));
CREATE TABLE OrdnerBackupTab (Ordner nvarchar(4000));
