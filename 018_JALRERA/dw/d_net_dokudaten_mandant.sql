-- The clients an article is assigned to.
-- table: s1005arm
-- key: art, mze
SELECT art, mze FROM s1005arm
