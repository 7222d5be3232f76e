-- The article names per house.
SELECT s1060ahb.art, s1060ahb.hau, s1060ahb.artbez FROM s1060ahb
