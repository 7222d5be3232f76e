CREATE TABLE s8204psd (psr varchar(20) NOT NULL, datf timestamp NOT NULL, datt timestamp, deb varchar(20), PRIMARY KEY (psr, datf));
