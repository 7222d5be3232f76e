-- The generic groups of an article.
SELECT s6105awr.art, s6105awr.wir, s6100wir.mat AS s6100wir_mat FROM s6105awr JOIN s6100wir ON s6100wir.wir = s6105awr.wir
