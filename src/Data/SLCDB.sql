-- SLCDB.mdb: the field-attribute database ("DB-Source") that frmStart.DataCon opens.
-- The build makes it with sqlite3; the stand-in in stubs/OleDb.vb opens it.

CREATE TABLE tblInfo (
    str_actualLanguage VARCHAR(20),
    str_separator VARCHAR(10),
    Release VARCHAR(20),
    Datum DATETIME,
    author VARCHAR(50),
    str_DBtype VARCHAR(20)
);

INSERT INTO tblInfo VALUES ('English', ';', '01.01', '2008-05-14', 'NorveNo', 'DB-Source');

CREATE TABLE tblLanguage (
    iidLanguage INTEGER PRIMARY KEY,
    str_LanguageShort VARCHAR(5),
    str_Language VARCHAR(20),
    -- the start screen
    str_lblTitel VARCHAR(100),
    str_gbxFormular VARCHAR(50),
    str_rbnFormular1 VARCHAR(50),
    str_cmdAbbrechen VARCHAR(20),
    str_cmdWeiter VARCHAR(20),
    -- the editor's menus
    str_ItemDatei VARCHAR(50),
    str_MenuItemOpenFile VARCHAR(50),
    str_MenuItemSave VARCHAR(50),
    str_MenuItemSaveAs VARCHAR(50),
    str_MenuItemClose VARCHAR(50),
    str_ItemSeiteeinrichten VARCHAR(50),
    str_ItemVorschau VARCHAR(50),
    str_ItemDrucken VARCHAR(50),
    str_ItemBeenden VARCHAR(50),
    str_ItemFormat VARCHAR(50),
    str_ItemSchriftart VARCHAR(50),
    str_ItemSchriftartFeld VARCHAR(50),
    str_ItemSchriftartSpalte VARCHAR(50),
    str_ItemSchriftartFormular VARCHAR(50),
    str_ItemSchriftfarbe VARCHAR(50),
    str_ItemSchriftfarbeFeld VARCHAR(50),
    str_ItemSchriftfarbeSpalte VARCHAR(50),
    str_ItemSchriftfarbeFormular VARCHAR(50),
    str_ItemLinienfarbe VARCHAR(50),
    str_ItemLinienfarbeoberhalb VARCHAR(50),
    str_ItemLinienfarbeunterhalb VARCHAR(50),
    str_ItemLinienfarbeSpalte VARCHAR(50),
    str_ItemLinienfarbeFormular VARCHAR(50),
    str_ItemMehrzeilig VARCHAR(50),
    str_ItemMehrzeiligFeld VARCHAR(50),
    str_ItemMehrzeiligSpalte VARCHAR(50),
    str_ItemMehrzeiligFormular VARCHAR(50),
    str_ItemRand VARCHAR(50),
    str_ItemInfo VARCHAR(50),
    -- the info window
    str_version_DB VARCHAR(50),
    str_street VARCHAR(50),
    str_commune VARCHAR(50),
    str_country VARCHAR(50),
    str_closebutton VARCHAR(50),
    str_ItemLanguage VARCHAR(50),
    str_ItemSchriftartPage VARCHAR(50),
    str_ItemSchriftfarbePage VARCHAR(50),
    str_ItemLinienfarbePage VARCHAR(50),
    str_ItemMehrzeiligPage VARCHAR(50),
    str_version_Slot VARCHAR(50)
);

INSERT INTO tblLanguage VALUES (1, 'EN', 'English',
    'Software tool for the printing on marking strips', 'Form', 'Marking strips for controller modules', 'Cancel', 'start',
    'File', 'Open', 'Save', 'Save as', 'Close', 'Page setup', 'Preview', 'Print', 'Exit',
    'Format', 'Font', 'Field', 'Column', 'Form', 'Font colour', 'Field', 'Column', 'Form',
    'Line colour', 'above', 'below', 'Column', 'Form', 'Multiline', 'Field', 'Column', 'Form', 'Border', 'Info',
    'DB version', 'Sample Street 1', '1000 Sample Town', 'Switzerland', 'Close', 'Language',
    'Page', 'Page', 'Page', 'Page', 'Template version');

INSERT INTO tblLanguage VALUES (2, 'DE', 'Deutsch',
    'Software zum Bedrucken von Beschriftungsstreifen', 'Formular', 'Beschriftungsstreifen für Steuerungsmodule', 'Abbrechen', 'Start',
    'Datei', 'Öffnen', 'Speichern', 'Speichern unter', 'Schliessen', 'Seite einrichten', 'Vorschau', 'Drucken', 'Beenden',
    'Format', 'Schriftart', 'Feld', 'Spalte', 'Formular', 'Schriftfarbe', 'Feld', 'Spalte', 'Formular',
    'Linienfarbe', 'oberhalb', 'unterhalb', 'Spalte', 'Formular', 'Mehrzeilig', 'Feld', 'Spalte', 'Formular', 'Rand', 'Info',
    'DB-Version', 'Musterweg 1', '1000 Musterstadt', 'Schweiz', 'Schliessen', 'Sprache',
    'Seite', 'Seite', 'Seite', 'Seite', 'Vorlagen-Version');

