-- The manufacturers (s6110her) of an article (s6115ahr).
SELECT s6115ahr.art, s6115ahr.her, s6110her.hidesxl AS s6110her_hidesxl FROM s6115ahr JOIN s6110her ON s6110her.her = s6115ahr.her
