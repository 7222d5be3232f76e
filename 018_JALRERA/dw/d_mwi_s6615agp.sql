-- The surcharges of an invoicing profile per article group.
SELECT prf, grt, agp, auf, aufg FROM s6615agp
