-- The cabinet places (Schrankdaten) by barcode number: house, unit, article, room/cabinet/shelf and the quantities.
SELECT s6420asr.mze, s6420asr.bcnum, s6420asr.hau, s6420asr.afs, s6420asr.art, s6420asr.rau, s6420asr.sra, s6420asr.fch, s6420asr.tfa, s6420asr.modbest AS dcf_modbest, s6420asr.eibes AS dcf_eibes, s6420asr.maxbest AS dcf_maxbest, s6420asr.loe, s6420asr.datloe FROM s6420asr
