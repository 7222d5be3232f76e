CREATE TABLE s9191asa (asm integer, art integer, PRIMARY KEY (asm, art));
