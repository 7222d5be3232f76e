-- The articles of the packs put into the robot, with their client data.
SELECT s1000art.art, s1000art.artnum, s1000art.artbez, s1000art.applform, s1005arm.lagfakabg AS s1005arm_lagfakabg, s1005arm.uniabg AS s1005arm_uniabg, s1005arm.chaaus AS s1005arm_chaaus, s1005arm.vdatzuo AS s1005arm_vdatzuo FROM s1000art, s1005arm WHERE s1005arm.art = s1000art.art
