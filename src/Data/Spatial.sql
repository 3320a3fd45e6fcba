-- A small sample of the spatial database that FrmRunSpatial opens, loaded by the build into
-- Spatial.dat next to PREM.exe: sections (MTRS) of two counties, the sites' modeling scenarios
-- (site 29143 is not mapped yet, so the window asks for it), and the pesticide use table PUR2017.

CREATE TABLE Scenario_Site (ID INTEGER PRIMARY KEY AUTOINCREMENT, SITE_CODE INTEGER, SITE_NAME VARCHAR(255), USEPATTERN SMALLINT);
INSERT INTO Scenario_Site (SITE_CODE, SITE_NAME, USEPATTERN) VALUES
 (3001, 'ALMOND', 61), (13031, 'LETTUCE, HEAD', 68), (40, 'STRUCTURAL PEST CONTROL', 50);

CREATE TABLE site_local (SITE_CODE INTEGER, SITE_NAME VARCHAR(255));
INSERT INTO site_local VALUES (3001, 'ALMOND'), (13031, 'LETTUCE, HEAD'), (29143, 'TOMATO, PROCESSING'), (40, 'STRUCTURAL PEST CONTROL');

CREATE TABLE MTRS (ID INTEGER PRIMARY KEY AUTOINCREMENT, MTRS VARCHAR(20), MTRSKM2 DOUBLE, AREAKM2 DOUBLE, COUNTY_CD SMALLINT,
  FROM_NODE INTEGER, faHUC DOUBLE, fpCO DOUBLE, faCO DOUBLE);
INSERT INTO MTRS (MTRS, MTRSKM2, AREAKM2, COUNTY_CD, FROM_NODE, faHUC, fpCO, faCO) VALUES
 ('M07N03E01', 2.59, 2.59, 34, 180201, 0.8, 0.30, 0.20),
 ('M07N03E02', 2.59, 2.59, 34, 180202, 0.6, 0.15, 0.20),
 ('M08N04E15', 2.61, 2.61, 34, 180203, 0.9, 0.05, 0.20),
 ('M12S05E20', 2.58, 2.58, 27, 180601, 0.7, 0.40, 0.35),
 ('M12S05E21', 2.58, 2.58, 27, 180602, 0.5, 0.25, 0.35);

CREATE TABLE COUNTY (COUNTY_CD SMALLINT, COKM2 DOUBLE);
INSERT INTO COUNTY VALUES (34, 2500), (27, 8600);

-- The sections to simulate with the filter on.
CREATE TABLE HUC12filter (FROM_NODE INTEGER, Region VARCHAR(50));
INSERT INTO HUC12filter VALUES (180201, 'Sacramento'), (180601, 'Salinas');

CREATE TABLE usePattern (UsePattern SMALLINT, Scenario VARCHAR(255), MetFile VARCHAR(255));
INSERT INTO usePattern VALUES (50, 'CAImperviousRLF.scn', 'w23232.dvf'), (51, 'CAImperviousRLF.scn', 'w23232.dvf'),
 (60, 'CAlettuce.scn', 'w23232.dvf'), (61, 'CAalmond.scn', 'w23232.dvf'), (62, 'CAlettuce.scn', 'w23232.dvf'),
 (63, 'CAalmond.scn', 'w23232.dvf'), (64, 'CAtomato.scn', 'w23232.dvf'), (65, 'CAtomato.scn', 'w23232.dvf'),
 (66, 'CAlettuce.scn', 'w23232.dvf'), (67, 'CAalmond.scn', 'w23232.dvf'), (68, 'CAlettuce.scn', 'w23232.dvf'),
 (69, 'CAlettuce.scn', 'w23232.dvf'), (70, 'CAalmond.scn', 'w23232.dvf'), (71, 'CAlettuce.scn', 'w23232.dvf'),
 (72, 'CAlettuce.scn', 'w23232.dvf'), (73, 'CAtomato.scn', 'w23232.dvf'), (74, 'CAtomato.scn', 'w23232.dvf'),
 (75, 'CAlettuce.scn', 'w23232.dvf'), (76, 'CAalmond.scn', 'w23232.dvf'), (77, 'CAtomato.scn', 'w23232.dvf'),
 (78, 'CAlettuce.scn', 'w23232.dvf'), (79, 'CAtomato.scn', 'w23232.dvf'), (80, 'CAlettuce.scn', 'w23232.dvf'),
 (81, 'CAlettuce.scn', 'w23232.dvf'), (82, 'CAalmond.scn', 'w23232.dvf'), (83, 'CAtomato.scn', 'w23232.dvf');

CREATE TABLE PUR2017 (ID INTEGER PRIMARY KEY AUTOINCREMENT, SITE_CODE INTEGER, MTRS VARCHAR(20), COUNTY_CD SMALLINT,
  APPLIC_DT DATE, lbs_chm_used DOUBLE, ACRE_TREATED DOUBLE, AER_GND_IND VARCHAR(1));
INSERT INTO PUR2017 (SITE_CODE, MTRS, COUNTY_CD, APPLIC_DT, lbs_chm_used, ACRE_TREATED, AER_GND_IND) VALUES
 (3001, 'M07N03E01', 34, '2017-03-10', 120, 80, 'G'),
 (3001, 'M07N03E01', 34, '2017-04-12', 95, 80, 'A'),
 (13031, 'M07N03E01', 34, '2017-05-02', 20, 150, 'G'),
 (3001, 'M07N03E02', 34, '2017-03-15', 60, 40, 'G'),
 (29143, 'M08N04E15', 34, '2017-06-20', 45, 90, 'G'),
 (13031, 'M12S05E20', 27, '2017-04-05', 30, 120, 'G'),
 (13031, 'M12S05E21', 27, '2017-04-18', 15, 60, 'A'),
 (40, NULL, 34, '2017-07-14', 400, 0, 'G');
