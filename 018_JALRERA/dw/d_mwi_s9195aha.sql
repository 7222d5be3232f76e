-- The articles of a group assortment per house and unit, with the proposed quantity.
SELECT asm, art, hau, afs, mengevor FROM s9195aha
