-- The communication partners (Kommunikationspartner) with their addresses and logins.
-- table: s8200srv
-- key: srvid
SELECT srvid, des, url1, url2, url3, url4, url5, url6, portnr, logid, logpass, sapuser, sappwd, usrmuse, pwdmuse FROM s8200srv
