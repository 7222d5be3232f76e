-- The requesting units per client.
-- table: s6601afm
-- key: afs, mze
SELECT afs, mze, fordkto, museakt, musesrvid, sperre, abggrp FROM s6601afm
