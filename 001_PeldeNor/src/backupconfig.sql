-- Tables of backupconfig.un1 (beside PeldeNor.exe), the FTP change queue (Form1.FtpQueue RunBackupWork),
-- as the code's literal SQL uses them; the columns the code names only through hidden texts are left out.
-- Made with: sqlite3 backupconfig.un1 < backupconfig.sql
CREATE TABLE programmsettings (bigid int, encryption bit, incrementalcheck bit, withzip bit, zippasscheck bit, smartback bit, zipoption bit);
CREATE TABLE onlineconnection (bigid int, onlinekonto nvarchar(4000), onlinename nvarchar(4000), port int, rurlpath nvarchar(4000), ftpmode nvarchar(4000));
CREATE TABLE einzelneinstellungen (bigid int, smartbackcheck bit);
CREATE TABLE ordner2backup (bigid int, quellpfad nvarchar(4000), lastupdate nvarchar(4000));
