-- The sources of supply of an article whose supplier is its manufacturer (hst = 1).
SELECT s6026alu.art, s6026alu.lie FROM s6026alu WHERE s6026alu.hst = 1
