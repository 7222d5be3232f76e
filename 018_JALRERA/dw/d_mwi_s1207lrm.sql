-- The supplier settings per client: address, interface profile (ociprf) and discount.
-- table: s1207lrm
-- key: lie, mze
SELECT lie, mze, str, plz, ort, tel, fax, ociprf, rabproz FROM s1207lrm
