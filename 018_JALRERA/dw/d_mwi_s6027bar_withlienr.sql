-- The barcodes of an article per supplier, with the supplier number.
SELECT s6027bar.art, s6027bar.lie, s6027bar.typ, s6027bar.barcode, s6027bar.uni, s6027bar.lagfak, s1200lie.lienr AS s1200lie_lienr FROM s6027bar LEFT JOIN s1200lie ON s1200lie.lie = s6027bar.lie
