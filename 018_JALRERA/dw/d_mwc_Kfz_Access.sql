-- Which licence a format needs per direction (In: import, Out: export). No rows ship.
-- table: kfz_access
-- key: fmtid, fmttyp
SELECT fmtid, fmttyp, "in", "out", licence FROM kfz_access
