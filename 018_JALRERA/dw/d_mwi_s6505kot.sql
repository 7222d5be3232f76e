-- The cost account codes of an article per validity range.
SELECT s6505kot.art, s6505kot.datf, s6505kot.datt, s6505kot.koc FROM s6505kot
