-- The articles of an EDI goods receipt.
SELECT s1000art.art, s1000art.artnum, s1000art.artcod, CAST(s1000art.uni AS varchar(20)) AS uni FROM s1000art
