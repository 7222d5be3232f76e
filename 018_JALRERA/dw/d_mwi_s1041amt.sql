-- The article texts per client and type.
SELECT art, mze, typ, arcid, txt, datt FROM s1041amt
