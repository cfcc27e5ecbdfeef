-- Dati climatici (DATI\datiClimatici.mdb), letti da ClsClima, ClsClimaOra e ClsOmbre.
-- Campione: due province di due regioni, i loro comuni, i dati mensili e il giorno di progetto
-- estivo di ogni capoluogo, le tabelle di ombreggiamento, fshwith e l'anno orario di MI.

-- Province e dati del capoluogo di riferimento (UNI 10349:1994).
-- gradT: gradiente verticale di temperatura [°C/m] (UNI 10349:1994, Italia settentrionale 1/178).
-- tMaxEst, escEst: temperatura massima e escursione giornaliera del giorno di progetto estivo
-- (UNI 10339). vVento: velocità media annua del vento [m/s].
CREATE TABLE prov (
    ID INTEGER PRIMARY KEY,
    sigla TEXT(2) COLLATE NOCASE,
    nome TEXT,
    regione TEXT,
    alt INTEGER,
    latGr INTEGER, latMin INTEGER, longGr INTEGER, longMin INTEGER,
    tProg DOUBLE,
    vVento DOUBLE,
    gradT DOUBLE,
    tMaxEst DOUBLE,
    escEst DOUBLE);
INSERT INTO prov VALUES
    (1,  'TO', 'Torino', 'PIEMONTE',  239, 45, 4, 7, 40, -8, 1.0, 1.0/178, 30.5, 11.0),
    (15, 'MI', 'Milano', 'LOMBARDIA', 122, 45, 28, 9, 11, -5, 1.0, 1.0/178, 32.0, 12.0);

-- Comuni: provincia, provincia di riferimento dei dati, altitudine, coordinate, gradi giorno
-- (DPR 412/93, allegato A).
CREATE TABLE comuni (
    ID INTEGER PRIMARY KEY,
    nome TEXT,
    sigla TEXT(2) COLLATE NOCASE,
    siglaRif TEXT(2) COLLATE NOCASE,
    alt INTEGER,
    latGr INTEGER, latMin INTEGER, longGr INTEGER, longMin INTEGER,
    gg INTEGER);
INSERT INTO comuni VALUES
    (1, 'Torino',    'TO', 'TO',  239, 45, 4, 7, 40, 2617),
    (2, 'Sestriere', 'TO', 'TO', 2035, 44, 57, 6, 53, 5165),
    (3, 'Milano',    'MI', 'MI',  122, 45, 28, 9, 11, 2404);

-- Medie mensili del capoluogo: te [°C], pressione parziale del vapore pv [Pa], irradiazione
-- giornaliera sul piano orizzontale globale hh e diffusa hdh [MJ/m²]. norma: 1994 o 2016.
CREATE TABLE datiMensili (
    sigla TEXT(2) COLLATE NOCASE,
    norma INTEGER,
    mese INTEGER,
    te DOUBLE, pv DOUBLE, hh DOUBLE, hdh DOUBLE);