CREATE TABLE tblModultyp (
    iidModultyp INTEGER PRIMARY KEY,
    iidLanguage INTEGER,
    str_Modultyp VARCHAR(50),
    int_Sortieren SMALLINT,
    double_Offset DOUBLE
);

INSERT INTO tblModultyp VALUES (1, 1, 'Input module 8DI', 1, 5);
INSERT INTO tblModultyp VALUES (2, 1, 'Output module 8DO', 2, 5);
INSERT INTO tblModultyp VALUES (3, 2, 'Eingangsmodul 8DI', 1, 5);
INSERT INTO tblModultyp VALUES (4, 2, 'Ausgangsmodul 8DO', 2, 5);

-- The fields of each module type, top to bottom (int_Reihenfolge). A field with int_IOnummer gets
-- 16 * (slot - 1) + int_IOnummer appended, one with binaer_SlotNummer the slot number from 0.
CREATE TABLE tblFeldinhalt (
    iidModultyp INTEGER,
    str_Feldinhalt VARCHAR(255),
    double_Feldhoehe DOUBLE,
    str_Schriftart VARCHAR(50),
    single_Schriftgrad REAL,
    byte_Schriftstyle TINYINT,
    byte_SchriftfarbeR TINYINT,
    byte_SchriftfarbeG TINYINT,
    byte_SchriftfarbeB TINYINT,
    binaer_Gesperrt BIT,
    int_Reihenfolge SMALLINT,
    int_IOnummer INTEGER,
    binaer_SlotNummer BIT,
    binaer_Mehrzeilig BIT
);

INSERT INTO tblFeldinhalt VALUES (1, '8DI', 6, 'Arial', 9, 1, 0, 0, 0, TRUE, 1, NULL, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (1, 'Slot ', 5, 'Arial', 7, 0, 0, 0, 255, FALSE, 2, NULL, TRUE, FALSE);
INSERT INTO tblFeldinhalt VALUES (1, 'I ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 3, 0, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (1, 'I ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 4, 1, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (1, 'I ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 5, 2, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (1, 'I ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 6, 3, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (1, 'Note', 8, 'Arial', 7, 2, 0, 0, 0, FALSE, 7, NULL, FALSE, TRUE);

INSERT INTO tblFeldinhalt VALUES (2, '8DO', 6, 'Arial', 9, 1, 0, 0, 0, TRUE, 1, NULL, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (2, 'Slot ', 5, 'Arial', 7, 0, 0, 0, 255, FALSE, 2, NULL, TRUE, FALSE);
INSERT INTO tblFeldinhalt VALUES (2, 'O ', 5, 'Arial', 7, 0, 192, 0, 0, FALSE, 3, 0, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (2, 'O ', 5, 'Arial', 7, 0, 192, 0, 0, FALSE, 4, 1, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (2, 'Note', 8, 'Arial', 7, 2, 0, 0, 0, FALSE, 5, NULL, FALSE, TRUE);

INSERT INTO tblFeldinhalt VALUES (3, '8DI', 6, 'Arial', 9, 1, 0, 0, 0, TRUE, 1, NULL, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (3, 'Steckplatz ', 5, 'Arial', 7, 0, 0, 0, 255, FALSE, 2, NULL, TRUE, FALSE);
INSERT INTO tblFeldinhalt VALUES (3, 'E ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 3, 0, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (3, 'E ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 4, 1, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (3, 'E ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 5, 2, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (3, 'E ', 5, 'Arial', 7, 0, 0, 0, 0, FALSE, 6, 3, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (3, 'Notiz', 8, 'Arial', 7, 2, 0, 0, 0, FALSE, 7, NULL, FALSE, TRUE);

INSERT INTO tblFeldinhalt VALUES (4, '8DO', 6, 'Arial', 9, 1, 0, 0, 0, TRUE, 1, NULL, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (4, 'Steckplatz ', 5, 'Arial', 7, 0, 0, 0, 255, FALSE, 2, NULL, TRUE, FALSE);
INSERT INTO tblFeldinhalt VALUES (4, 'A ', 5, 'Arial', 7, 0, 192, 0, 0, FALSE, 3, 0, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (4, 'A ', 5, 'Arial', 7, 0, 192, 0, 0, FALSE, 4, 1, FALSE, FALSE);
INSERT INTO tblFeldinhalt VALUES (4, 'Notiz', 8, 'Arial', 7, 2, 0, 0, 0, FALSE, 5, NULL, FALSE, TRUE);
