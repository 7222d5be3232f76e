CREATE TABLE s6611ham (hau integer, mze integer, afspsr integer, museakt integer, musesrvid integer, taxgkz integer, gkzls integer, prf integer, PRIMARY KEY (hau, mze));
