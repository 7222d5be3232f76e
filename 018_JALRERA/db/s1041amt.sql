CREATE TABLE s1041amt (art integer NOT NULL, mze integer NOT NULL, typ integer NOT NULL, arcid varchar(40) NOT NULL, txt text, datt timestamp, PRIMARY KEY (art, mze, typ, arcid));
