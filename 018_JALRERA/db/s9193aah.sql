CREATE TABLE s9193aah (asm integer, afs integer, hau integer, datf timestamp, datt timestamp, PRIMARY KEY (asm, afs, hau));
