-- The unit's house.
SELECT hau, desxl, str, plz, ort FROM s6610hau
