-- The article groups of the master data services (s6031agp) an article is assigned to (s6035agr), per group type.
SELECT s6035agr.art, s6035agr.grt, s6035agr.agp, s6031agp.desxl AS agpdes FROM s6035agr JOIN s6031agp ON s6031agp.agp = s6035agr.agp AND s6031agp.grt = s6035agr.grt
