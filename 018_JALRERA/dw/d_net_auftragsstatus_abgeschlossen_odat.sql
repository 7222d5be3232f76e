-- Auftragsstatus: Issue lines (s2710kpo status 6) of a request (client, requesting unit, request number, line or 0 for all).
-- arguments: al_mze, al_afs, as_anf, al_pos
SELECT abg, pos, mengebasis FROM s2710kpo
WHERE mze = :al_mze AND afs = :al_afs AND anf = :as_anf AND (:al_pos = 0 OR anfpos = :al_pos) AND status = 6
