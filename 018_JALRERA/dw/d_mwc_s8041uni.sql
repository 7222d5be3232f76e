-- The units (Verpackungsformen) of a profile as the partner names them.
-- table: s8041uni
-- key: prf, uni
SELECT prf, uni, uniext FROM s8041uni
