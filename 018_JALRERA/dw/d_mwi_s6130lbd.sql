-- The storage conditions (Lagerbedingungen).
-- table: s6130lbd
-- key: lbd
SELECT lbd, des FROM s6130lbd
