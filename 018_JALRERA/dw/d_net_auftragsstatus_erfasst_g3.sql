-- Auftragsstatus G3: Request lines (s8850spo status 20) of a request (client, requesting unit, request number, line or 0 for all, request date).
-- arguments: al_mze, al_afs, as_anf, al_pos, ad_dat
SELECT s.anf AS abg, s.pos, s.menge, CAST(NULL AS varchar(10)) AS uni, 1 AS lagfak, CAST(NULL AS timestamp) AS dattermin, s.art, s.dsart, s.postxt AS txt, s.arcidinfo AS arcid FROM s8850spo s JOIN s8800pak p ON p.paket = s.paket
WHERE p.mze = :al_mze AND s.afs = :al_afs AND s.anf = :as_anf AND (:al_pos = 0 OR s.pos = :al_pos) AND s.status = 20 AND CAST(s.datbel AS date) = :ad_dat
