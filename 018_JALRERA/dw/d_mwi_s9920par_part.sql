-- The parameters valid for an application, client and user (empty scope: valid for all); lvl: 3 user, 2 client, 1 application.
-- arguments: as_app, as_mand, as_user
-- table: s9920par
-- key: paket, sect, parm, valid_app, mand, guw, lfd
SELECT paket, sect, parm, valid_app, mand, guw, lfd, val, CASE WHEN guw <> '' THEN 3 WHEN mand <> '' THEN 2 ELSE 1 END AS lvl FROM s9920par WHERE valid_app IN (:as_app, '') AND mand IN (:as_mand, '') AND guw IN (:as_user, '')
