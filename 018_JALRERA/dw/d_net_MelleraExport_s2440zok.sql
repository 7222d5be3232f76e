-- The goods receipt (here: a return to the supplier) sent to MELLERA.
SELECT zuo, mze, lie, belnrext FROM s2440zok
