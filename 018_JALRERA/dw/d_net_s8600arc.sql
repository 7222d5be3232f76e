-- The archive of the message queue (same layout as s8600amq).
-- table: s8600arc
-- key: amq
SELECT amq, part, prio, msg, typ, crd, cruser, chd, chuser, status, statusdesc, processingstart, processingcount FROM s8600arc
