-- Default values of the address manager: AdrVorgabe.BP3DB in the System folder, structure file
-- AdrVorgabeStruk.BP3DB. Each default list is a table with one column named like the table.

CREATE TABLE SKZ1 (SKZ1 TEXT(50));
CREATE TABLE SKZ2 (SKZ2 TEXT(50));
CREATE TABLE SKZ3 (SKZ3 TEXT(50));
CREATE TABLE SKZ4 (SKZ4 TEXT(50));
CREATE TABLE BEZEICHNUNG (BEZEICHNUNG TEXT(50));
CREATE TABLE TITEL (TITEL TEXT(30));
CREATE TABLE ABTEILUNG (ABTEILUNG TEXT(50));
CREATE TABLE BRIEFANREDE (BRIEFANREDE TEXT(80));

-- Category templates (main categories, and sub categories below them) offered for the addresses.
CREATE TABLE Kategorien (
  ID COUNTER PRIMARY KEY,
  HauptKategorie TEXT(50),
  UnterKategorie TEXT(50)
);
