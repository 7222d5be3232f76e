-- The documentation lines of a package.
-- table: s8870dok
-- key: paket, sno
SELECT paket, sno, art, artnum, artbez, chades, sernr, menge, abbrhau, anfmaw, ctr, appldt, opnr, opdes, opvme, fallnr, patid, patname,
  patchr, patnamechr, patbirthd, dic, dicname, dicchr, reznr, dokuidext, dokutypid, mengevip, txt, matmze, mze, usrfrei, usrerf, arcidbef,
  arciddok, datfrei FROM s8870dok
