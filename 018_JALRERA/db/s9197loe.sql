CREATE TABLE s9197loe (art integer, mze integer, asm integer, chd timestamp);
