-- A row count; of_count puts its table and WHERE into this SELECT.
SELECT count(*) AS count FROM s9001sno
