-- The unit's unloading point ("point/description").
SELECT afs, mze, abladest FROM s6832tua
