-- The pharmacy sale price of an article's supplier codes.
SELECT s6026alu.art, s6026alu.preisoeapo, s6026alu.lagfak FROM s6026alu
