-- The received goods receipts (delivery notes) of the interfaces.
-- table: s8840zok
-- key: paket, sno
SELECT paket, sno, status, mze, datbel, zuoedi, belnrext, lienr, lie FROM s8840zok
