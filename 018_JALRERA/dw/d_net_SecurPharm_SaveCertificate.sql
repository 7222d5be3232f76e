-- The SecurPharm profiles that get an archived certificate.
-- table: s8040prf
-- key: prf
SELECT prf, dtch1, dtch2, dtch4, dtch5, dtint10, dtdatum1, dtdatum2 FROM s8040prf
