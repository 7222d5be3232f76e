-- The articles.
-- table: s1000art
-- key: art
SELECT art, mat, artnum, artbez FROM s1000art
