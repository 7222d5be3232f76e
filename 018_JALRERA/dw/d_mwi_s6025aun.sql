-- The packaging units of an article with their factor to the base unit and movement kind (beweg).
SELECT s6025aun.art, s6025aun.sno, s6025aun.uni, s6025aun.lagfak, s6025aun.beweg FROM s6025aun ORDER BY s6025aun.sno
