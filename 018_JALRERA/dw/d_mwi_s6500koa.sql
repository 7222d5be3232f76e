-- The cost types (Kostenarten).
-- table: s6500koa
-- key: koa
SELECT koa, des FROM s6500koa
