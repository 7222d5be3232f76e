CREATE TABLE s6772ptf (fallnr varchar(20) PRIMARY KEY, per integer, hau integer, admd timestamp, disd timestamp, ambstat integer);
