-- The requesting unit of a position, with the GLN of its partner; cf_Display names it for the protocol.
-- compute: cf_display char(300) = anfmaw + ' ' + desxl
SELECT afs, name, name2, str, plz, ort, tel, fax, CAST(anfmaw AS varchar(20)) AS anfmaw, desxl, (SELECT s8520par.iln FROM s8520par WHERE s8520par.afs = s6600afs.afs) AS s8520par_iln FROM s6600afs
