-- The headers of a goods receipt whose status WareneingangChecked sets.
-- table: s8840zok
-- key: paket, sno
SELECT s8840zok.paket, s8840zok.sno, s8840zok.status FROM s8840zok
