-- The archived documents (one header per document).
-- table: s9510arc
-- key: bloid
SELECT bloid, blotype, arcname, des, arcsize FROM s9510arc
