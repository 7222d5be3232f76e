-- The movement data of an article per client (last purchase price lek, prices gdp, gdpnew in the new currency).
SELECT s2007abw.art, s2007abw.mze, s2007abw.lek, s2007abw.gdp, s2007abw.gdpnew FROM s2007abw
