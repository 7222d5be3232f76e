-- The house and requesting unit of archived picking documents.
SELECT abg, hau, afs FROM s2800ako
