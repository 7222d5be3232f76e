-- The installed licences (package, client, module, licence key). No rows ship.
-- table: licence
SELECT paket, dummy, cli, mod, liz, kunde FROM licence
