-- The houses of an assortment, with their validity.
SELECT asm, hau, datf, datt FROM s9192ash
