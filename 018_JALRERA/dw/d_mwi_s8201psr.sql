-- The invoicing profile of a house's staff member.
SELECT hau, psr, prf FROM s8201psr
