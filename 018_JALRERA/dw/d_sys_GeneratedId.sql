-- The counters of the generated ids (Sno: key such as amq, Bel: the next id).
-- table: s9001sno
-- key: sno
SELECT sno, bel FROM s9001sno
