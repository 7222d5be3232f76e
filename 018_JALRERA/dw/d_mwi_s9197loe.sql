-- The deletion entries of articles in the assortments.
SELECT art, mze, asm, chd FROM s9197loe
