-- Tables of the database that Database.txt names, as BriviVia's SQL uses them.
CREATE TABLE dropbox (path nvarchar(4000));
CREATE TABLE lokal (path nvarchar(4000));
CREATE TABLE ftp (path nvarchar(4000));
CREATE TABLE verz2db (path nvarchar(4000));
CREATE TABLE verz2db2 (path nvarchar(4000));
CREATE TABLE Datenbankexport (path nvarchar(4000), changed nvarchar(100));
CREATE TABLE Datenbankexport2 (path nvarchar(4000), changed nvarchar(100));
