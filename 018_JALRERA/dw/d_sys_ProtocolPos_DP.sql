-- The lines of a protocol.
-- table: pab_protpos
-- key: prot_id, prot_pos
SELECT prot_id, prot_pos, pos_date, actioncode, pos_txt FROM pab_protpos
