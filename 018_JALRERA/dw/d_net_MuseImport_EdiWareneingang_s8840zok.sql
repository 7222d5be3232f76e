-- The header of an imported EDI goods receipt.
-- table: s8840zok
-- key: paket, sno
SELECT s8840zok.paket, s8840zok.sno, s8840zok.mze, s8840zok.abbrmze, s8840zok.desmze, s8840zok.lie, s8840zok.lienr, s8840zok.deslie, s8840zok.zuoedi,
 s8840zok.belnrext, s8840zok.datbel, s8840zok.datgen, s8840zok.status, s8840zok.edistatus FROM s8840zok
