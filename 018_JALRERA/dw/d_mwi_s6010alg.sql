-- The storage locations (s6001lag) of an article.
SELECT s6010alg.art, s6010alg.lag FROM s6010alg
