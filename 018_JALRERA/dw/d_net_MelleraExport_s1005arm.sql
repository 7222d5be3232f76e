-- The articles' client data, with the supplier's article number and supplier number.
-- compute: cf_lagstat char(4) = string(sta)
-- compute: cf_chaaus char(1) = if(chaaus = 2, 'X', '')
SELECT art, mze, sta, chaaus, CAST(uniabg AS varchar(20)) AS uniabg, lagfakabg, (SELECT MIN(s6026alu.lieartnum) FROM s6026alu WHERE s6026alu.art = s1005arm.art AND s6026alu.lie = s1005arm.lie) AS dcf_lieartnum, (SELECT s1200lie.lienr FROM s1200lie WHERE s1200lie.lie = s1005arm.lie) AS dcf_lienr FROM s1005arm
