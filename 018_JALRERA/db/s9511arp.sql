CREATE TABLE s9511arp (bloid integer, partid integer, part varchar(1950), PRIMARY KEY (bloid, partid));
