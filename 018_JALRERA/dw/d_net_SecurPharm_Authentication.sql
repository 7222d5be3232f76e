-- arguments: as_partner
SELECT srvid, des, logid, logpass FROM s8200srv WHERE des = :as_partner
