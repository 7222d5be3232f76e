-- The protocol headers (id generated as PAB_PROT_ID).
-- table: pab_prot
-- key: prot_id
SELECT prot_id, start_date, user_id, app_code, pc_name, db_session, section, sheet, control, prot_txt, kennzprot, run_result FROM pab_prot
