-- SeldeLin database: schemas, tables, seed rows and the database user of the programs
-- (SeldeLin, "SeldeLin - Fax Server", "SeldeLin - Update").
--
-- Load it once, as root, into a new MySQL/MariaDB server started with lower_case_table_names=1
-- (the code spells schema and table names in mixed case, e.g. seldelin_A, emailkonten, disk1):
--     mariadb -uroot < seldelin.sql
--
-- seldelin_z holds the tables every client shares (configuration, users, mail, fax, chat, tasks,
-- OCR rules, protocol, update files). seldelin_a ... seldelin_z are the archives of the clients
-- ("Mandant" = Benutzer.Gruppe); the programs treat all 26 letters as present (the updater
-- migrates seldelin_a ... seldelin_z in turn), so every letter gets the tables of a client.
-- Column order matters where the code reads SELECT * by position.
--
-- Login after loading: user "Admin", password "admin" (administrator of client a).

SET NAMES utf8mb4;

CREATE DATABASE seldelin_z DEFAULT CHARACTER SET utf8mb4;

-- Licence and update state; one row, Data1 = 1. Read by position: Data3 = 2, Data8 = 7.
-- Data3 licence string, Data4 customer number, Data5/Data6 build numbers, Data7 date of the
-- last update check, Data8 start of the trial; "-" stands for "not set".
CREATE TABLE seldelin_z.Konfig (
  Data1 INT NOT NULL,
  Data2 VARCHAR(255) NOT NULL DEFAULT '-',
  Data3 TEXT NOT NULL,
  Data4 VARCHAR(255) NOT NULL DEFAULT '',
  Data5 VARCHAR(255) NOT NULL DEFAULT '-',
  Data6 VARCHAR(255) NOT NULL DEFAULT '-',
  Data7 VARCHAR(255) NOT NULL DEFAULT '-',
  Data8 VARCHAR(255) NOT NULL DEFAULT '-',
  DatabaseVersion INT NULL,
  WorkingPC VARCHAR(255) NULL,
  WorkingPCDate VARCHAR(255) NULL,
  PRIMARY KEY (Data1)
);

-- Program files handed on by the update check (File1-3) and the service pack (File4).
CREATE TABLE seldelin_z.DBFiles (
  `Index` INT NOT NULL AUTO_INCREMENT,
  File1 LONGBLOB NULL,
  File1Size INT UNSIGNED NOT NULL DEFAULT 0,
  File2 LONGBLOB NULL,
  File2Size INT UNSIGNED NOT NULL DEFAULT 0,
  File3 LONGBLOB NULL,
  File3Size INT UNSIGNED NOT NULL DEFAULT 0,
  File4 LONGBLOB NULL,
  File4Size INT UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (`Index`)
);

-- Users of the program. Passwort is compared as plain text at login; Rechte 'Vollzugriff'
-- makes an administrator; Gruppe is the client letter (schema seldelin_<Gruppe>).
CREATE TABLE seldelin_z.Benutzer (
  BenutzerID INT NOT NULL AUTO_INCREMENT,
  Benutzername VARCHAR(255) NOT NULL,
  Passwort VARCHAR(255) NOT NULL DEFAULT '',
  Rechte VARCHAR(45) NOT NULL DEFAULT 'Standard',
  Gruppe VARCHAR(45) NOT NULL DEFAULT 'a',
  Postfachanzeige INT NULL,
  PRIMARY KEY (BenutzerID)
);

CREATE TABLE seldelin_z.Protokoll (
  `Index` INT NOT NULL AUTO_INCREMENT,
  BenutzerID INT NULL,
  Benutzername VARCHAR(255) NULL,
  Datum VARCHAR(255) NULL,
  Aktion VARCHAR(255) NULL,
  Details TEXT NULL,
  PRIMARY KEY (`Index`)
);

