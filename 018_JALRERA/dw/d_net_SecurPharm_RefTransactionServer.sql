SELECT sppid, actioncode, transserver, crd FROM s9650spp
