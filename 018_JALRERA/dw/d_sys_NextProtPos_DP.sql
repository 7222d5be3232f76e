-- The last line number of a protocol.
SELECT MAX(prot_pos) AS prevpos FROM pab_protpos WHERE prot_id = :al_protid
