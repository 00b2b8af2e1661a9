-- Tables of a project's object database <ProNr>.BP3OB (folder [Pfade] OBJEKT) that the project tree dialog
-- (004) reads: the orders of the project and their payments. Jet DDL with Access type names; one statement per ';'.

CREATE TABLE tblAuftrag (
  IDAuf COUNTER PRIMARY KEY,
  sAufNr TEXT(50),
  nUntNr LONG DEFAULT 0,
  sAufBez TEXT(255),
  sSuchname TEXT(100)
);

CREATE TABLE tblZahlung (
  lIDZahl COUNTER PRIMARY KEY,
  IdAufZahl LONG NOT NULL,
  sKZAZ TEXT(5),
  nAZNr LONG DEFAULT 0,
  sAZBez TEXT(255)
);
