CREATE TABLE s9192ash (asm integer, hau integer, datf timestamp, datt timestamp, PRIMARY KEY (asm, hau));
