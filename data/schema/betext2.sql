-- Settings database of the suite: BETEXT2.BP3DB in the System folder. The address manager keeps
-- the names of its extra fields there (Gruppe 'ADRESSEN', Bereich 'FeldNamen1_4').
CREATE TABLE Settings (
  ID COUNTER PRIMARY KEY,
  Gruppe TEXT(50),
  Bereich TEXT(50),
  Setting MEMO,
  isSystem BIT DEFAULT 0,
  Aktualisierung DATETIME
);
