-- PROG\progPan.mdb: template of a project file (.rw), copied by modIO.SalvaProgEbau before
-- ClsProgPan.Salva writes into it. prog, anagr, condInt and the other tables are created by the
-- code on the first failed statement; pareti and paretiMat are read by ClsProgPan.Apri.
CREATE TABLE pareti (IDpar INTEGER DEFAULT 0, descr VARCHAR(255), orient INTEGER DEFAULT 0,
  spess DOUBLE DEFAULT 0, massaSup DOUBLE DEFAULT 0, area DOUBLE DEFAULT 0, U DOUBLE DEFAULT 0);
CREATE TABLE paretiMat (IDpar INTEGER DEFAULT 0, nr INT DEFAULT 0, IDmat INT DEFAULT 0,
  cat VARCHAR(3), descr TEXT DEFAULT '', descrMulti TEXT DEFAULT '', spess DOUBLE DEFAULT 0,
  lambda DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0, mu DOUBLE DEFAULT 0,
  epsInt DOUBLE DEFAULT 0, epsEst DOUBLE DEFAULT 0, vent TINYINT DEFAULT 0,
  areaVent DOUBLE DEFAULT 0, bUte TINYINT DEFAULT 0);
