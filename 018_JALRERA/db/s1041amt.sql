CREATE TABLE s1041amt (art integer, mze integer, typ integer, arcid varchar(40), txt text, datt timestamp, PRIMARY KEY (art, mze, typ));
