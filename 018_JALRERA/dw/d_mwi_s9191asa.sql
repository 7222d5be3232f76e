-- The articles of an assortment.
SELECT asm, art FROM s9191asa
