-- Tables of PeldeNor's database Correction.sdf (beside PeldeNor.exe), as the code's literal SQL uses them.
-- Made with: sqlite3 Correction.sdf < Correction.sql

-- Main window: Load, closing, options, scheduler
CREATE TABLE Konfig2 (Backup nvarchar(10), Comp nvarchar(10), Enc nvarchar(10), Transfer nvarchar(10), CloudT nvarchar(10));
CREATE TABLE Log (Zeit datetime, Eintrag nvarchar(4000));

-- Local and USB backups

-- FTP backups

-- Cloud backups
