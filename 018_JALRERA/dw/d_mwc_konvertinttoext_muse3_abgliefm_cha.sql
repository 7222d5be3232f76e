-- The batches of the delivery message lines, quantities in base units.
SELECT s8755alm.abg, s8755alm.pos, s8756alc.sno, s8756alc.menge * s8755alm.lagfak AS menge, s8756alc.chades, s8756alc.sernr, s8756alc.datver
FROM s8755alm JOIN s8756alc ON s8756alc.paket = s8755alm.paket AND s8756alc.abg = s8755alm.abg AND s8756alc.pos = s8755alm.pos
