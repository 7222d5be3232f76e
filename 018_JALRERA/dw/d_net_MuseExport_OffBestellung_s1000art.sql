-- The articles of the open orders with their per-client settings (s1005arm).
SELECT s1000art.art, s1000art.artnum, s1000art.artcod, s1000art.artbez, CAST(s1000art.uni AS varchar(20)) AS uni, s1005arm.mze AS s1005arm_mze,
 s1005arm.chaaus AS s1005arm_chaaus, s1005arm.diczuo AS s1005arm_diczuo, s1005arm.patzuo AS s1005arm_patzuo, s1005arm.vdatzuo AS s1005arm_vdatzuo,
 s1005arm.sernrpfl AS s1005arm_sernrpfl
FROM s1000art LEFT JOIN s1005arm ON s1005arm.art = s1000art.art
