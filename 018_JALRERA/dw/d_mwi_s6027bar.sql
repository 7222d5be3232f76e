-- The barcodes of an article per packaging unit (sno of s6025aun).
SELECT s6027bar.art, s6027bar.lie, s6027bar.sno, s6027bar.typ, s6027bar.barcode, s6027bar.uni, s6027bar.lagfak, s6027bar.bez, s6027bar.txt, s6027bar.snobar FROM s6027bar
