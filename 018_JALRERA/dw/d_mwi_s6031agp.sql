-- The article groups (Waren-/Indikationsgruppen) per group type.
-- table: s6031agp
-- key: agp, grt
SELECT agp, grt, des, desxl, sortseq FROM s6031agp
