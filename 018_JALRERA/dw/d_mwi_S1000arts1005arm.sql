-- The articles with their client assignment (s1005arm).
SELECT s1000art.art, s1000art.artnum, s1005arm.mze AS s1005arm_mze FROM s1000art, s1005arm WHERE s1005arm.art = s1000art.art
