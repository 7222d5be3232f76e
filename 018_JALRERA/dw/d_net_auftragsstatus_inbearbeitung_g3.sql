-- Auftragsstatus G3: Issue lines (s2710kpo status 2) of a request (client, requesting unit, request number, line or 0 for all, request date).
-- arguments: al_mze, al_afs, as_anf, al_pos, ad_dat
SELECT abg, pos, menge, uni, lagfak, dattermin, art, dsart, txt, arcid FROM s2710kpo
WHERE mze = :al_mze AND afs = :al_afs AND anf = :as_anf AND (:al_pos = 0 OR anfpos = :al_pos) AND status = 2 AND CAST(datanf AS date) = :ad_dat
