-- Tables of the backup settings editor's (Form8) database settings_bckp.sdf beside PeldeNor.exe.
-- Made with: sqlite3 settings_bckp.sdf < settings_bckp.sql
CREATE TABLE settings_bckp (id int, inkrement nvarchar(10), usezip nvarchar(10), verzeichnisse nvarchar(10), autobzp nvarchar(10), verschluesselt nvarchar(4000), level nvarchar(10), timestamp nvarchar(100), archiven nvarchar(10));
