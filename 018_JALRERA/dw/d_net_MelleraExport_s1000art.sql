-- The articles sent to MELLERA.
-- compute: cf_display char(120) = string(art) + ' ' + artcod
SELECT art, artcod, CAST(uni AS varchar(20)) AS uni FROM s1000art
