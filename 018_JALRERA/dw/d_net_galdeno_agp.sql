-- The article groups (s6031agp) an article is assigned to (s6035agr), with the group type's name (s6030grt).
SELECT s6035agr.art, s6035agr.grt, s6035agr.agp, s6031agp.desxl, s6030grt.desxl AS grtdes FROM s6035agr JOIN s6031agp ON s6031agp.agp = s6035agr.agp AND s6031agp.grt = s6035agr.grt JOIN s6030grt ON s6030grt.grt = s6035agr.grt
