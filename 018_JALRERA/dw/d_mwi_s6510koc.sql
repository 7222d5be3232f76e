-- The cost account codes with their account numbers and cost type.
SELECT s6510koc.koc, s6510koc.rac, s6510koc.koa FROM s6510koc
