-- The units of an interface profile with their external names.
-- table: s8041uni
-- key: prf, uni
SELECT prf, uni, uniext FROM s8041uni
