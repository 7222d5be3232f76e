-- The additional texts of an article per client.
SELECT art, mze, typ, arcid, txt, datt FROM s1041amt
