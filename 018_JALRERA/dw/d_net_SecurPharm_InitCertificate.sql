-- The SecurPharm profiles (certificate file or archive id, TAN) with their client.
SELECT s8040prf.prf, s8040prf.mze, s6700mze.mat AS s6700mze_mat, s8040prf.dtch3, s8040prf.dtch4, s8040prf.dtint10, CAST(NULL AS text) AS dcf_base64 FROM s8040prf, s6700mze WHERE s6700mze.mze = s8040prf.mze
