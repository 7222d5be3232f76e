-- The order header an OCI punch-out fills, with the interface profile of its supplier for the client (s1207lrm).
-- table: s2420bek
-- key: bes
SELECT s2420bek.bes, s2420bek.mze, s2420bek.lie, s2420bek.lag, s2420bek.afs, s2420bek.hau, s2420bek.kdn, s2420bek.cur, s2420bek.datbel, s2420bek.status,
 s2420bek.rabattproz, s2420bek.ocistatus, s2420bek.nachbearb, s1207lrm.ociprf AS s1207lrm_ociprf
FROM s2420bek LEFT JOIN s1207lrm ON s1207lrm.lie = s2420bek.lie AND s1207lrm.mze = s2420bek.mze
