-- The text of an archived document in parts of up to 1950 characters.
-- table: s9511arp
-- key: bloid, partid
-- sort: bloid A, partid A
SELECT bloid, partid, part FROM s9511arp
