-- The installation (version, customer) that of_init checks against the started version.
-- table: s6800gsp
-- key: gsp
SELECT gsp, versakt, iv, kunde, cur, curnew, datcurnew, des, desxl FROM s6800gsp
