-- The message queue of the data channel, with the processing columns.
-- table: s8600amq
-- key: amq
SELECT amq, part, prio, msg, typ, crd, cruser, chd, chuser, status, statusdesc, processingstart, processingcount FROM s8600amq
