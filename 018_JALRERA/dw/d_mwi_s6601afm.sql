-- The requesting units per client.
-- table: s6601afm
-- key: afs, mze
SELECT afs, mze, fordkto, museakt, musesrvid, sperre FROM s6601afm
