CREATE TABLE s6601afm (afs integer, mze integer, fordkto varchar(20), museakt integer, musesrvid integer, sperre integer, abggrp integer, PRIMARY KEY (afs, mze));
