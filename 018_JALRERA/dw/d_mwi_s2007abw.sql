-- The article movement data per client (purchase and average prices).
-- table: s2007abw
-- key: art, mze
SELECT s2007abw.art, s2007abw.mze, s2007abw.lek, s2007abw.gdp, s2007abw.gdpnew FROM s2007abw
