CREATE TABLE s2022pic (tblid integer NOT NULL, bel varchar(24) NOT NULL, pos integer NOT NULL, category integer NOT NULL, typ integer, desxxl text, PRIMARY KEY (tblid, bel, pos, category));
