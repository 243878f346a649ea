-- RentalGuyUB.mta (strConnUB): the program opens no table of it, but backs it up, restores and
-- compacts it with the others, so it is an empty database. VACUUM writes the empty file.
VACUUM;
