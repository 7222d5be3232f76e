-- The installation (version, customer) that of_init checks against the started version.
-- table: s6800gsp
-- key: gsp
SELECT gsp, versakt, iv, kunde FROM s6800gsp
