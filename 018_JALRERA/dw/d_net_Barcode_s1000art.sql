-- The articles a scanned barcode stands for (summary answer of the Barcode request), with the client's article data.
SELECT s1000art.art, s1000art.artnum, s1000art.artbez FROM s1000art JOIN s1005arm ON s1005arm.art = s1000art.art
