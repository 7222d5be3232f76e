-- The suppliers named by a goods receipt from MELLERA.
SELECT lie, lienr FROM s1200lie
