-- The picking document sent to MELLERA: a customer return (Rck = 1) goes as LR, a delivery as ZLR; StaLog marks it sent.
-- table: s2700kko
-- key: abg
-- compute: cf_lieferart char(3) = if(rck = 1, 'LR', 'ZLR')
SELECT abg, mze, afs, rck, stalog, auart AS cf_auart, CAST(lag AS varchar(20)) AS cf_lagerort, dubu AS cf_dubu FROM s2700kko
