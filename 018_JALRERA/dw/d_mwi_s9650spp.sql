-- The securPharm protocol rows of packs.
-- table: s9650spp
-- key: sppid
SELECT sppid, mze, serialno, chades, bel, actioncode, status FROM s9650spp
