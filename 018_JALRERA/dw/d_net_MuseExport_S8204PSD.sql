-- The person's debtor by period for the MUSE export Mitarbeiter.
SELECT s8204psd.psr, s8204psd.datf, s8204psd.datt, s8204psd.deb FROM s8204psd
