-- The active ingredients (s6090gen) of an article with amount, unit and kind.
SELECT art, gen, menge, einheit, typ FROM s6095agn
