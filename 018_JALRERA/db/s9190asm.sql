CREATE TABLE s9190asm (asm integer PRIMARY KEY, asmdes varchar(60), mze integer);
