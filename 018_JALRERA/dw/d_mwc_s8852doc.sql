-- The attachments of the request lines.
-- table: s8852doc
-- key: paket, pos, sno
SELECT paket, anf, pos, sno, documentid, documenttyp, documentname, txt FROM s8852doc
