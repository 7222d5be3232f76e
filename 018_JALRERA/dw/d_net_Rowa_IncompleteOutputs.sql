-- The order numbers of the picking lists sent to the robot.
SELECT DISTINCT abg FROM s8710kpo
