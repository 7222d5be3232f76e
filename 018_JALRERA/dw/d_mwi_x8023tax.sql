-- The tax keys (internal, sale and outside variants).
-- table: x8023tax
-- key: tax
SELECT tax, des, taxint, taxvk, desout FROM x8023tax
