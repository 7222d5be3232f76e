CREATE TABLE s2007abw (art integer, mze integer, gdp numeric(12,4), gdpnew numeric(12,4), lek numeric(12,4), PRIMARY KEY (art, mze));
