-- The article groups of the articles with their group and group type names.
SELECT s6035agr.art, s6035agr.grt, s6035agr.agp, s6035agr.haupt, s6031agp.des AS cf_agpdes, s6030grt.des AS s6030grt_des FROM s6035agr LEFT JOIN s6031agp ON s6031agp.agp = s6035agr.agp AND s6031agp.grt = s6035agr.grt LEFT JOIN s6030grt ON s6030grt.grt = s6035agr.grt
