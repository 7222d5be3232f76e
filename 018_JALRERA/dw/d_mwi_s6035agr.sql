-- The article groups of an article per group type.
SELECT art, grt, agp FROM s6035agr
