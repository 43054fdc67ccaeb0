-- Schema of the booklet file (SGUUSR.dat) as SQLite; HeftNr is the autonumber.
CREATE TABLE SCCAufgabenhefte (HeftNr INTEGER PRIMARY KEY AUTOINCREMENT, HeftGUID TEXT, HeftTyp TEXT, Ort TEXT, Datum TEXT,
    Pruefer TEXT, Bearbeitungsstand TEXT, Titel TEXT, Untertitel TEXT, Seitentitel TEXT, ArbeitsblattTitel TEXT,
    LoesungsmatrixTitel TEXT, Fragen TEXT, FragenSortiert TEXT);
