-- Tables of PeldeNor's database Correction.sdf (beside PeldeNor.exe), as the code's literal SQL uses them.
-- Made with: sqlite3 Correction.sdf < Correction.sql

-- Main window: Load, closing, options, scheduler
CREATE TABLE Konfig2 (Backup nvarchar(10), Comp nvarchar(10), Enc nvarchar(10), Transfer nvarchar(10), CloudT nvarchar(10));
CREATE TABLE Log (Zeit datetime, Eintrag nvarchar(4000));

-- Local and USB backups

-- FTP backups

-- Cloud backups

-- Options dialog, wizards, settings editors; the file watcher part (Form1.6)
CREATE TABLE OrdnerTab (Ordner nvarchar(4000), AktionDirectory nvarchar(20), AktionLog nvarchar(20), AktionFilter nvarchar(20), AktionAll nvarchar(20), Zaehler nvarchar(10));
CREATE TABLE OrdnerBackupTab (Ordner nvarchar(4000));
