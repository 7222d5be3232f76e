-- The budget lines of a budget package: target (budabgext) and actual (umsabgext) per house, unit, cost type and month.
CREATE TABLE s8770akb (paket integer NOT NULL, mze integer, hau integer, afs integer, koa integer, jahr integer, mon integer NOT NULL,
  budabgext numeric(15,2), umsabgext numeric(15,2), PRIMARY KEY (paket, hau, afs, koa, jahr, mon));
