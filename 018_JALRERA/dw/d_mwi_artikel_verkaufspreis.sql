-- The fixed sale prices of the articles by validity (current and new currency).
-- table: s1010fvk
-- key: art, datf
SELECT art, datf, datt, preis, preisnew FROM s1010fvk
