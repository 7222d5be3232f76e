-- The tax rates of the tax keys by validity.
-- table: x8028tad
-- key: tax, datf
SELECT tax, datf, datt, taxset FROM x8028tad
