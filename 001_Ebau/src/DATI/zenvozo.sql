-- DATI\zenvozo.mdb: the program's master database (ZenvozoIO.conn), opened at the start.

-- Symbols of the report (FrmRtfRep), read ORDER BY ID: by position in ScriviLegenda (rows 1-21,
-- 23-27) and ScriviClima (1-3), by ID filters elsewhere (1-11, 13-21). 12 and 22 are the gaps of
-- the legend table. 23-27 are the five marks of modGraf.SetComparisonResult, in its order.
-- Columns 1-3 are the legend's headings.
CREATE TABLE legenda (ID INTEGER, Grandezza VARCHAR(255), Simbolo VARCHAR(20),
  "Unità di misura" VARCHAR(50), Pedice VARCHAR(20), Font VARCHAR(50), Colore VARCHAR(20),
  Unicode INTEGER);
INSERT INTO legenda (ID, Grandezza, Simbolo, "Unità di misura", Pedice, Font) VALUES
  (1, 'Temperatura esterna', 'θ', '°C', 'e', 'Arial'),
  (2, 'Pressione parziale del vapore esterna', 'p', 'Pa', 'e', 'Arial'),
  (3, 'Umidità relativa esterna', 'φ', '%', 'e', 'Arial'),
  (4, 'Temperatura interna', 'θ', '°C', 'i', 'Arial'),
  (5, 'Pressione parziale del vapore interna', 'p', 'Pa', 'i', 'Arial'),
  (6, 'Umidità relativa interna', 'φ', '%', 'i', 'Arial'),
  (7, 'Pressione di saturazione minima accettabile (φ superficiale 80%)', 'p', 'Pa', 'sat,min', 'Arial'),
  (8, 'Temperatura superficiale interna minima accettabile per la muffa', 'θ', '°C', 'si,80', 'Arial'),
  (9, 'Temperatura superficiale interna minima per la condensa superficiale', 'θ', '°C', 'si,100', 'Arial'),
  (10, 'Fattore di temperatura minimo per la muffa', 'f', '-', 'Rsi,80', 'Arial'),
  (11, 'Fattore di temperatura minimo per la condensa superficiale', 'f', '-', 'Rsi,100', 'Arial'),
  (12, '', '', '', '', 'Arial'),
  (13, 'Spessore', 's', 'm', '', 'Arial'),
  (14, 'Massa volumica', 'ρ', 'kg/m³', '', 'Arial'),
  (15, 'Conduttività termica', 'λ', 'W/(m·K)', '', 'Arial'),
  (16, 'Capacità termica specifica', 'c', 'J/(kg·K)', '', 'Arial'),
  (17, 'Fattore di resistenza alla diffusione del vapore', 'μ', '-', '', 'Arial'),
  (18, 'Massa superficiale', 'M', 'kg/m²', 's', 'Arial'),
  (19, 'Resistenza termica', 'R', 'm²K/W', '', 'Arial'),
  (20, 'Spessore d''aria equivalente per la diffusione del vapore', 's', 'm', 'd', 'Arial'),
  (21, 'Diffusività termica', 'a', '10⁻⁶ m²/s', '', 'Arial'),
  (22, '', '', '', '', 'Arial');
INSERT INTO legenda (ID, Grandezza, Simbolo, "Unità di misura", Pedice, Font, Colore, Unicode) VALUES
  (23, 'Verifica non superata', '', '', '', 'Wingdings', 'ColRWrosso', 251),
  (24, 'Verifica superata', '', '', '', 'Wingdings', 'ColRWverde', 252),
  (25, 'Verifica non richiesta', '', '', '', 'Wingdings', 'ColRWgrigio75', 161),
  (26, 'Condensa interstiziale che evapora entro l''anno', '', '', '', 'Wingdings', 'ColRWgrigio75', 75),
  (27, 'Attenzione ai ponti termici', '', '', '', 'Segoe UI Symbol', 'ColRWgrigio75', 9888);

-- Materials catalogue (schema of ZenvozoIO.CreaTabMateriali, plus epsE/epsI and norma).
-- Design values of UNI 10351 / UNI EN ISO 10456: rho kg/m³, lambda W/(m·K), c in kcal/(kg·K)
-- (ClsMateriale reads c * 4184 J/(kg·K)), mu; spess m only for membranes.
CREATE TABLE materiali (ID INT DEFAULT 0, nr INT DEFAULT 0, cat VARCHAR(3), descr VARCHAR(255),
  spess DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, lambda DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0,
  mu DOUBLE DEFAULT 0, azienda VARCHAR(255), lambdaD DOUBLE DEFAULT 0, tipo INTEGER DEFAULT 0,
  Tprog DOUBLE DEFAULT 0, fT DOUBLE DEFAULT 0, W100 DOUBLE DEFAULT 0, URrif DOUBLE DEFAULT 0,
  Wrif DOUBLE DEFAULT 0, fw DOUBLE DEFAULT 0, URprog DOUBLE DEFAULT 0, rigDin DOUBLE DEFAULT 0,
  epsE DOUBLE DEFAULT 0.9, epsI DOUBLE DEFAULT 0.9, norma VARCHAR(50));
