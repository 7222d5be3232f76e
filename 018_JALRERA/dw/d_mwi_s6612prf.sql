-- The invoicing profiles (price system, price concept, tax, surcharges).
-- table: s6612prf
-- key: prf
SELECT prf, des, preissys, preiskonf, tax, takeauf, takeaufd, aufbet, traeger FROM s6612prf
