-- Schema of db.fre, the program's database (SQLite, read through the OleDb stand-in in stubs/).
-- The build makes db.fre from this file; dates are stored as 'yyyy-MM-dd HH:mm:ss'.
CREATE TABLE Stammdaten (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT,
  AnzFeWo INTEGER, PP BIT,
  PreisHE1 DOUBLE, PreisHE2 DOUBLE, PreisHE3 DOUBLE, PreisNE1 DOUBLE, PreisNE2 DOUBLE, PreisNE3 DOUBLE,
  PreisHK1 DOUBLE, PreisHK2 DOUBLE, PreisHK3 DOUBLE, PreisNK1 DOUBLE, PreisNK2 DOUBLE, PreisNK3 DOUBLE,
  KurE DOUBLE, KurK DOUBLE, EndRein DOUBLE, PreisBettzeug DOUBLE, HSAnfang DATETIME, HSEnde DATETIME);
INSERT INTO Stammdaten (Name, Vorname, Strasse, Plz, Ort, AnzFeWo, PP, PreisHE1, PreisHE2, PreisHE3, PreisNE1, PreisNE2, PreisNE3,
  PreisHK1, PreisHK2, PreisHK3, PreisNK1, PreisNK2, PreisNK3, KurE, KurK, EndRein, PreisBettzeug, HSAnfang, HSEnde)
  VALUES ('', '', '', '', '', 2, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '2026-07-01 00:00:00', '2026-08-31 00:00:00');
CREATE TABLE FeWo_Namen (ID INTEGER PRIMARY KEY AUTOINCREMENT, Nummer INTEGER, Name TEXT, Kategorie INTEGER);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (1, 'FeWo_1', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (2, 'FeWo_2', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (3, 'FeWo_3', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (4, 'FeWo_4', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (5, 'FeWo_5', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (6, 'FeWo_6', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (7, 'FeWo_7', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (8, 'FeWo_8', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (9, 'FeWo_9', 1);
INSERT INTO FeWo_Namen (Nummer, Name, Kategorie) VALUES (10, 'FeWo_10', 1);
CREATE TABLE Gaeste (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT);
CREATE TABLE FeWo1 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo2 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo3 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo4 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo5 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo6 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo7 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo8 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo9 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
CREATE TABLE FeWo10 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Vorname TEXT, Strasse TEXT, Plz TEXT, Ort TEXT, AnzErw INTEGER, AnzKin INTEGER, Anreisetag DATETIME, Abreisetag DATETIME, Bettzeug BIT);
