-- Configuration database of the address manager: AdrConfig.BP3DB in the System folder (or in
-- PROGRAMM with [Adress-Manager\AdrList] ConfigInProgPath=1), structure file AdrConfigStruk.BP3DB.

-- The user's filter tree. Root rows (as modAdressen.WorkOnQuickSpecial makes them): Filter
-- (ParentID 0) with Quick (single-field filter groups), Special (multi-field filters) and
-- Suchwort (long-text keywords) below it. No ";" inside values: statements end at ";".
CREATE TABLE Tree_Filter (
  ID COUNTER PRIMARY KEY,
  ParentID LONG DEFAULT 0,
  [Key] TEXT(255),
  [Text] TEXT(255),
  [Tag] MEMO,
  [Image] TEXT(50)
);

INSERT INTO Tree_Filter ([ParentID], [Key], [Text], [Tag], [Image]) VALUES (0, 'Filter', 'Filter nach Feld', 'Filter', 'FILTER.ROOT');
INSERT INTO Tree_Filter ([ParentID], [Key], [Text], [Tag], [Image]) VALUES (1, 'Quick', 'Änderbare Filter', '+QUICK', 'FILTER.QUICK');
INSERT INTO Tree_Filter ([ParentID], [Key], [Text], [Tag], [Image]) VALUES (1, 'Special', 'Mehrfach-Filter', '+Special', 'FILTER.SPECIAL');
INSERT INTO Tree_Filter ([ParentID], [Key], [Text], [Tag], [Image]) VALUES (1, 'Suchwort', 'Filtern im Langtext', 'Suchwort', 'FILTER.QUICK');
