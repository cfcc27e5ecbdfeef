-- DATI\zenvozoU.db: template of the library's SQLite user database (ZenvozoIO.connUte), copied
-- beside RWU.mdb by ZenvozoIO.ApriConnUte when missing. FrmCp keeps the Cp curves of the user
-- PCM materials here (IDcurva = materiali.ID of RWU.mdb), as it creates the table itself.
CREATE TABLE cp (IDcurva integer DEFAULT 0, T double DEFAULT 0, Cp double DEFAULT 0,
  CpDec double DEFAULT 0);
