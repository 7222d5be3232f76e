-- The picking positions; n_mwi_PlusField fills in the supplier's article number and supplier (dcf_).
SELECT abg, pos, art, mze, anf, anfdat, menge AS dcf_menge, komtyp AS cf_komtyp, txt, CAST(NULL AS varchar(40)) AS dcf_lieartnum, CAST(NULL AS varchar(20)) AS dcf_lienr FROM s2710kpo
