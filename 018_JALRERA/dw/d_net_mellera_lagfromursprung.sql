-- The store of the original picking document's positions.
SELECT abg, pos, (SELECT s2700kko.lag FROM s2700kko WHERE s2700kko.abg = s2710kpo.abg) AS lag FROM s2710kpo
