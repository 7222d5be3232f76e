-- The attachments (documents) of the request lines that n_net_anforderung saves.
CREATE TABLE s8852doc (paket integer NOT NULL, anf varchar(24), pos integer NOT NULL, sno integer NOT NULL, documentid integer,
  documenttyp integer, documentname varchar(255), txt varchar(400), PRIMARY KEY (paket, pos, sno));
