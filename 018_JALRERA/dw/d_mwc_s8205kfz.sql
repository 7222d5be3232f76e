-- The formats (FmtTyp, FmtId) assigned to each communication partner.
-- table: s8205kfz
-- key: srvid, fmttyp, fmtid
SELECT srvid, fmttyp, fmtid FROM s8205kfz
