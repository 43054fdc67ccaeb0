-- Schema of the question catalogue (SGUFK.dat, SGUMA.dat) as SQLite, with the tables and columns
-- that ObjectStore and SCCDataSet read.
CREATE TABLE Info (Name TEXT, Typ TEXT, Version TEXT);
CREATE TABLE SCCSachgebiete (SachgebietNr INTEGER PRIMARY KEY AUTOINCREMENT, SachgebietKurz TEXT, SachgebietText TEXT, LZPruefZahl INTEGER);
CREATE TABLE SCCThemen (ThemaNr INTEGER PRIMARY KEY AUTOINCREMENT, SachgebietNr INTEGER REFERENCES SCCSachgebiete, ThemaKurz TEXT, ThemaText TEXT);
CREATE TABLE SCCLernziele (LernzielNr INTEGER PRIMARY KEY AUTOINCREMENT, ThemaNr INTEGER REFERENCES SCCThemen, LernzielKurz TEXT, LernzielText TEXT);
CREATE TABLE SCCFragen (FrageNr INTEGER PRIMARY KEY AUTOINCREMENT, LernzielNr INTEGER REFERENCES SCCLernziele, FrageKurz TEXT, FrageText TEXT,
    FrageTyp TEXT, Richtig TEXT, Gesperrt INTEGER NOT NULL DEFAULT 0);
CREATE TABLE SCCAntworten (AntwortNr INTEGER PRIMARY KEY AUTOINCREMENT, FrageNr INTEGER REFERENCES SCCFragen, AntwortKurz TEXT, AntwortText TEXT);
-- Gesperrt is a Yes/No column: as in Jet, True is stored as -1, whatever non-zero value is written.
CREATE TRIGGER SCCFragen_Gesperrt AFTER UPDATE OF Gesperrt ON SCCFragen WHEN NEW.Gesperrt NOT IN (0, -1)
BEGIN
    UPDATE SCCFragen SET Gesperrt = -1 WHERE FrageNr = NEW.FrageNr;
END;