INSERT INTO datiMensili VALUES
    ('MI', 1994,  1,  1.7,  580,  3.7, 2.1),
    ('MI', 1994,  2,  4.2,  610,  6.6, 3.2),
    ('MI', 1994,  3,  9.2,  780, 11.6, 4.9),
    ('MI', 1994,  4, 14.0, 1030, 15.7, 6.5),
    ('MI', 1994,  5, 17.9, 1390, 19.6, 7.7),
    ('MI', 1994,  6, 22.5, 1790, 21.7, 8.1),
    ('MI', 1994,  7, 25.1, 2020, 22.9, 7.6),
    ('MI', 1994,  8, 24.1, 2000, 18.8, 6.9),
    ('MI', 1994,  9, 20.4, 1700, 14.2, 5.4),
    ('MI', 1994, 10, 14.0, 1250,  8.8, 3.9),
    ('MI', 1994, 11,  7.9,  880,  4.6, 2.3),
    ('MI', 1994, 12,  3.1,  650,  3.3, 1.8),
    ('TO', 1994,  1,  0.4,  500,  5.4, 2.3),
    ('TO', 1994,  2,  3.2,  560,  8.2, 3.4),
    ('TO', 1994,  3,  8.2,  720, 12.6, 5.0),
    ('TO', 1994,  4, 12.5,  970, 16.2, 6.6),
    ('TO', 1994,  5, 16.6, 1330, 19.4, 7.8),
    ('TO', 1994,  6, 20.6, 1700, 21.3, 8.3),
    ('TO', 1994,  7, 23.3, 1890, 23.0, 7.6),
    ('TO', 1994,  8, 22.2, 1880, 19.2, 6.9),
    ('TO', 1994,  9, 18.8, 1580, 14.8, 5.5),
    ('TO', 1994, 10, 12.5, 1130,  9.8, 4.0),
    ('TO', 1994, 11,  6.6,  800,  6.0, 2.5),
    ('TO', 1994, 12,  1.6,  580,  4.7, 2.0);
-- Il campione non contiene le tabelle della UNI 10349-1:2016: le righe 2016 ripetono quelle
-- del 1994 finché non vengono inserite.
INSERT INTO datiMensili SELECT sigla, 2016, mese, te, pv, hh, hdh FROM datiMensili WHERE norma = 1994;

-- Fattori di ombreggiamento per orizzonte (angoli 0/10/20/30/40°), aggetti e alette
-- (0/30/45/60°): UNI/TS 11300-1:2008 prospetti 20-22 = UNI EN ISO 13790 G.3-G.5, 45° N, uguali
-- per tutti i mesi. orient: 0 orizzontale, 1..8 S, SE, E, NE, N, NO, O, SO; SE/SO e NE/NO medie
-- delle esposizioni vicine.
CREATE TABLE fhor (mese INTEGER, orient INTEGER, f0 DOUBLE, f10 DOUBLE, f20 DOUBLE, f30 DOUBLE, f40 DOUBLE);
CREATE TABLE fov (mese INTEGER, orient INTEGER, f0 DOUBLE, f30 DOUBLE, f45 DOUBLE, f60 DOUBLE);
CREATE TABLE ffin (mese INTEGER, orient INTEGER, f0 DOUBLE, f30 DOUBLE, f45 DOUBLE, f60 DOUBLE);
CREATE TEMP TABLE espo (orient INTEGER, s DOUBLE, eo DOUBLE, n DOUBLE);
INSERT INTO espo VALUES (1, 1, 0, 0), (2, 0.5, 0.5, 0), (3, 0, 1, 0), (4, 0, 0.5, 0.5), (5, 0, 0, 1),
    (6, 0, 0.5, 0.5), (7, 0, 1, 0), (8, 0.5, 0.5, 0);
CREATE TEMP TABLE base (tipo TEXT, k INTEGER, s DOUBLE, eo DOUBLE, n DOUBLE);
INSERT INTO base VALUES
    ('hor', 0, 1.00, 1.00, 1.00), ('hor', 1, 0.97, 0.95, 1.00), ('hor', 2, 0.85, 0.82, 0.98),
    ('hor', 3, 0.62, 0.70, 0.94), ('hor', 4, 0.46, 0.61, 0.90),
    ('ov', 0, 1.00, 1.00, 1.00), ('ov', 1, 0.90, 0.89, 0.91), ('ov', 2, 0.74, 0.76, 0.80),
    ('ov', 3, 0.50, 0.58, 0.66),
    ('fin', 0, 1.00, 1.00, 1.00), ('fin', 1, 0.94, 0.92, 1.00), ('fin', 2, 0.84, 0.84, 1.00),
    ('fin', 3, 0.72, 0.75, 1.00);
CREATE TEMP VIEW fatt AS
    SELECT b.tipo, e.orient, b.k, e.s * b.s + e.eo * b.eo + e.n * b.n AS f FROM base b, espo e
    UNION ALL SELECT tipo, 0, k, 1 FROM base GROUP BY tipo, k;
