CREATE TABLE backup (id INTEGER, Source TEXT, Destination TEXT, DayOfMonth TEXT, DateOfBackup TEXT, TimeOfBackup TEXT, status TEXT, type TEXT);
CREATE TABLE hotsync (id INTEGER, Source TEXT, Destination TEXT, DayOfMonth TEXT, DateOfBackup TEXT, TimeOfBackup TEXT, status TEXT, type TEXT, Direction TEXT);
CREATE TABLE tbl_AutoShut (ShutType TEXT, Hour TEXT, Min TEXT);
CREATE TABLE tbl_lang (languageName TEXT);
CREATE TABLE InstallInformation (InstallId TEXT, Installdate TEXT);
CREATE TABLE tbl_DuplicateApp (mode TEXT);
INSERT INTO tbl_DuplicateApp VALUES ('0');
CREATE TABLE tbl_sys_startup (sys_startup TEXT);
INSERT INTO tbl_sys_startup VALUES ('0');
