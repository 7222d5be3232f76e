-- The storage locations (Lagerorte).
-- table: s6001lag
-- key: lag
SELECT lag, mat, des FROM s6001lag