WITH RECURSIVE mesi(mese) AS (SELECT 1 UNION ALL SELECT mese + 1 FROM mesi WHERE mese < 12),
    o(orient) AS (SELECT 0 UNION ALL SELECT orient + 1 FROM o WHERE orient < 8)
INSERT INTO fhor SELECT mese, orient,
    (SELECT f FROM fatt WHERE tipo = 'hor' AND fatt.orient = o.orient AND k = 0),
    (SELECT f FROM fatt WHERE tipo = 'hor' AND fatt.orient = o.orient AND k = 1),
    (SELECT f FROM fatt WHERE tipo = 'hor' AND fatt.orient = o.orient AND k = 2),
    (SELECT f FROM fatt WHERE tipo = 'hor' AND fatt.orient = o.orient AND k = 3),
    (SELECT f FROM fatt WHERE tipo = 'hor' AND fatt.orient = o.orient AND k = 4)
    FROM mesi, o;
INSERT INTO fov SELECT mese, orient,
    (SELECT f FROM fatt WHERE tipo = 'ov' AND fatt.orient = h.orient AND k = 0),
    (SELECT f FROM fatt WHERE tipo = 'ov' AND fatt.orient = h.orient AND k = 1),
    (SELECT f FROM fatt WHERE tipo = 'ov' AND fatt.orient = h.orient AND k = 2),
    (SELECT f FROM fatt WHERE tipo = 'ov' AND fatt.orient = h.orient AND k = 3)
    FROM fhor h;
INSERT INTO ffin SELECT mese, orient,
    (SELECT f FROM fatt WHERE tipo = 'fin' AND fatt.orient = h.orient AND k = 0),
    (SELECT f FROM fatt WHERE tipo = 'fin' AND fatt.orient = h.orient AND k = 1),
    (SELECT f FROM fatt WHERE tipo = 'fin' AND fatt.orient = h.orient AND k = 2),
    (SELECT f FROM fatt WHERE tipo = 'fin' AND fatt.orient = h.orient AND k = 3)
    FROM fhor h;

-- Fattori per la radiazione diffusa, indipendenti dall'esposizione (cielo isotropo, ostacolo
-- indefinito): orizzonte 1 - sin(angolo), aggetto e alette cos(angolo). k come sopra.
CREATE TABLE fdiff (k INTEGER, fhor DOUBLE, fov DOUBLE, ffin DOUBLE);
INSERT INTO fdiff VALUES
    (0, 1, 1, 1),
    (1, 1 - sin(radians(10)), cos(radians(30)), cos(radians(30))),
    (2, 1 - sin(radians(20)), cos(radians(45)), cos(radians(45))),
    (3, 1 - sin(radians(30)), cos(radians(60)), cos(radians(60))),
    (4, 1 - sin(radians(40)), NULL, NULL);

-- Frazione di tempo con la schermatura mobile in uso (UNI/TS 11300-1:2014), letta per
-- posizione: mese, poi o1..o8 = S, SE, E, NE, N, NO, O, SO.
CREATE TABLE fshwith (mese INTEGER, o1 DOUBLE, o2 DOUBLE, o3 DOUBLE, o4 DOUBLE, o5 DOUBLE, o6 DOUBLE, o7 DOUBLE, o8 DOUBLE);
INSERT INTO fshwith VALUES
    ( 1, 0.88, 0.81, 0.52, 0.00, 0.00, 0.00, 0.52, 0.81),
    ( 2, 0.75, 0.69, 0.49, 0.00, 0.00, 0.00, 0.49, 0.69),
    ( 3, 0.57, 0.57, 0.43, 0.00, 0.00, 0.00, 0.43, 0.57),
    ( 4, 0.45, 0.52, 0.53, 0.40, 0.00, 0.40, 0.53, 0.52),
    ( 5, 0.37, 0.49, 0.54, 0.48, 0.00, 0.48, 0.54, 0.49),
    ( 6, 0.40, 0.55, 0.58, 0.50, 0.00, 0.50, 0.58, 0.55),
    ( 7, 0.45, 0.57, 0.59, 0.52, 0.00, 0.52, 0.59, 0.57),
    ( 8, 0.55, 0.56, 0.53, 0.44, 0.00, 0.44, 0.53, 0.56),
    ( 9, 0.61, 0.57, 0.48, 0.00, 0.00, 0.00, 0.48, 0.57),
    (10, 0.75, 0.68, 0.42, 0.00, 0.00, 0.00, 0.42, 0.68),
    (11, 0.81, 0.77, 0.39, 0.00, 0.00, 0.00, 0.39, 0.77),
    (12, 0.86, 0.77, 0.38, 0.00, 0.00, 0.00, 0.38, 0.77);

