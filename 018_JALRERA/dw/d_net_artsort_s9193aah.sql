-- The requesting units per house of an assortment, with their validity.
SELECT asm, afs, hau, datf, datt FROM s9193aah
