-- The surcharges of an invoicing profile per reason key.
SELECT prf, begschl, auf, aufg FROM s6616beg
