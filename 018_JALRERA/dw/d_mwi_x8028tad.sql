-- The tax rates per tax key and validity range.
SELECT tax, datf, datt, taxset FROM x8028tad
