-- The calls to the SecurPharm server per request (Sno).
-- table: s9653spt
-- key: sppid, sno
SELECT sppid, sno, status, processingstart, httpstatus, responsetime, transserver, code, state, reason, hid, errtxt FROM s9653spt
