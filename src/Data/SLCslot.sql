-- SLCslot.mdb: the slot template ("Template") that frmDruck.DataCon2 opens through a working copy.
-- The build makes it with sqlite3; the stand-in in stubs/OleDb.vb opens it.

CREATE TABLE tblInfo (
    Release VARCHAR(20),
    Datum DATETIME,
    author VARCHAR(50),
    str_DBtype VARCHAR(20),
    Rand BIT,
    binaer_Mehrzeilig BIT
);

INSERT INTO tblInfo VALUES ('01.01', '2008-05-14', 'NorveNo', 'Template', FALSE, FALSE);

CREATE TABLE tblSlot (
    iidSlot INTEGER PRIMARY KEY,
    longint_Position INTEGER,
    str_Position VARCHAR(2),
    int16_pageNumber SMALLINT,
    str_Modultyp VARCHAR(50),
    double_Offset DOUBLE,
    binaer_Rand BIT,
    lint_AuswahlTop INTEGER,
    lint_AuswahlLeft INTEGER,
    str_AuswahlName VARCHAR(20),
    byte_TopLinienFarbeR TINYINT,
    byte_TopLinienFarbeG TINYINT,
    byte_TopLinienFarbeB TINYINT
);

-- The 28 slots of page 1: positions 1 to 28, str_Position '01' to '28'.
INSERT INTO tblSlot (longint_Position, str_Position, int16_pageNumber, double_Offset, binaer_Rand,
                     byte_TopLinienFarbeR, byte_TopLinienFarbeG, byte_TopLinienFarbeB)
WITH RECURSIVE slot(n) AS (SELECT 1 UNION ALL SELECT n + 1 FROM slot WHERE n < 28)
SELECT n, printf('%02d', n), 1, 0, FALSE, 0, 0, 0 FROM slot;

CREATE TABLE tblFeldinhalt (
    iidFeldinhalt INTEGER PRIMARY KEY,
    iidSlot INTEGER,
    double_Reihenfolge DOUBLE,
    str_Feldinhalt VARCHAR(255),
    double_Feldhoehe DOUBLE,
    str_Schriftart VARCHAR(50),
    single_Schriftgrad REAL,
    byte_Schriftstyle TINYINT,
    byte_SchriftfarbeR TINYINT,
    byte_SchriftfarbeG TINYINT,
    byte_SchriftfarbeB TINYINT,
    binaer_Gesperrt BIT,
    double_Zeilenposition DOUBLE,
    byte_LinienFarbeR TINYINT,
    byte_LinienFarbeG TINYINT,
    byte_LinienFarbeB TINYINT,
    binaer_Mehrzeilig BIT
);
