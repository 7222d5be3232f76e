-- The assortments (s9190asm) that the mapping entries of an interface profile name (s8050var.dtint1).
SELECT s8050var.prf AS s8050var_prf, s8050var.defkennz AS s8050var_defkennz, s8050var.dtint1 AS s8050var_dtint1, s9190asm.asmdes AS s9190asm_asmdes FROM s8050var JOIN s9190asm ON s9190asm.asm = s8050var.dtint1
