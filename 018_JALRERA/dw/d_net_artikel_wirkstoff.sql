-- The active ingredients of an article with unit, quantity and type.
SELECT s6095agn.art, s6095agn.gen, s6095agn.einheit, s6095agn.menge, s6095agn.typ, s6090gen.mat AS s6090gen_mat FROM s6095agn JOIN s6090gen ON s6090gen.gen = s6095agn.gen
