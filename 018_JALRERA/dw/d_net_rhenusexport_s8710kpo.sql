-- The packages of the picking documents sent.
SELECT paket, abg FROM s8710kpo
