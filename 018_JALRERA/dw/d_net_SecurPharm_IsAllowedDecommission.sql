-- sort: sppid D
SELECT sppid, actioncode, mze, code, crd FROM s9650spp
