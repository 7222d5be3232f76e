-- The articles of the dispensed packs, with their batch rule.
SELECT s1000art.art, s1000art.artnum, s1005arm.chaaus AS s1005arm_chaaus FROM s1000art, s1005arm WHERE s1005arm.art = s1000art.art
