-- The requesting units (Anforderungsstellen) of the clients.
-- table: s6600afs
-- key: afs
SELECT afs, mze, hau, des, desxl, anfmaw, loe, sperre, name, name2, str, plz, ort, tel, fax, chd, datf, datt FROM s6600afs
