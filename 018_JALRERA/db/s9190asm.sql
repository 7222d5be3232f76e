CREATE TABLE s9190asm (asm integer PRIMARY KEY, mze integer, asmdes varchar(60), datf timestamp, datt timestamp, loe integer, datloe timestamp, gruppe integer, musesmkennz integer);
