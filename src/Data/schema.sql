-- The program's databases, made by the build (target MakeDatabases in AlarmStickies2.vbproj):
--     sqlite3 -bail :memory: < schema.sql
-- run in an empty folder, whose Stickies.mdb, StickiesLogs.mdb and Rubrica.mdb are then copied
-- to the output folder. They keep the .mdb names the program uses, but they are SQLite files:
-- stubs/OleDb.vb hands the forms' OleDb calls to Mono.Data.Sqlite.
-- Column types are the ones Mono.Data.Sqlite maps to the .NET types the forms write and read:
-- DATETIME -> DateTime (stored as ISO-8601 text), INT -> Int32, INTEGER -> Int64, REAL -> Single,
-- TEXT -> String. The forms address columns by position, so the order matters; the names do
-- not, except TESTO (FrmListO), Testo and Numero (FrmRubrica's search), which they quote.

-- Stickies.mdb: the notes. Columns in the order FrmPanel1.SalvaData writes them.
ATTACH DATABASE 'Stickies.mdb' AS notes;
CREATE TABLE notes.Post (
    Creazione    DATETIME PRIMARY KEY,  -- 0 creation time, the key of every update and delete
    Allarme      DATETIME,              -- 1 alarm time
    Larghezza    INT,                   -- 2 width
    Altezza      INT,                   -- 3 height
    Colore       INT,                   -- 4 ARGB colour (Color.ToArgb, often negative)
    Carattere    TEXT,                  -- 5 font family name
    Allineamento INT,                   -- 6 text alignment (HorizontalAlignment)
    TESTO        TEXT,                  -- 7 the note's text
    Stato        INT,                   -- 8 state: 0 alarm passed, 1 alarm ahead, 2 to open
    Dimensione   REAL,                  -- 9 font size in points
    Stile        INT                    -- 10 font style (FontStyle flags)
) WITHOUT ROWID;  -- stored in key order, so SELECT * lists the notes by creation time

-- StickiesLogs.mdb: expired notes. The same table: FrmMain.CreateLogStickie copies rows across
-- by position.
VACUUM notes INTO 'StickiesLogs.mdb';

-- Rubrica.mdb: recurrences and address book.
ATTACH DATABASE 'Rubrica.mdb' AS rubrica;

-- Recurrences, written by FrmRecurrences and read by FrmMain.Timer_Notify_Elapsed. FrmRecurrences
-- adds rows without a key, so the key numbers itself.
CREATE TABLE rubrica.Post (
    Id       INTEGER PRIMARY KEY AUTOINCREMENT,  -- 0 key
    Data     DATETIME,                           -- 1 date (only day and month are used)
    Testo    TEXT,                               -- 2 text
    Notifica INT                                 -- 3 notify flag: 1 yes, 0 no
);

-- Address book: one table per page, TabPage1 ... TabPage21. FrmRubrica shows rows 1-20 in its
-- left grid and rows 21-40 in its right one, reads and writes columns 2 and 3 only, and never
-- adds rows, so each table ships with 40 blank rows (empty strings, not NULL).
--   Id 0 key (1-40, the display order); Riga 1 the row's place in its grid (1-20, unused by the
--   code); Testo 2 name or text; Numero 3 number.
CREATE TEMP TABLE Blank AS
    WITH RECURSIVE r(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM r WHERE i < 40)
    SELECT i AS Id, (i - 1) % 20 + 1 AS Riga, '' AS Testo, '' AS Numero FROM r;

CREATE TABLE rubrica.TabPage1 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage1 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage2 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage2 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage3 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage3 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage4 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage4 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage5 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage5 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage6 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage6 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage7 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage7 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage8 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage8 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage9 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage9 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage10 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage10 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage11 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage11 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage12 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage12 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage13 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage13 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage14 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage14 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage15 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage15 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage16 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage16 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage17 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage17 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage18 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage18 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage19 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage19 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage20 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage20 SELECT * FROM Blank;
CREATE TABLE rubrica.TabPage21 (Id INTEGER PRIMARY KEY, Riga INT, Testo TEXT, Numero TEXT);
INSERT INTO rubrica.TabPage21 SELECT * FROM Blank;
