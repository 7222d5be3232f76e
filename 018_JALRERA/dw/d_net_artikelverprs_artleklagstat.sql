-- The requested articles of the client with their state and last purchase price.
SELECT s1000art.art AS s1000art_art, s6140sta.lagstat AS s6140sta_lagstat, s2007abw.lek AS s2007abw_lek FROM s1000art JOIN s1005arm ON s1005arm.art = s1000art.art LEFT JOIN s6140sta ON s6140sta.sta = s1005arm.sta LEFT JOIN s2007abw ON s2007abw.art = s1005arm.art AND s2007abw.mze = s1005arm.mze