-- Mails and the notices of the personal mailbox (TreeViewNode 'pst_Postfach', Anhänge = FileNr).
CREATE TABLE seldelin_z.eMails (
  `Index` INT NOT NULL AUTO_INCREMENT,
  BenutzerID VARCHAR(255) NULL,
  Absender TEXT NULL,
  AbsenderEMail TEXT NULL,
  DatumZeit VARCHAR(255) NULL,
  ReplySendTo TEXT NULL,
  Betreff TEXT NULL,
  `Priorität` VARCHAR(45) NULL,
  MessageHTML LONGTEXT NULL,
  MessageText LONGTEXT NULL,
  `Anhänge` TEXT NULL,
  TreeViewNode VARCHAR(255) NULL,
  BinFile LONGBLOB NULL,
  FileSize INT NULL,
  Gelesen INT NULL,
  UniqueID TEXT NULL,
  TreeViewKonto VARCHAR(500) NULL,
  Disk INT NULL,
  PRIMARY KEY (`Index`),
  INDEX idx_eMails_TreeViewNode (TreeViewNode),
  INDEX idx_eMails_TreeViewKonto (TreeViewKonto),
  INDEX idx_eMails_Gelesen (Gelesen)
);

CREATE TABLE seldelin_z.eMailUniqueID (
  `Index` INT NOT NULL AUTO_INCREMENT,
  BenutzerID INT NULL,
  UniqueID VARCHAR(255) NULL,
  EmpfangDatum VARCHAR(20) NULL,
  TreeViewKonto TEXT NULL,
  PRIMARY KEY (`Index`)
);

