-- The surcharges of an invoicing profile per cost type (percent auf, amount aufg).
SELECT prf, koa, auf, aufg FROM s6613koa
