-- The barcodes of the articles per packaging unit (group 1).
-- sort: art A, uni A, sno A, typ A
-- group: art, uni, sno
SELECT s6027bar.art, s6027bar.uni, s6027bar.sno, s6027bar.typ, s6027bar.barcode, s1200lie.des AS s1200lie_des, s1200lie.lienr AS s1200lie_lienr FROM s6027bar LEFT JOIN s1200lie ON s1200lie.lie = s6027bar.lie
