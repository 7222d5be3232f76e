-- The headers of a goods receipt (package) for the MUSE export Wareneingang.
SELECT s8840zok.paket, s8840zok.sno, s8840zok.mze, s8840zok.zuoedi, s8840zok.lie, s8840zok.datbel FROM s8840zok
