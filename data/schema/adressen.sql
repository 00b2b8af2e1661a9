-- Address database: ADRESSEN.BP3DB in the Adressen folder, every *.BP3AD file the user opens or
-- saves, and the empty structure file ADRSTRUK.BP3DB (STRUKTUREN folder) that new ones are copied from.
-- Format of all schema files: Access (Jet) DDL run through the DB engine, one statement per ";",
-- "--" lines are comments. Numbers and Yes/No fields default to 0 as in Access.

-- Addresses; TypAdrID 0 (or NULL in old files) = main address, > 0 = additional address of that ID.
-- Bemerkung is the long text (editor document), Bemerkung_Text its plain text.
CREATE TABLE ADR (
  ID COUNTER PRIMARY KEY,
  Edit BIT DEFAULT 0,
  Code TEXT(20),
  AdrNr LONG DEFAULT 0,
  Suchname TEXT(50),
  Bezeichnung TEXT(50),
  Name1 TEXT(80) DEFAULT '',
  Name2 TEXT(80),
  Strasse TEXT(80),
  Postfach TEXT(20),
  Land TEXT(30),
  PLZ TEXT(10),
  Ort TEXT(50),
  Telefon1 TEXT(30),
  Ansprechpartner TEXT(80),
  Telefon2 TEXT(30),
  Mobil TEXT(30),
  EMail TEXT(100),
  Internet TEXT(100),
  BLZ TEXT(12),
  Bank TEXT(60),
  Konto TEXT(20),
  Bankeinzug BIT DEFAULT 0,
  Briefanrede TEXT(80),
  Hinweis TEXT(255),
  GebDat TEXT(10),
  BemerkungHoch BIT DEFAULT 0,
  SKZ1 TEXT(50),
  SKZ2 TEXT(50),
  SKZ3 TEXT(50),
  SKZ4 TEXT(50),
  dosbem TEXT(50),
  Aktualisierung DATETIME,
  LastUser TEXT(30),
  Akt_SB_ID LONG DEFAULT 0,
  Farbkennung TEXT(1),
  ASID LONG DEFAULT 0,
  ASVersion LONG DEFAULT 0,
  ASGewerk TEXT(100),
  Feld1 TEXT(100),
  Feld2 TEXT(100),
  Feld3 TEXT(100),
  Feld4 TEXT(100),
  Telefax TEXT(30),
  Steuernummer TEXT(30),
  TypAdrID LONG DEFAULT 0,
  Bemerkung_Text MEMO,
  TypBezeichnung TEXT(50),
  IBAN TEXT(34),
  BIC TEXT(11),
  Bemerkung LONGBINARY
);

-- Contact persons of an address; SB_BemerkungHoch = same address as the main address (Yes = -1).
CREATE TABLE SB (
  SB_ID COUNTER PRIMARY KEY,
  SB_AdrID LONG DEFAULT 0,
  SB_Titel TEXT(30),
  SB_Name TEXT(80),
  SB_Strasse TEXT(80),
  SB_Postfach TEXT(20),
  SB_Land TEXT(30),
  SB_PLZ TEXT(10),
  SB_Ort TEXT(50),
  SB_Telefon1 TEXT(30),
  SB_Telefon2 TEXT(30),
  SB_Telefax TEXT(30),
  SB_Mobil TEXT(30),
  SB_Email TEXT(100),
  SB_Internet TEXT(100),
  SB_BriefAnrede TEXT(80),
  SB_Abteilung TEXT(50),
  SB_GebDat TEXT(10),
  SB_Hinweis TEXT(255),
  SB_BemerkungHoch BIT DEFAULT 0
);

-- Categories of an address: a main category, or a sub category below one (main category "LB" holds the LB entries).
CREATE TABLE KAT (
  KAT_ID COUNTER PRIMARY KEY,
  KAT_AdrID LONG DEFAULT 0,
  KAT_HauptKategorie TEXT(50),
  KAT_UnterKategorie TEXT(50)
);
