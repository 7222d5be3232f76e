-- The positions of the return; cf_Lagerort is the storage location.
SELECT zuo, pos, art, mengefes, lieartnum, CAST(lag AS varchar(20)) AS cf_lagerort FROM s2445zop
