-- The receipt units of an article per client (unistd 1: standard unit), with the supplier and date of the last purchase.
SELECT s1305lek.art, s1305lek.mze, s1305lek.sno, s1305lek.uni, s1305lek.unistd, s1305lek.lie, s1305lek.datlek FROM s1305lek
