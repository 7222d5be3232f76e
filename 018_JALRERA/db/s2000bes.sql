CREATE TABLE s2000bes (bes integer PRIMARY KEY, mze integer, art integer, lag integer, cha integer, datver timestamp, bla integer, bel integer, pos integer, mng numeric(14,4));
