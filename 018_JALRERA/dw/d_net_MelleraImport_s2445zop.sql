-- The positions of a return that MELLERA confirms; cf_Artikel names the article.
SELECT zuo, pos, art, mengeges, (SELECT s1000art.artbez FROM s1000art WHERE s1000art.art = s2445zop.art) AS cf_artikel FROM s2445zop
