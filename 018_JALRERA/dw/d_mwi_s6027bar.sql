-- The barcodes of the articles.
SELECT art, typ, barcode, lie, bez, txt, uni, lagfak, snobar FROM s6027bar
