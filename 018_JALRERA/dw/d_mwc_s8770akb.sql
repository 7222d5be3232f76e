-- The budget lines of the budget packages.
-- table: s8770akb
-- key: paket, hau, afs, koa, jahr, mon
SELECT paket, mze, hau, afs, koa, jahr, mon, budabgext, umsabgext FROM s8770akb
