-- The manufacturers of the articles with their address.
SELECT s6115ahr.art, s6115ahr.her, s6110her.name AS s6110her_name, s6110her.str AS s6110her_str, s6110her.plz AS s6110her_plz, s6110her.ort AS s6110her_ort, s6110her.nat AS s6110her_nat, s6110her.herext AS s6110her_herext FROM s6115ahr JOIN s6110her ON s6110her.her = s6115ahr.her
