-- The address nodes (stores) of the open orders.
SELECT s6650adr.lag, s6650adr.name, s6650adr.str, s6650adr.ortst, s6650adr.plz, s6650adr.ort, s6650adr.nat FROM s6650adr
