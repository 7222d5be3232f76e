-- The follow-up messages (Nachbearbeitung) of a document's positions.
-- table: s2022pic
-- key: tblid, bel, pos, category
SELECT tblid, bel, pos, category, typ, desxxl FROM s2022pic
