-- The surcharges of an invoicing profile per order type.
SELECT prf, auart, auf, aufg FROM s6616aua
