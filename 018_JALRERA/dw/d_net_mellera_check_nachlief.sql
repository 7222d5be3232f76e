-- The positions of a picking document already received: a position received again is a subsequent delivery.
SELECT abg, pos FROM s8810kpo
