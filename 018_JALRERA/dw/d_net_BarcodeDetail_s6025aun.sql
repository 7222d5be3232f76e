-- The packaging units of the articles, one group per article.
-- sort: art A, sno A
-- group: art
SELECT s6025aun.art, s6025aun.sno, s6025aun.uni, s6025aun.lagfak FROM s6025aun
