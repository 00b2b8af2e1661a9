-- Bank directory: BLZ.BP3DB in the System folder (a few entries; the full directory is loaded into it).
CREATE TABLE BLZ_Bank (
  BLZ TEXT(8) NOT NULL,
  Bank TEXT(60) NOT NULL,
  BIC TEXT(11),
  PLZ TEXT(10),
  Ort TEXT(50),
  Bezeichnung TEXT(60)
);

INSERT INTO BLZ_Bank (BLZ, Bank, BIC, PLZ, Ort, Bezeichnung) VALUES ('10000000', 'Bundesbank', 'MARKDEF1100', NULL, 'Berlin', 'BBk Berlin');
INSERT INTO BLZ_Bank (BLZ, Bank, BIC, PLZ, Ort, Bezeichnung) VALUES ('20000000', 'Bundesbank', 'MARKDEF1200', NULL, 'Hamburg', 'BBk Hamburg');
INSERT INTO BLZ_Bank (BLZ, Bank, BIC, PLZ, Ort, Bezeichnung) VALUES ('70000000', 'Bundesbank', 'MARKDEF1700', NULL, 'München', 'BBk München');
