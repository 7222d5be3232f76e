-- The order's supplier, with its second (return) address.
SELECT lie, lienr, mat, des, str2, plz2, ort2, tel2, fax2 FROM s1200lie
