-- The SecurPharm handling messages by their id (Hid).
-- table: s9651sph
-- key: hid
SELECT hid, text, crd, chd FROM s9651sph
