CREATE TABLE s6611ham (hau integer, mze integer, afspsr integer, museakt integer, musesrvid integer, taxgkz integer, PRIMARY KEY (hau, mze));
