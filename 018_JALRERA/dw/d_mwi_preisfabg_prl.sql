-- The price lists (assortments with status 3 and price-list mark) valid for a client, house and unit.
SELECT s9190asm.asm, s9190asm.mze, s9190asm.asmdes FROM s9190asm
