-- DATI\RWU.mdb: template of the user archive, copied to MyDocuments\RALVOLIX\RWU.mdb by
-- modIO.ImpostaDB when missing. Empty tables that FrmApriPar and FrmCp read before anything is
-- saved; the other tables of a wall (condInt, condEsterne, terra, ...) are created by the code.
CREATE TABLE pareti (IDpar INTEGER DEFAULT 0, descr VARCHAR(255), orient INTEGER DEFAULT 0,
  spess DOUBLE DEFAULT 0, massaSup DOUBLE DEFAULT 0, area DOUBLE DEFAULT 0, U DOUBLE DEFAULT 0);
CREATE TABLE paretiMat (IDpar INTEGER DEFAULT 0, nr INT DEFAULT 0, IDmat INT DEFAULT 0,
  cat VARCHAR(3), descr TEXT DEFAULT '', descrMulti TEXT DEFAULT '', spess DOUBLE DEFAULT 0,
  lambda DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0, mu DOUBLE DEFAULT 0,
  epsInt DOUBLE DEFAULT 0, epsEst DOUBLE DEFAULT 0, vent TINYINT DEFAULT 0,
  areaVent DOUBLE DEFAULT 0, bUte TINYINT DEFAULT 0);
-- Schema of ZenvozoIO.CreaTabMateriali (Jet) with the columns ClsMateriale.Salva adds.
CREATE TABLE materiali (ID INT DEFAULT 0, nr INT DEFAULT 0, cat VARCHAR(3), descr VARCHAR(255),
  spess DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, lambda DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0,
  mu DOUBLE DEFAULT 0, azienda VARCHAR(255), lambdaD DOUBLE DEFAULT 0, tipo INTEGER DEFAULT 0,
  Tprog DOUBLE DEFAULT 0, fT DOUBLE DEFAULT 0, W100 DOUBLE DEFAULT 0, URrif DOUBLE DEFAULT 0,
  Wrif DOUBLE DEFAULT 0, fw DOUBLE DEFAULT 0, URprog DOUBLE DEFAULT 0, rigDin DOUBLE DEFAULT 0,
  epsE DOUBLE DEFAULT 0.9, epsI DOUBLE DEFAULT 0.9);
-- sd(ur) curves of the materials with mu = -1 (ZenvozoIO.CreaTabSdVar), cleared by frmArchMat.
CREATE TABLE sdvar (IDmat INTEGER DEFAULT 0, ur DOUBLE DEFAULT 0, sd DOUBLE DEFAULT 0);
