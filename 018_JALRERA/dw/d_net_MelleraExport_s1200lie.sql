-- The order's supplier.
SELECT lie, lienr, mat, des FROM s1200lie
