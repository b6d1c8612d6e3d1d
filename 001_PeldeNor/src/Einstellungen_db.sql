-- Tables of Einstellungen_db.sdf (beside PeldeNor.exe), the settings of the FTP upload (Form1.FtpImmediate RunBackup2),
-- as the code's literal SQL uses them.
-- Made with: sqlite3 Einstellungen_db.sdf < Einstellungen_db.sql
CREATE TABLE datensicherung (aktiv bit, kennwort nvarchar(4000), aktion_mit_ftp_datei bit, zip_ja bit, dateien_loeschen bit, outlook_mail_loeschen bit, ziel_zip_loeschen bit, zip_mit_pw bit);
CREATE TABLE zielpfade (server nvarchar(4000), benutzer nvarchar(4000), kennwort nvarchar(4000), port int, zielpfad nvarchar(4000), aufbewahrungsfrist_in_x_backups int);
CREATE TABLE pfade (timestamp bit);
CREATE TABLE quellpfad_zippfad (quellpfad nvarchar(4000), zippfad nvarchar(4000));
CREATE TABLE nachricht (sendeeinstellung nvarchar(4000), signatur nvarchar(4000), alle_Mitteilungen bit, status bit, fehlgeschlage_versendung_neu_senden bit, senden_nach_x_wiederholungen int, kennwort_benachrichtigung nvarchar(4000), kennwort_status_mail nvarchar(4000), druck_volle_dateipfade bit, outlook_mail_loeschen bit, username nvarchar(4000), zielpfad nvarchar(4000), email_benachrichtigung bit, sprache nvarchar(4000), ftp_server nvarchar(4000), ftp_port int);
