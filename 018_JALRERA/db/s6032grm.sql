CREATE TABLE s6032grm (grt integer, mze integer, PRIMARY KEY (grt, mze));
