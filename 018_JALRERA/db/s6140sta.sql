CREATE TABLE s6140sta (sta integer PRIMARY KEY, des varchar(20), desxl varchar(60), lagstat integer, konsi integer, pfand integer, sortseq integer, mat varchar(10));
