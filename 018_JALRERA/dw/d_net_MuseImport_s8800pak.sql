-- The package of a goods receipt whose status WareneingangChecked sets.
-- table: s8800pak
-- key: paket
SELECT s8800pak.paket, s8800pak.status FROM s8800pak
