-- Postcode directory: PLZ.BP3DB in the System folder (a few entries; the full directory is loaded into it).
CREATE TABLE PLZ_Ort (
  PLZ TEXT(10) NOT NULL,
  Ort TEXT(50) NOT NULL
);

INSERT INTO PLZ_Ort (PLZ, Ort) VALUES ('10115', 'Berlin');
INSERT INTO PLZ_Ort (PLZ, Ort) VALUES ('20095', 'Hamburg');
INSERT INTO PLZ_Ort (PLZ, Ort) VALUES ('50667', 'Köln');
INSERT INTO PLZ_Ort (PLZ, Ort) VALUES ('60311', 'Frankfurt am Main');
INSERT INTO PLZ_Ort (PLZ, Ort) VALUES ('80331', 'München');
