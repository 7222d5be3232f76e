-- The houses per client.
-- table: s6611ham
-- key: hau, mze
SELECT hau, mze, afspsr, museakt, musesrvid, taxgkz, prf FROM s6611ham
