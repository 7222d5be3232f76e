-- The cost account codes with their account numbers.
SELECT s6510koc.koc, s6510koc.rac FROM s6510koc
