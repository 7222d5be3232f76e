-- The requesting units, deleted ones last, newest change first.
-- sort: loe A, chd D
-- table: s6600afs
-- key: afs
SELECT afs, mze, hau, des, desxl, anfmaw, loe, sperre, name, name2, str, plz, ort, tel, fax, chd, datf, datt FROM s6600afs
