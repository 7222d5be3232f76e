-- The supplier's address for the client.
SELECT lie, mze, str, plz, ort, tel, fax FROM s1207lrm
