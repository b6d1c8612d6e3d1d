-- Tables of the first-run choice's (Form5) database db_backupgui.sdf beside PeldeNor.exe.
-- Made with: sqlite3 db_backupgui.sdf < db_backupgui.sql
CREATE TABLE tpointer (Per nvarchar(10));
CREATE TABLE tdatasources (id int);
