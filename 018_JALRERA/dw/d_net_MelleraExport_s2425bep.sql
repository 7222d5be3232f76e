-- The order's positions; dcf_Action is set by the export (0 all, 1 new, 2 changed, 3 deleted), cf_Action is the IDoc's ACTION.
-- compute: cf_action char(3) = if(dcf_action = 3, '003', if(dcf_action = 2, '002', '001'))
-- compute: cf_verarb char(1) = if(verarb = 1, 'X', '')
SELECT bes, pos, mze, art, afs, lieartnum, lieartbez AS cf_lieartbez, ean, menge AS cf_menge, verarb, 0 AS dcf_action FROM s2425bep
