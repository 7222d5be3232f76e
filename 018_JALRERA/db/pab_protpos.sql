CREATE TABLE pab_protpos (prot_id integer, prot_pos integer, pos_date timestamp, actioncode varchar(40), pos_txt varchar(4000), PRIMARY KEY (prot_id, prot_pos));
