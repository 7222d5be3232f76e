-- The protocols of an interface profile, with their status and text.
-- table: s8048eko
-- key: prf, protid
SELECT prf, protid, protdat, txt, status FROM s8048eko
