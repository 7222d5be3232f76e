-- The cost type of a cost class.
SELECT koc, koa FROM s6510koc
