-- The counted articles.
-- compute: cf_display char(120) = string(art) + ' ' + artcod
SELECT art, artcod FROM s1000art
