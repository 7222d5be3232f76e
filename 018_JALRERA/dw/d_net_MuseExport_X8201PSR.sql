-- The person (staff member) of the MUSE export Mitarbeiter, with the job title.
-- compute: cf_display char(130) = name + ', ' + chr + ' (' + psr + ')'
SELECT x8201psr.psr, x8201psr.name, x8201psr.chr, x8201psr.sal, x8201psr.desxl, x8201psr.jog, x8201psr.birthd, x8201psr.datf, x8201psr.datt,
 x8201psr.street, x8201psr.zip, x8201psr.city, x8201psr.nat, x8201psr.phone, x8201psr.office, x9036jog.des AS x9036jog_des
FROM x8201psr LEFT JOIN x9036jog ON x9036jog.jog = x8201psr.jog
