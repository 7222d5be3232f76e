-- The prices of the articles on a price list, with the list's currency.
SELECT s9191asa.asm, s9191asa.art, s9191asa.fvk AS dcf_fvk, s9190asm.cur FROM s9191asa JOIN s9190asm ON s9190asm.asm = s9191asa.asm
