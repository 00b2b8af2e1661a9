-- Project database: PROJEKT.BP3DB in the PROJEKT folder; the tables the address manager reads
-- (LVs and contracts of an address, project filters). Also holds the tables of data/schema/base.sql (BKBNet …).

CREATE TABLE Projekt (
  ID COUNTER PRIMARY KEY,
  ProNr TEXT(20),
  ProBez TEXT(255),
  AdrBauherr LONG DEFAULT 0
);

-- AuftragnehmerId: BieterID (LVAdr) of the contractor of the LV.
CREATE TABLE LVHeader (
  ID COUNTER PRIMARY KEY,
  ProjektID LONG DEFAULT 0,
  LVNr TEXT(20),
  LVBezeichnung TEXT(255),
  AuftragnehmerId LONG DEFAULT 0,
  Waehrung TEXT(3)
);

-- The bidders of an LV (an address each) with their dates and offer sum.
CREATE TABLE LVAdr (
  BieterID COUNTER PRIMARY KEY,
  LVID LONG DEFAULT 0,
  AdrID LONG DEFAULT 0,
  AdrSuchname TEXT(50),
  AnschreibeDatum DATETIME,
  AngebotDatum DATETIME,
  VergabeDatum DATETIME,
  Aufsumme CURRENCY DEFAULT 0,
  sKommentar TEXT(255),
  nRang SHORT DEFAULT 0
);

-- Addresses taking part in a project, e.g. AdrTyp 'Auftrag: Architekt' (LvId 0: not through an LV).
CREATE TABLE ProjAdr (
  ID COUNTER PRIMARY KEY,
  ProjID LONG DEFAULT 0,
  AdrID LONG DEFAULT 0,
  AdrTyp TEXT(50),
  LvId LONG DEFAULT 0
);

-- The project tree dialog (004): the project hierarchy (root levels have ParentKey 0; Projekt.StrukturID points
-- into it), the archive level (ProVers), the projects' room books and object databases, and the columns it reads
-- from Projekt and LVHeader.
CREATE TABLE Projektverwaltung (
  ID COUNTER PRIMARY KEY,
  StrukturBez TEXT(255),
  ParentKey LONG DEFAULT 0,
  StrukturTiefe SHORT DEFAULT 0,
  LFDNR DOUBLE DEFAULT 0,
  ProjektVorhanden BIT DEFAULT 0,
  Aktualisierung DATETIME,
  LastUser LONG
);

CREATE TABLE ProVers (
  Vers_ArchivID LONG
);

CREATE TABLE TabProRb (
  ID COUNTER PRIMARY KEY,
  ProjektID LONG NOT NULL
);

CREATE TABLE TBPROJOBJ (
  ID COUNTER PRIMARY KEY,
  LIDPROJ LONG NOT NULL
);

ALTER TABLE Projekt ADD COLUMN StrukturID LONG DEFAULT 0;
ALTER TABLE Projekt ADD COLUMN Projektstatus LONG DEFAULT 1;
ALTER TABLE Projekt ADD COLUMN Gesichert BIT DEFAULT 0;
ALTER TABLE Projekt ADD COLUMN IsRVProj BIT DEFAULT 0;
ALTER TABLE LVHeader ADD COLUMN ProKosTyp SHORT DEFAULT 0;
ALTER TABLE LVHeader ADD COLUMN LVStatus SHORT DEFAULT 1;
ALTER TABLE LVHeader ADD COLUMN RP_SZ LONG DEFAULT 0;