-- Anno orario (ore 1..8760) di ogni provincia, ricavato dalle medie mensili 1994: temperatura con
-- oscillazione giornaliera cosinusoidale (massimo alle 15, ampiezza metà dell'escursione estiva
-- in proporzione all'irradiazione del mese), pressione del vapore del mese limitata alla
-- saturazione (UNI EN ISO 13788), irradianza globale e diffusa distribuite nel giorno con il
-- fattore di Liu e Jordan, vento medio annuo. ih, idh [W/m²], ora solare a metà dell'ora.
CREATE TABLE datiOrari (sigla TEXT(2) COLLATE NOCASE, ora INTEGER, te DOUBLE, pv DOUBLE, ih DOUBLE, idh DOUBLE, vv DOUBLE);
WITH RECURSIVE h(ora) AS (SELECT 1 UNION ALL SELECT ora + 1 FROM h WHERE ora < 8760),
    g AS (SELECT ora, (ora - 1) / 24 + 1 AS n, (ora - 1) % 24 + 0.5 AS t FROM h),
    gm AS (SELECT g.*, CASE WHEN n <= 31 THEN 1 WHEN n <= 59 THEN 2 WHEN n <= 90 THEN 3
        WHEN n <= 120 THEN 4 WHEN n <= 151 THEN 5 WHEN n <= 181 THEN 6 WHEN n <= 212 THEN 7
        WHEN n <= 243 THEN 8 WHEN n <= 273 THEN 9 WHEN n <= 304 THEN 10 WHEN n <= 334 THEN 11
        ELSE 12 END AS mese,
        radians(23.45 * sin(2 * pi() * (284 + n) / 365)) AS decl,
        radians(15 * (t - 12)) AS om FROM g),
    s AS (SELECT gm.*, p.sigla, p.escEst, p.vVento, d.te AS tem, d.pv AS pvm, d.hh, d.hdh,
        (SELECT max(hh) FROM datiMensili WHERE sigla = p.sigla AND norma = 1994) AS hmax,
        acos(-tan(radians(p.latGr + p.latMin / 60.0)) * tan(decl)) AS oms
        FROM gm, prov p JOIN datiMensili d ON d.sigla = p.sigla AND d.norma = 1994 AND d.mese = gm.mese),
    r AS (SELECT s.*, tem + escEst / 2 * hh / hmax * cos(2 * pi() * (t - 15) / 24) AS ta,
        CASE WHEN cos(om) > cos(oms) THEN pi() / 24 * (cos(om) - cos(oms)) / (sin(oms) - oms * cos(oms))
        ELSE 0 END AS rd FROM s)
INSERT INTO datiOrari SELECT sigla, ora, round(ta, 2),
    round(min(pvm, CASE WHEN ta > 0 THEN 610.5 * exp(17.269 * ta / (237.3 + ta))
        ELSE 610.5 * exp(21.875 * ta / (265.5 + ta)) END), 1),
    round(hh * 1e6 / 3600 * rd, 1), round(hdh * 1e6 / 3600 * rd, 1), vVento FROM r;
