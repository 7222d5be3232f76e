-- The house and requesting unit of the picking documents received.
SELECT abg, hau, afs FROM s2700kko
