-- The article states (Artikelstatus).
-- table: s6140sta
-- key: sta
SELECT sta, mat, des, desxl, lagstat, konsi, pfand, sortseq FROM s6140sta
