CREATE TABLE s1207lrm (lie integer, mze integer, PRIMARY KEY (lie, mze));
