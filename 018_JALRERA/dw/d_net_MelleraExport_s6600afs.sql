-- The requesting unit of a position.
SELECT afs, str, plz, ort, CAST(anfmaw AS varchar(20)) AS anfmaw, desxl FROM s6600afs
