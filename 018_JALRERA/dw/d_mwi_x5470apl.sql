-- The dosage forms (Darreichungsformen).
-- table: x5470apl
-- key: apl
SELECT apl, des, desxl FROM x5470apl
