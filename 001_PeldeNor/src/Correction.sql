-- Tables of PeldeNor's database Correction.sdf (beside PeldeNor.exe), as the code's literal SQL uses them.
-- Made with: sqlite3 Correction.sdf < Correction.sql

-- Main window: Load, closing, options, scheduler
CREATE TABLE Konfig2 (Backup nvarchar(10), Comp nvarchar(10), Enc nvarchar(10), Transfer nvarchar(10), CloudT nvarchar(10));
CREATE TABLE Log (Zeit datetime, Eintrag nvarchar(4000));
CREATE TABLE SETTINGS (KEY_VAR nvarchar(4000), STRING_VAR nvarchar(4000), BOOL_VAR bit, LONG_VAR bigint, TEXT_VAR ntext, SECSTRING_VAR nvarchar(4000));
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

-- Local and USB backups

-- FTP backups

-- Cloud backups
