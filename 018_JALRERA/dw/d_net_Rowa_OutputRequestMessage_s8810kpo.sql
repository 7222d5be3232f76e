-- The received lines of a Rowa message (per article, or per batch where the article requires one).
-- table: s8810kpo
-- key: paket, pos
SELECT paket, pos, abg, status, artid, art, container, chades, gmengege, mze, hau, kdn, afs, psr FROM s8810kpo
