CREATE TABLE s9191asa (asm integer, art integer, fvk numeric(14,4), PRIMARY KEY (asm, art));
