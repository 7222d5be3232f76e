-- The outgoing packages (delivery messages FmtTyp 50, budget data FmtTyp 70); status 15 ready, 20 sent.
CREATE TABLE s8700pak (paket integer PRIMARY KEY, mze integer, srvid integer, fmtid integer, fmttyp integer, status integer, datcrt timestamp);
