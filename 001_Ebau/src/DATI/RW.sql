-- DATI\RW.mdb: opened at the start by modIO.ImpostaDB (connRW); no code reads a table from it.
VACUUM;
