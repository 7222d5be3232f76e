-- Auftragsstatus: Request lines (s8850spo status 90) of a request (client, requesting unit, request number, line or 0 for all).
-- arguments: al_mze, al_afs, as_anf, al_pos
SELECT s.anf AS abg, s.pos, s.menge AS mengebasis FROM s8850spo s JOIN s8800pak p ON p.paket = s.paket
WHERE p.mze = :al_mze AND s.afs = :al_afs AND s.anf = :as_anf AND (:al_pos = 0 OR s.pos = :al_pos) AND s.status = 90
