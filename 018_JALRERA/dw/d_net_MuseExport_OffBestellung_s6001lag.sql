-- The stores of consignment orders with their station and their further stations (s6003laa).
SELECT s6001lag.lag, s6001lag.afs, s6003laa.afs AS s6003laa_afs FROM s6001lag LEFT JOIN s6003laa ON s6003laa.lag = s6001lag.lag
