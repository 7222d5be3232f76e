-- The manufacturers (Hersteller).
-- table: s6110her
-- key: her
SELECT her, name, str, ortst, nat, plz, ort, tel, fax, txt, herext, hidesxl, hifach, hiplzfach FROM s6110her
