-- The delivery addresses of the open orders.
SELECT s6655lad.lad, s6655lad.name, s6655lad.str, s6655lad.ortst, s6655lad.plz, s6655lad.ort, s6655lad.nat FROM s6655lad
