-- The order's head.
SELECT bes, mze, lie FROM s2420bek