INSERT INTO materiali (ID, cat, descr, spess, rho, lambda, c, mu, norma) VALUES
  (1, 'INT', 'Intonaco di calce e gesso', 0, 1400, 0.70, 0.239, 10, 'UNI 10351'),
  (2, 'INT', 'Intonaco di calce e sabbia', 0, 1600, 0.80, 0.239, 10, 'UNI 10351'),
  (3, 'MUR', 'Muratura in mattoni pieni', 0, 1800, 0.72, 0.201, 10, 'UNI 10351'),
  (4, 'MUR', 'Muratura in blocchi di laterizio alveolato', 0, 800, 0.25, 0.201, 10, 'UNI 10351'),
  (5, 'CLS', 'Calcestruzzo armato (1% di acciaio)', 0, 2300, 2.30, 0.239, 130, 'UNI 10351'),
  (6, 'ISO', 'Polistirene espanso sinterizzato (EPS)', 0, 20, 0.036, 0.347, 60, 'UNI 10351'),
  (7, 'ISO', 'Polistirene espanso estruso (XPS)', 0, 35, 0.034, 0.347, 150, 'UNI 10351'),
  (8, 'ISO', 'Lana di roccia', 0, 100, 0.038, 0.246, 1, 'UNI 10351'),
  (9, 'LEG', 'Legno di abete', 0, 450, 0.12, 0.382, 50, 'UNI 10351'),
  (10, 'INA', 'Intercapedine d''aria non ventilata', 0, 1.23, 0, 0.241, 1, 'UNI 10351'),
  (11, 'IMP', 'Membrana bituminosa', 0.004, 1100, 0.23, 0.239, 50000, 'UNI 10351'),
  (12, 'IMP', 'Barriera al vapore in polietilene', 0.0002, 980, 0.50, 0.430, 100000, 'UNI 10351'),
  (13, 'PCM', 'Lastra di gesso con materiale a cambiamento di fase', 0, 900, 0.25, 0.239, 10, 'UNI 10351');

-- Specific heat of the PCM (IDcurva = materiali.ID) in kJ/(kg·K) against T in °C, read by FrmCp:
-- Cp on heating (melting about 23 °C), CpDec on cooling (solidifying about 21 °C).
CREATE TABLE cp (IDcurva INTEGER DEFAULT 0, T DOUBLE DEFAULT 0, Cp DOUBLE DEFAULT 0,
  CpDec DOUBLE DEFAULT 0);
INSERT INTO cp (IDcurva, T, Cp, CpDec) VALUES
  (13, 16, 1.0, 1.0), (13, 18, 1.0, 1.2), (13, 20, 1.2, 5.0), (13, 21, 2.0, 9.0),
  (13, 22, 5.0, 5.0), (13, 23, 9.0, 2.0), (13, 24, 5.0, 1.2), (13, 25, 2.0, 1.0),
  (13, 26, 1.2, 1.0), (13, 28, 1.0, 1.0), (13, 30, 1.0, 1.0);

-- Walls of the UNI/TR 11552 catalogue (FrmApriPar lists those with U > 0) and their layers,
-- outermost first; U in W/(m²K) with Rse 0.04, Rsi 0.13 (0.10 upward flow), spess m, massaSup
-- kg/m². orient: 1..8 vertical, 0 roof.
CREATE TABLE pareti11552 (IDpar INTEGER DEFAULT 0, descr VARCHAR(255), orient INTEGER DEFAULT 0,
  spess DOUBLE DEFAULT 0, massaSup DOUBLE DEFAULT 0, area DOUBLE DEFAULT 0, U DOUBLE DEFAULT 0);
INSERT INTO pareti11552 (IDpar, descr, orient, spess, massaSup, U) VALUES
  (1, 'Muratura in mattoni pieni da 25 cm intonacata', 1, 0.28, 495, 1.794),
  (2, 'Muratura in laterizio alveolato da 25 cm con isolamento a cappotto in EPS da 10 cm', 1, 0.375, 239, 0.251),
  (3, 'Copertura piana in calcestruzzo armato con isolamento in XPS da 8 cm', 0, 0.299, 488.2, 0.382);
CREATE TABLE paretiMat (IDpar INTEGER DEFAULT 0, nr INT DEFAULT 0, IDmat INT DEFAULT 0,
  cat VARCHAR(3), descr TEXT DEFAULT '', descrMulti TEXT DEFAULT '', spess DOUBLE DEFAULT 0,
  lambda DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0, mu DOUBLE DEFAULT 0,
  epsInt DOUBLE DEFAULT 0, epsEst DOUBLE DEFAULT 0, vent TINYINT DEFAULT 0,
  areaVent DOUBLE DEFAULT 0, bUte TINYINT DEFAULT 0);
INSERT INTO paretiMat (IDpar, nr, IDmat, cat, descr, spess, rho, lambda, c, mu) VALUES
  (1, 1, 2, 'INT', 'Intonaco di calce e sabbia', 0.015, 1600, 0.80, 0.239, 10),
  (1, 2, 3, 'MUR', 'Muratura in mattoni pieni', 0.25, 1800, 0.72, 0.201, 10),
  (1, 3, 1, 'INT', 'Intonaco di calce e gesso', 0.015, 1400, 0.70, 0.239, 10),
  (2, 1, 2, 'INT', 'Intonaco di calce e sabbia', 0.01, 1600, 0.80, 0.239, 10),
  (2, 2, 6, 'ISO', 'Polistirene espanso sinterizzato (EPS)', 0.10, 20, 0.036, 0.347, 60),
  (2, 3, 4, 'MUR', 'Muratura in blocchi di laterizio alveolato', 0.25, 800, 0.25, 0.201, 10),
  (2, 4, 1, 'INT', 'Intonaco di calce e gesso', 0.015, 1400, 0.70, 0.239, 10),
  (3, 1, 11, 'IMP', 'Membrana bituminosa', 0.004, 1100, 0.23, 0.239, 50000),
  (3, 2, 7, 'ISO', 'Polistirene espanso estruso (XPS)', 0.08, 35, 0.034, 0.347, 150),
  (3, 3, 5, 'CLS', 'Calcestruzzo armato (1% di acciaio)', 0.20, 2300, 2.30, 0.239, 130),
  (3, 4, 1, 'INT', 'Intonaco di calce e gesso', 0.015, 1400, 0.70, 0.239, 10);
