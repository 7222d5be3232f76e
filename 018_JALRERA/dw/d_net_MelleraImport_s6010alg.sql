-- The articles' storage locations in the client's main store (s6700mze.lag).
SELECT s6010alg.art, s6010alg.lag FROM s6010alg JOIN s6700mze ON s6700mze.lag = s6010alg.lag
