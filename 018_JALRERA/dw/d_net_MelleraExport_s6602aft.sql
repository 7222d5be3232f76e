-- The unit's house and cost centre in force.
SELECT afs, hau, CAST(ctr AS varchar(20)) AS ctr, datf, datt, (SELECT x8054ctr.desxl FROM x8054ctr WHERE x8054ctr.ctr = s6602aft.ctr) AS x8054ctr_desxl FROM s6602aft
