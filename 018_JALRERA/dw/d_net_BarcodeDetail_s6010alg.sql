-- The storage locations of the articles, with their store.
SELECT s6010alg.art, s6010alg.lag, s6001lag.mat AS s6001lag_mat, s6001lag.des AS s6001lag_des FROM s6010alg JOIN s6001lag ON s6001lag.lag = s6010alg.lag
