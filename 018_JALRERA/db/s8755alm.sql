-- The lines of an outgoing delivery message package (s8700pak): issue line (abg, pos), request line (anf, anfpos), quantities in
-- stock units (menge, mengenach with factor lagfak), nlkz 1 while a back order is open.
CREATE TABLE s8755alm (paket integer NOT NULL, abg varchar(24) NOT NULL, pos integer NOT NULL, hau integer, afs integer, art integer, dsart varchar(100),
  menge numeric(15,4), mengenach numeric(15,4), nlkz integer, lagfak numeric(15,4), pat varchar(20), txt varchar(400), anf varchar(24),
  anfpos integer, reznr varchar(24), psr varchar(20), PRIMARY KEY (paket, abg, pos));
