-- The articles' alternative codes by unit and pack factor.
-- sort: art A, uni A, lagfak A
-- group: art, uni, lagfak
SELECT art, lie, ean, uni, lagfak FROM s6026alu
