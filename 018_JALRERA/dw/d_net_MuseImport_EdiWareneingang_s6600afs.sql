-- The stations of an EDI goods receipt, by their number in MUSE (anfmaw).
SELECT s6600afs.afs, s6600afs.anfmaw, s6600afs.des FROM s6600afs
