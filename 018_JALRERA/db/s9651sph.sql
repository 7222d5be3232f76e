CREATE TABLE s9651sph (hid varchar(40) PRIMARY KEY, text varchar(500), crd timestamp, chd timestamp);
