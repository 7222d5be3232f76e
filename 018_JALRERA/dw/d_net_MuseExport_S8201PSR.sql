-- The person's data per house for the MUSE export Mitarbeiter.
SELECT s8201psr.psr, s8201psr.hau, s8201psr.psrext, s8201psr.mandpv, s8201psr.mailadr FROM s8201psr
