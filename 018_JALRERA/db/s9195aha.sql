CREATE TABLE s9195aha (asm integer, art integer, hau integer, afs integer, mengevor numeric(12,4), PRIMARY KEY (asm, art, hau));
