-- The receipt units of an article per client (unistd 1: standard unit).
SELECT s1305lek.art, s1305lek.mze, s1305lek.sno, s1305lek.uni, s1305lek.unistd FROM s1305lek
