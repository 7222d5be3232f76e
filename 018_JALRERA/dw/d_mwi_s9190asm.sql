-- The article assortments (Artikelsortimente) per client.
SELECT asm, mze, asmdes, datf, datt, loe, datloe, gruppe, musesmkennz FROM s9190asm
