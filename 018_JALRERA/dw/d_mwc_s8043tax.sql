-- The external tax keys of an interface profile.
SELECT s8043tax.prf, s8043tax.tax, s8043tax.taxext FROM s8043tax
