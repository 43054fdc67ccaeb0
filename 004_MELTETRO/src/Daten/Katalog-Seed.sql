-- A small seed catalogue: areas A to N with the row counts the editor and the random fills use,
-- two topics per area, three Lernziele per row, and per Lernziel one question of Typ "M" and one of
-- Typ "F", each with answers a to c. One more question (A01-F2) is locked.
INSERT INTO Info (Name, Typ, Version) VALUES ('Fragenkatalog Beispiel', 'SCC', '2.0');
INSERT INTO SCCSachgebiete (SachgebietKurz, SachgebietText, LZPruefZahl) VALUES
    ('A', 'Rechtsgrundlagen', 5), ('B', 'Organisation', 5), ('C', 'Gefährdungsbeurteilung', 5), ('D', 'Arbeitsmittel', 5),
    ('E', 'Gefahrstoffe', 5), ('F', 'Brandschutz', 6), ('G', 'Erste Hilfe', 2), ('H', 'Arbeitsstätten', 7),
    ('I', 'Persönliche Schutzausrüstung', 6), ('J', 'Elektrische Gefährdungen', 6), ('K', 'Umweltschutz', 7),
    ('L', 'Gesundheitsschutz', 4), ('M', 'Unterweisung', 3), ('N', 'Notfallmanagement', 4);
INSERT INTO SCCThemen (SachgebietNr, ThemaKurz, ThemaText)
    SELECT SachgebietNr, SachgebietKurz || t.n, SachgebietText || ', Teil ' || t.n
    FROM SCCSachgebiete, (SELECT 1 AS n UNION ALL SELECT 2) AS t ORDER BY SachgebietKurz, t.n;
WITH RECURSIVE z(n) AS (SELECT 1 UNION ALL SELECT n + 1 FROM z WHERE n < 21)
INSERT INTO SCCLernziele (ThemaNr, LernzielKurz, LernzielText)
    SELECT t.ThemaNr, s.SachgebietKurz || printf('%02d', z.n), 'Lernziel ' || z.n || ' im Sachgebiet ' || s.SachgebietText
    FROM SCCSachgebiete AS s JOIN z ON z.n <= 3 * s.LZPruefZahl
    JOIN SCCThemen AS t ON t.SachgebietNr = s.SachgebietNr AND t.ThemaKurz = s.SachgebietKurz || (2 - z.n % 2)
    ORDER BY s.SachgebietKurz, z.n;
INSERT INTO SCCFragen (LernzielNr, FrageKurz, FrageText, FrageTyp, Richtig, Gesperrt)
    SELECT LernzielNr, LernzielKurz || '-' || q.typ || '1', 'Welche Aussage zu ' || LernzielText || ' trifft zu (' || q.typ || ')?',
        q.typ, substr('abc', (LernzielNr + q.k) % 3 + 1, 1), 0
    FROM SCCLernziele, (SELECT 'M' AS typ, 0 AS k UNION ALL SELECT 'F', 1) AS q ORDER BY LernzielKurz, q.typ;
INSERT INTO SCCFragen (LernzielNr, FrageKurz, FrageText, FrageTyp, Richtig, Gesperrt)
    SELECT LernzielNr, 'A01-F2', 'Gesperrte Frage zu ' || LernzielText || '?', 'F', 'a', -1 FROM SCCLernziele WHERE LernzielKurz = 'A01';
INSERT INTO SCCAntworten (FrageNr, AntwortKurz, AntwortText)
    SELECT FrageNr, a.k, 'Antwort ' || a.k || ' zu Frage ' || FrageKurz
    FROM SCCFragen, (SELECT 'a' AS k UNION ALL SELECT 'b' UNION ALL SELECT 'c') AS a ORDER BY FrageNr, a.k;
