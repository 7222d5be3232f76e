-- The suppliers of the open orders.
-- compute: cf_lieferant char(300) = if(isnull(desxl), des, desxl)
SELECT s1200lie.lie, s1200lie.lienr, s1200lie.des, s1200lie.desxl FROM s1200lie