-- Mail accounts. Read by position: 0 Index, 1 BenutzerID, 2 KontoTyp, 3 POP3Server, 4 POP3Port,
-- 7 Benutzername, 8 Passwort, 9 POP3Sec1, 10 POP3Sec2, 12 SMTPSec2, 16 AbsenderMail,
-- 18 storepublicfolder, 19 Kontobezeichnung.
CREATE TABLE seldelin_z.eMailKonten (
  `Index` INT NOT NULL AUTO_INCREMENT,
  BenutzerID VARCHAR(255) NULL,
  KontoTyp VARCHAR(45) NULL,
  POP3Server VARCHAR(255) NULL,
  POP3Port VARCHAR(10) NULL,
  SMTPServer VARCHAR(255) NULL,
  SMTPPort VARCHAR(10) NULL,
  Benutzername VARCHAR(255) NULL,
  Passwort VARCHAR(255) NULL,
  POP3Sec1 VARCHAR(45) NULL,
  POP3Sec2 VARCHAR(45) NULL,
  SMTPSec1 VARCHAR(45) NULL,
  SMTPSec2 VARCHAR(45) NULL,
  SMTPAuth INT NULL,
  TimeOut INT NULL,
  AbsenderName VARCHAR(255) NULL,
  AbsenderMail VARCHAR(255) NULL,
  Signatur MEDIUMTEXT NULL,
  storepublicfolder INT NULL,
  Kontobezeichnung VARCHAR(500) NULL,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_z.emailautocomplete (
  `Index` INT NOT NULL AUTO_INCREMENT,
  UserID INT NULL,
  UserName VARCHAR(250) NULL,
  Mandant VARCHAR(45) NULL,
  eMailAdressen VARCHAR(250) NULL,
  PRIMARY KEY (`Index`)
);

-- Read by position: 4 KundenNr, 5 Archiv, 6 Kategorie.
CREATE TABLE seldelin_z.emailautocompletearchiv (
  `Index` INT NOT NULL AUTO_INCREMENT,
  UserID INT NULL,
  Mandant VARCHAR(45) NULL,
  MailAdresse VARCHAR(255) NULL,
  KundenNr VARCHAR(45) NULL,
  Archiv VARCHAR(255) NULL,
  Kategorie VARCHAR(255) NULL,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_z.eMailspamfilter (
  `Index` INT NOT NULL AUTO_INCREMENT,
  email_adresse VARCHAR(400) NULL,
  betreff VARCHAR(400) NULL,
  inhalt MEDIUMTEXT NULL,
  PRIMARY KEY (`Index`)
);

-- Fax journal and send queue (Warteschlange = 1) shared with the fax server. The fax server reads
-- by position: 0 Index, 4 AbsenderNummer, 13 Warteschlange, 14 SendeDatum, 15 SendeZeit,
-- 16 Anwahlen.
CREATE TABLE seldelin_z.Fax (
  `Index` INT NOT NULL AUTO_INCREMENT,
  ArchivEingang INT NULL,
  Datum DATE NULL,
  Uhrzeit TIME NULL,
  AbsenderNummer VARCHAR(255) NULL,
  AbsenderName VARCHAR(255) NULL,
  KW INT NULL,
  Monat VARCHAR(10) NULL,
  Jahr VARCHAR(10) NULL,
  Gesehen INT NOT NULL DEFAULT 0,
  Gedruckt INT NOT NULL DEFAULT 0,
  `Bestätigung` VARCHAR(255) NULL,
  FaxOK INT NOT NULL DEFAULT 0,
  Warteschlange INT NOT NULL DEFAULT 0,
  SendeDatum DATE NULL,
  SendeZeit TIME NULL,
  Anwahlen INT NOT NULL DEFAULT 0,
  LogFile TEXT NULL,
  TIF_File_Size INT NULL,
  TIF_File LONGBLOB NULL,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_z.FaxMSN (
  `Index` INT NOT NULL AUTO_INCREMENT,
  MSN VARCHAR(45) NOT NULL,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_z.Chat (
  `Index` INT NOT NULL AUTO_INCREMENT,
  SenderID INT NULL,
  SenderName VARCHAR(255) NULL,
  `EmfpängerID` INT NULL,
  `EmpfängerName` VARCHAR(255) NULL,
  Nachricht TEXT NULL,
  `Priorität` INT NULL,
  Anzeige INT NULL,
  Gelesen INT NULL,
  Archiviert INT NULL,
  Frei1 TEXT NULL,
  Frei2 TEXT NULL,
  Frei3 TEXT NULL,
  Frei4 INT NULL,
  Frei5 INT NULL,
  PRIMARY KEY (`Index`),
  INDEX EmpID (`EmfpängerID`),
  INDEX EmpName (`EmpfängerName`)
);

-- Tasks. Read by position: 2 StartDatum, 3 StartZeit, 4 EndDatum, 5 EndZeit, 6 Prio, 7 Betreff,
-- 8 Beschreibung.
CREATE TABLE seldelin_z.Aufgaben (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Username VARCHAR(255) NULL,
  StartDatum DATE NULL,
  StartZeit TIME NULL,
  EndDatum DATE NULL,
  EndZeit TIME NULL,
  Prio VARCHAR(255) NULL,
  Betreff TEXT NULL,
  Beschreibung MEDIUMTEXT NULL,
  PRIMARY KEY (`Index`)
);

-- OCR rules for scanned letters. Read by position 1 ... 10.
CREATE TABLE seldelin_z.ScannerOCR (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Titel TEXT NULL,
  Erkennung1 TEXT NULL,
  Erkennung2 TEXT NULL,
  PatStart VARCHAR(255) NULL,
  PatEnde VARCHAR(255) NULL,
  GebDat VARCHAR(255) NULL,
  Datum VARCHAR(255) NULL,
  Beschriftung VARCHAR(255) NULL,
  Notiz TEXT NULL,
  `Postfächer` TEXT NULL,
  Frei1 TEXT NULL,
  Frei2 TEXT NULL,
  Frei3 TEXT NULL,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_z.datenimport (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Import VARCHAR(255) NULL,
  PRIMARY KEY (`Index`)
);

-- Labels offered per client and module in the documentation boxes (dt_Auswahllisten:
-- Mandant = client letter, Modul = 'Scanner', 'Video/Sono', 'Fax', 'ScreenShot', 'Photo',
-- 'Datei', 'ImageTool', 'eMail'; Eintrag = the label).
CREATE TABLE seldelin_z.Auswahllisten (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Mandant VARCHAR(45) NULL,
  Modul VARCHAR(45) NULL,
  Eintrag VARCHAR(255) NULL,
  PRIMARY KEY (`Index`)
);

INSERT INTO seldelin_z.Konfig (Data1, Data2, Data3, Data4, Data5, Data6, Data7, Data8)
VALUES (1, '-', '-', '', '-', '-', '-', '-');
INSERT INTO seldelin_z.DBFiles (`Index`) VALUES (1);
INSERT INTO seldelin_z.Benutzer (Benutzername, Passwort, Rechte, Gruppe, Postfachanzeige)
VALUES ('Admin', 'admin', 'Vollzugriff', 'a', 1);


-- The archive of client a. Documents of patient PatNr go to Data<PatNr mod 10>, those of the
-- private archive to Privat; the file itself to Disk<Disk> (SourceTable = PatNr mod 10, or 10
-- for Privat). FileNr keeps one row: the last file numbers and the Disk table now written.
CREATE DATABASE seldelin_a DEFAULT CHARACTER SET utf8mb4;

CREATE TABLE seldelin_a.FileNr (
  `Index` INT NOT NULL AUTO_INCREMENT,
  FileNrData0 INT NOT NULL DEFAULT 0,
  FileNrData1 INT NOT NULL DEFAULT 0,
  FileNrData2 INT NOT NULL DEFAULT 0,
  FileNrData3 INT NOT NULL DEFAULT 0,
  FileNrData4 INT NOT NULL DEFAULT 0,
  FileNrData5 INT NOT NULL DEFAULT 0,
  FileNrData6 INT NOT NULL DEFAULT 0,
  FileNrData7 INT NOT NULL DEFAULT 0,
  FileNrData8 INT NOT NULL DEFAULT 0,
  FileNrData9 INT NOT NULL DEFAULT 0,
  FileNrPrivat INT NOT NULL DEFAULT 0,
  CurrentDiskNr INT NULL,
  PRIMARY KEY (`Index`)
);
INSERT INTO seldelin_a.FileNr (`Index`, CurrentDiskNr) VALUES (1, 1);

-- BinFile and File_Size are the place of the files before the Disk tables (older viewers still
-- write there for documents without Disk).
CREATE TABLE seldelin_a.Data0 (
  `Index` INT NOT NULL AUTO_INCREMENT,
  FileNr INT NOT NULL,
  PatNr INT NOT NULL,
  Datum DATE NULL,
  Beschreibung TEXT NULL,
  Notiz TEXT NULL,
  Rechte VARCHAR(45) NULL,
  Mandant VARCHAR(45) NULL,
  Uhrzeit TIME NULL,
  Flag CHAR(1) NULL,
  BinFile LONGBLOB NULL,
  File_Size INT NULL,
  Disk INT NULL,
  PRIMARY KEY (`Index`),
  INDEX patnr (PatNr)
);
CREATE TABLE seldelin_a.Data1 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data2 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data3 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data4 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data5 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data6 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data7 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data8 LIKE seldelin_a.Data0;
CREATE TABLE seldelin_a.Data9 LIKE seldelin_a.Data0;

CREATE TABLE seldelin_a.Privat (
  `Index` INT NOT NULL AUTO_INCREMENT,
  FileNr INT NOT NULL,
  Archiv VARCHAR(255) NULL,
  Kategorie VARCHAR(255) NULL,
  Datum DATE NULL,
  Beschreibung TEXT NULL,
  Notiz TEXT NULL,
  Rechte VARCHAR(45) NULL,
  Mandant VARCHAR(45) NULL,
  Uhrzeit TIME NULL,
  Flag CHAR(1) NULL,
  Disk INT NULL,
  PRIMARY KEY (`Index`)
);

-- Same layout as the Disk tables the program adds itself (INSERT ... SELECT * between them).
CREATE TABLE seldelin_a.Disk1 (
  `Index` INT NOT NULL AUTO_INCREMENT,
  FileNr INT NULL,
  SourceTable INT NULL,
  BinFile LONGBLOB NULL,
  File_Size INT NULL,
  CopyBinFile LONGBLOB NULL,
  CopyFile_Size INT NULL,
  SigData TEXT NULL,
  VideoFile LONGBLOB NULL,
  Video_File_Size INT NULL,
  PRIMARY KEY (`Index`),
  INDEX IdxFileNr (FileNr),
  INDEX IdxSourceTable (SourceTable)
);

-- Files of the private archive before the Disk tables (older viewers still write there).
CREATE TABLE seldelin_a.Disk (
  `Index` INT NOT NULL AUTO_INCREMENT,
  FileNr INT NULL,
  BinFile LONGBLOB NULL,
  File_Size INT NULL,
  PRIMARY KEY (`Index`)
);

-- Archives and categories of the private archive; Rechte 1 = administrators only. Read by
-- position: Rechte = 2 (archive), 3 (category).
CREATE TABLE seldelin_a.PrivatKonfigArchiv (
  `Index` INT NOT NULL AUTO_INCREMENT,
  ArchivName VARCHAR(255) NOT NULL,
  Rechte INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_a.PrivatKonfigKategorien (
  `Index` INT NOT NULL AUTO_INCREMENT,
  ArchivName VARCHAR(255) NOT NULL,
  KategorieName VARCHAR(255) NOT NULL,
  Rechte INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`Index`)
);

-- Templates of the image tool.
CREATE TABLE seldelin_a.Vorlagen (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Name VARCHAR(255) NULL,
  File_Size INT NULL,
  File LONGBLOB NULL,
  PRIMARY KEY (`Index`)
);

-- Address book. Read by position in the fax dialog (17 columns: 1 Firma, 3 Vorname, 4 Name,
-- 6 PLZ, 7 Ort, 11 Fax).
CREATE TABLE seldelin_a.Adressen (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Firma VARCHAR(255) NULL,
  Titel VARCHAR(255) NULL,
  Vorname VARCHAR(255) NULL,
  Name VARCHAR(255) NULL,
  Strasse VARCHAR(255) NULL,
  PLZ VARCHAR(20) NULL,
  Ort VARCHAR(255) NULL,
  Land VARCHAR(255) NULL,
  Telefon1 VARCHAR(100) NULL,
  Telefon2 VARCHAR(100) NULL,
  Fax VARCHAR(100) NULL,
  eMail1 VARCHAR(255) NULL,
  eMail2 VARCHAR(255) NULL,
  Homepage VARCHAR(255) NULL,
  Beschreibung TEXT NULL,
  Sonstiges TEXT NULL,
  PRIMARY KEY (`Index`)
);

CREATE TABLE seldelin_a.Kontakte (
  `Index` INT NOT NULL AUTO_INCREMENT,
  Sonstiges MEDIUMTEXT NULL,
  Firma VARCHAR(255) NULL,
  PRIMARY KEY (`Index`)
);

-- Per client as in older databases (the updater and the table optimisation still name them).
CREATE TABLE seldelin_a.Konfig LIKE seldelin_z.Konfig;
CREATE TABLE seldelin_a.eMails LIKE seldelin_z.eMails;
CREATE TABLE seldelin_a.Fax LIKE seldelin_z.Fax;

-- The clients b ... z get the same tables, seldelin_z as well (it already holds Konfig, eMails
-- and Fax).
CREATE DATABASE seldelin_b DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_b.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_b.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_b.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_b.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_b.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_b.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_b.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_b.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_b.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_b.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_b.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_b.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_b.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_b.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_b.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_b.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_b.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_b.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_b.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_b.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_b.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_b.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_b.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_c DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_c.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_c.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_c.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_c.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_c.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_c.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_c.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_c.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_c.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_c.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_c.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_c.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_c.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_c.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_c.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_c.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_c.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_c.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_c.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_c.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_c.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_c.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_c.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_d DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_d.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_d.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_d.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_d.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_d.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_d.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_d.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_d.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_d.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_d.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_d.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_d.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_d.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_d.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_d.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_d.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_d.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_d.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_d.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_d.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_d.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_d.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_d.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_e DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_e.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_e.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_e.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_e.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_e.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_e.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_e.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_e.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_e.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_e.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_e.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_e.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_e.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_e.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_e.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_e.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_e.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_e.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_e.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_e.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_e.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_e.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_e.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_f DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_f.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_f.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_f.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_f.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_f.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_f.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_f.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_f.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_f.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_f.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_f.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_f.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_f.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_f.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_f.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_f.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_f.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_f.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_f.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_f.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_f.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_f.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_f.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_g DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_g.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_g.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_g.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_g.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_g.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_g.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_g.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_g.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_g.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_g.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_g.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_g.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_g.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_g.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_g.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_g.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_g.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_g.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_g.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_g.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_g.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_g.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_g.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_h DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_h.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_h.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_h.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_h.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_h.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_h.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_h.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_h.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_h.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_h.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_h.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_h.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_h.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_h.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_h.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_h.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_h.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_h.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_h.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_h.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_h.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_h.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_h.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_i DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_i.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_i.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_i.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_i.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_i.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_i.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_i.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_i.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_i.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_i.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_i.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_i.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_i.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_i.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_i.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_i.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_i.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_i.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_i.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_i.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_i.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_i.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_i.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_j DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_j.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_j.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_j.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_j.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_j.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_j.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_j.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_j.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_j.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_j.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_j.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_j.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_j.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_j.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_j.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_j.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_j.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_j.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_j.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_j.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_j.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_j.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_j.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_k DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_k.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_k.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_k.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_k.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_k.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_k.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_k.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_k.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_k.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_k.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_k.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_k.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_k.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_k.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_k.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_k.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_k.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_k.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_k.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_k.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_k.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_k.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_k.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_l DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_l.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_l.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_l.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_l.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_l.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_l.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_l.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_l.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_l.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_l.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_l.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_l.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_l.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_l.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_l.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_l.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_l.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_l.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_l.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_l.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_l.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_l.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_l.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_m DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_m.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_m.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_m.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_m.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_m.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_m.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_m.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_m.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_m.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_m.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_m.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_m.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_m.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_m.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_m.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_m.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_m.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_m.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_m.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_m.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_m.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_m.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_m.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_n DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_n.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_n.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_n.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_n.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_n.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_n.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_n.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_n.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_n.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_n.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_n.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_n.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_n.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_n.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_n.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_n.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_n.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_n.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_n.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_n.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_n.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_n.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_n.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_o DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_o.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_o.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_o.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_o.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_o.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_o.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_o.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_o.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_o.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_o.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_o.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_o.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_o.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_o.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_o.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_o.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_o.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_o.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_o.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_o.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_o.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_o.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_o.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_p DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_p.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_p.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_p.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_p.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_p.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_p.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_p.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_p.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_p.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_p.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_p.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_p.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_p.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_p.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_p.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_p.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_p.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_p.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_p.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_p.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_p.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_p.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_p.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_q DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_q.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_q.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_q.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_q.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_q.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_q.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_q.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_q.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_q.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_q.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_q.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_q.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_q.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_q.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_q.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_q.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_q.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_q.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_q.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_q.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_q.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_q.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_q.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_r DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_r.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_r.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_r.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_r.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_r.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_r.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_r.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_r.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_r.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_r.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_r.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_r.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_r.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_r.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_r.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_r.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_r.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_r.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_r.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_r.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_r.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_r.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_r.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_s DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_s.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_s.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_s.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_s.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_s.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_s.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_s.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_s.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_s.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_s.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_s.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_s.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_s.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_s.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_s.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_s.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_s.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_s.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_s.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_s.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_s.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_s.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_s.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_t DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_t.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_t.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_t.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_t.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_t.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_t.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_t.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_t.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_t.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_t.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_t.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_t.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_t.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_t.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_t.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_t.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_t.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_t.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_t.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_t.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_t.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_t.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_t.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_u DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_u.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_u.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_u.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_u.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_u.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_u.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_u.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_u.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_u.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_u.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_u.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_u.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_u.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_u.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_u.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_u.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_u.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_u.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_u.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_u.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_u.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_u.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_u.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_v DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_v.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_v.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_v.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_v.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_v.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_v.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_v.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_v.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_v.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_v.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_v.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_v.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_v.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_v.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_v.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_v.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_v.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_v.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_v.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_v.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_v.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_v.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_v.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_w DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_w.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_w.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_w.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_w.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_w.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_w.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_w.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_w.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_w.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_w.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_w.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_w.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_w.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_w.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_w.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_w.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_w.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_w.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_w.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_w.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_w.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_w.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_w.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_x DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_x.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_x.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_x.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_x.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_x.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_x.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_x.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_x.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_x.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_x.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_x.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_x.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_x.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_x.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_x.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_x.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_x.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_x.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_x.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_x.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_x.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_x.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_x.Fax LIKE seldelin_a.Fax;

CREATE DATABASE seldelin_y DEFAULT CHARACTER SET utf8mb4;
CREATE TABLE seldelin_y.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_y.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_y.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_y.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_y.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_y.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_y.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_y.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_y.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_y.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_y.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_y.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_y.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_y.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_y.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_y.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_y.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_y.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_y.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_y.Kontakte LIKE seldelin_a.Kontakte; CREATE TABLE seldelin_y.Konfig LIKE seldelin_a.Konfig; CREATE TABLE seldelin_y.eMails LIKE seldelin_a.eMails;
CREATE TABLE seldelin_y.Fax LIKE seldelin_a.Fax;

CREATE TABLE seldelin_z.FileNr LIKE seldelin_a.FileNr; INSERT INTO seldelin_z.FileNr SELECT * FROM seldelin_a.FileNr;
CREATE TABLE seldelin_z.Data0 LIKE seldelin_a.Data0; CREATE TABLE seldelin_z.Data1 LIKE seldelin_a.Data1; CREATE TABLE seldelin_z.Data2 LIKE seldelin_a.Data2; CREATE TABLE seldelin_z.Data3 LIKE seldelin_a.Data3;
CREATE TABLE seldelin_z.Data4 LIKE seldelin_a.Data4; CREATE TABLE seldelin_z.Data5 LIKE seldelin_a.Data5; CREATE TABLE seldelin_z.Data6 LIKE seldelin_a.Data6; CREATE TABLE seldelin_z.Data7 LIKE seldelin_a.Data7;
CREATE TABLE seldelin_z.Data8 LIKE seldelin_a.Data8; CREATE TABLE seldelin_z.Data9 LIKE seldelin_a.Data9; CREATE TABLE seldelin_z.Privat LIKE seldelin_a.Privat; CREATE TABLE seldelin_z.Disk1 LIKE seldelin_a.Disk1;
CREATE TABLE seldelin_z.Disk LIKE seldelin_a.Disk; CREATE TABLE seldelin_z.PrivatKonfigArchiv LIKE seldelin_a.PrivatKonfigArchiv; CREATE TABLE seldelin_z.PrivatKonfigKategorien LIKE seldelin_a.PrivatKonfigKategorien; CREATE TABLE seldelin_z.Vorlagen LIKE seldelin_a.Vorlagen;
CREATE TABLE seldelin_z.Adressen LIKE seldelin_a.Adressen; CREATE TABLE seldelin_z.Kontakte LIKE seldelin_a.Kontakte;

-- The programs connect as seldelin (password as in their connection strings) from every computer
-- of the practice; at run time they add Disk<n> tables and alter the client schemas.
CREATE USER 'seldelin'@'%' IDENTIFIED BY '<PASSWORD>';
CREATE USER 'seldelin'@'localhost' IDENTIFIED BY '<PASSWORD>';
GRANT ALL PRIVILEGES ON `seldelin\_%`.* TO 'seldelin'@'%';
GRANT ALL PRIVILEGES ON `seldelin\_%`.* TO 'seldelin'@'localhost';
