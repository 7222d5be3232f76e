-- table: s9650spp
-- key: sppid
SELECT sppid, transclient, mze, ppn, pzn, datver, datverch, chades, serialno, actioncode, status, bel, pos, bla, code, state, reason, errtxt, transserver, hid, responsetime, processingstart, processingcount, crd, chd FROM s9650spp
