-- The received picking positions (Kommissionierpositionen) of the interfaces.
-- table: s8810kpo
-- key: paket, pos
SELECT paket, sno, pos, abg, status, datbel, art, gmengege, uniabg, lagfak, hau, afs FROM s8810kpo
