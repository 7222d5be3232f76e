-- The houses (Häuser).
-- table: s6610hau
-- key: hau
SELECT hau, abbr, des, desxl, cli, nat, str, plz, ort FROM s6610hau
