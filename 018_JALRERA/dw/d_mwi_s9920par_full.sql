-- All parameters.
-- table: s9920par
-- key: paket, sect, parm, valid_app, mand, guw, lfd
SELECT paket, sect, parm, valid_app, mand, guw, lfd, val FROM s9920par
