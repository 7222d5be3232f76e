-- The forms of application (Applikationsformen).
-- table: s6160apf
-- key: applform
SELECT applform, des, desxl FROM s6160apf
