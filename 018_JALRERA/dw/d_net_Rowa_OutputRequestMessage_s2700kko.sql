-- The picking documents (Kommissionierbelege) named by the robot's order numbers.
SELECT abg, mze, hau, kdn, afs, psr FROM s2700kko
