-- Tables of the encryption choice's (Form10) language setting settings.sdf beside PeldeNor.exe.
-- Made with: sqlite3 settings.sdf < settings.sql
CREATE TABLE sprache (deutsch int);
