-- The interface profiles (Schnittstellenprofile) per client and partner.
-- table: s8040prf
-- key: prf
SELECT prf, mze, srvid, fmtid, des, sta, lag, lie, musepreis, musewgrt, museigrt, museigrt2, museliefm, artnumpre, artprio, artnumprio, pznprio, eanprio, lieartnumprio, repospreisdiff, dtch1, dtch2, dtch3, dtch4, dtch5, dtint1, dtint2, dtint3, dtint4, dtint5, dtint6, dtint10, dtint11, dtdatum1, dtdatum2 FROM s8040prf
