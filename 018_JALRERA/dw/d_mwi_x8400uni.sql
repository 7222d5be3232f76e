-- The packaging forms (units) of the articles.
-- table: x8400uni
-- key: uni
SELECT uni, des, desxl, sortseq FROM x8400uni
