-- PREM's data file, loaded by the build into PREM.dat (SQLite) next to PREM.exe.
-- Tables and fields as the program reads them; values are plausible examples.

CREATE TABLE chemprop (ID INTEGER PRIMARY KEY AUTOINCREMENT, CHEMNAME VARCHAR(255),
  SOL DOUBLE, KOC DOUBLE, HYDRO DOUBLE, AERO DOUBLE, ANAER DOUBLE, FD DOUBLE, AERO_W DOUBLE,
  ANAER_W DOUBLE, MWT DOUBLE, VP DOUBLE, AQPHOT DOUBLE, SPHOT DOUBLE, TOX DOUBLE, TOXSED DOUBLE,
  TOXSED_UNIT SMALLINT, DKW DOUBLE, DKD DOUBLE, DKP DOUBLE, DKH DOUBLE, DKS DOUBLE, DKF DOUBLE);
INSERT INTO chemprop (CHEMNAME, SOL, KOC, HYDRO, AERO, ANAER, FD, AERO_W, ANAER_W, MWT, VP, AQPHOT, SPHOT, TOX, TOXSED, TOXSED_UNIT, DKW, DKD, DKP, DKH, DKS, DKF) VALUES
 ('Bifenthrin', 0.014, 237000, NULL, 96.3, 425, 122, 161, 700, 422.9, 1.8E-7, 408, 96.9, 0.0013, 0.18, 1, 0, 0, 0, 0, 0, 0),
 ('Chlorpyrifos', 1.4, 6040, 72, 56, 39, 33, 30, 51, 350.6, 1.87E-5, 29.6, NULL, 0.04, 0.5, 2, 0, 0, 0, 0, 0, 0),
 ('Diuron', 42, 499, NULL, 372, 995, 113, 33, 5, 233.1, 6.9E-8, 43, 173, 2.4, NULL, NULL, 0, 0, 0, 0, 0, 0),
 ('Fipronil', 1.9, 727, NULL, 188, 116, 30, 14.5, 116, 437.2, 2.8E-9, 0.33, 149, 0.011, 2.2, 3, 0, 0, 0, 0, 0, 0),
 ('Imidacloprid', 610, 262, NULL, 997, 27, 190, 1000, 27, 255.7, 3.0E-12, 0.2, 39, 0.385, NULL, NULL, 0, 0, 0, 0, 0, 0),
 ('Chlorpyrifos oxon', 26, 146, 5, 2.5, NULL, NULL, 5, NULL, 334.6, 5.3E-6, NULL, NULL, 0.001, NULL, NULL, 0.2, 0.2, 0, 0.1, 0.15, 0),
 ('Fipronil sulfone', 0.16, 4209, NULL, 648, 1000, NULL, 1000, 1000, 453.2, 1.6E-9, 112, NULL, 0.025, 1.1, 3, 0.3, 0.4, 0, 0, 0.5, 0.2),
 ('Fipronil desulfinyl', 0.95, 1064, NULL, 690, 1000, NULL, 700, 1000, 389.1, 1.4E-9, 150, NULL, 0.59, 4.7, 3, 0, 0, 0.7, 0, 0.1, 0.4);

CREATE TABLE usepattern (ID INTEGER PRIMARY KEY AUTOINCREMENT, UsePattern SMALLINT, Name1 VARCHAR(255),
  Name2 VARCHAR(255), Scenario VARCHAR(255), Coast BOOLEAN, EMD SMALLINT, EMM SMALLINT, MAD SMALLINT,
  MAM SMALLINT, HAD SMALLINT, HAM SMALLINT, Ksat1 DOUBLE, Suction DOUBLE, SLP DOUBLE, BD1 DOUBLE,
  FC1 DOUBLE, WP1 DOUBLE, OC1 DOUBLE, CLAY1 DOUBLE, SAND1 DOUBLE, TextureClass SMALLINT);
INSERT INTO usepattern (UsePattern, Name1, Name2, Scenario, Coast, EMD, EMM, MAD, MAM, HAD, HAM, Ksat1, Suction, SLP, BD1, FC1, WP1, OC1, CLAY1, SAND1, TextureClass) VALUES
 (1, 'Low-risk use (no further modeling)', NULL, 'CAalmond.scn', 0, 1, 1, 1, 6, 1, 10, 10.9, 110, 2, 1.5, 0.26, 0.12, 1.0, 18, 40, 6),
 (20, 'Down-the-drain (DtD) products', 'Conceptual: pet, pool, carpet and drain products', 'CAalmond.scn', 0, 1, 1, 1, 6, 1, 10, 10.9, 110, 2, 1.5, 0.26, 0.12, 1.0, 18, 40, 6),
 (30, 'Aquatic application (mosquito and weed control)', 'Conceptual: direct application to water', 'CAalmond.scn', 0, 1, 1, 1, 6, 1, 10, 10.9, 110, 2, 1.5, 0.26, 0.12, 1.0, 18, 40, 6),
 (40, 'Rice', 'Conceptual: rice paddy', 'CArice.scn', 0, 23, 5, 1, 8, 15, 9, 0.6, 290, 0.1, 1.45, 0.38, 0.24, 1.2, 45, 12, 12),
 (50, 'Urban: residential and commercial (granule)', NULL, 'CAImperviousRLF.scn', 1, 1, 1, 1, 6, 1, 10, 10.9, 110, 2, 1.5, 0.26, 0.12, 1.0, 18, 40, 6),
 (51, 'Urban: lawns and landscape (spray)', 'Conceptual: urban runoff', 'CAImperviousRLF.scn', 1, 1, 1, 1, 6, 1, 10, 10.9, 110, 2, 1.5, 0.26, 0.12, 1.0, 18, 40, 6),
 (61, 'Almonds and stone fruit (orchard)', 'Conceptual: orchard crops', 'CAalmond.scn', 0, 1, 2, 1, 6, 1, 10, 25.9, 61, 3, 1.55, 0.21, 0.09, 0.6, 10, 60, 3),
 (65, 'Lettuce and leafy vegetables', 'Conceptual: row crops', 'CAlettuce.scn', 1, 15, 3, 1, 5, 10, 5, 6.8, 89, 1, 1.4, 0.30, 0.15, 1.3, 27, 30, 8),
 (85, 'Tomato (processing)', NULL, 'CAtomato.scn', 0, 1, 4, 15, 7, 1, 9, 3.4, 166, 2, 1.45, 0.33, 0.18, 0.9, 30, 25, 9);

CREATE TABLE usepattern_v4 (ID INTEGER PRIMARY KEY AUTOINCREMENT, UsePattern SMALLINT, Name1 VARCHAR(255),
  Name2 VARCHAR(255), Scenario VARCHAR(255), Coast BOOLEAN, EMD SMALLINT, EMM SMALLINT, MAD SMALLINT,
  MAM SMALLINT, HAD SMALLINT, HAM SMALLINT, Ksat1 DOUBLE, Suction DOUBLE, SLP DOUBLE, BD1 DOUBLE,
  FC1 DOUBLE, WP1 DOUBLE, OC1 DOUBLE, CLAY1 DOUBLE, SAND1 DOUBLE, TextureClass SMALLINT);
INSERT INTO usepattern_v4 (UsePattern, Name1, Name2, Scenario, Coast, EMD, EMM, MAD, MAM, HAD, HAM, Ksat1, Suction, SLP, BD1, FC1, WP1, OC1, CLAY1, SAND1, TextureClass) VALUES
 (161, 'CA almond (dw_v4)', NULL, 'CAalmond_v4.scn', 0, 1, 2, 1, 6, 1, 10, 25.9, 61, 3, 1.55, 0.21, 0.09, 0.6, 10, 60, 3),
 (165, 'CA lettuce (dw_v4)', NULL, 'CAlettuce_v4.scn', 1, 15, 3, 1, 5, 10, 5, 6.8, 89, 1, 1.4, 0.30, 0.15, 1.3, 27, 30, 8);

-- Fields 2 to 22 are edited by position in frmReceivingWater, in the order of receivingwater_des.
CREATE TABLE receivingwater (ID INTEGER PRIMARY KEY AUTOINCREMENT, scenarioname VARCHAR(255),
  area DOUBLE, afield DOUBLE, depth_0 DOUBLE, depth_max DOUBLE, DFAC DOUBLE, SUSED DOUBLE, CHL DOUBLE,
  FROC1 DOUBLE, DOC1 DOUBLE, PLMAS DOUBLE, benthic_depth DOUBLE, porosity DOUBLE, bulk_density DOUBLE,
  FROC2 DOUBLE, DOC2 DOUBLE, BNMAS DOUBLE, D_over_dx DOUBLE, burialflag DOUBLE, PRBEN DOUBLE,
  simtypeflag DOUBLE, baseflow DOUBLE, FHL DOUBLE DEFAULT 356.8);
INSERT INTO receivingwater (scenarioname, area, afield, depth_0, depth_max, DFAC, SUSED, CHL, FROC1, DOC1, PLMAS, benthic_depth, porosity, bulk_density, FROC2, DOC2, BNMAS, D_over_dx, burialflag, PRBEN, simtypeflag, baseflow, FHL) VALUES
 ('USEPA pond', 10000, 100000, 2, 2, 1.19, 30, 0.005, 0.04, 5, 0.4, 0.05, 0.5, 1.35, 0.04, 5, 0.006, 1E-8, 0, 0.5, 1, 0, 356.8),
 ('Standard pond', 10000, 100000, 2, 2, 1.19, 30, 0.005, 0.04, 5, 0.4, 0.05, 0.5, 1.35, 0.04, 5, 0.006, 1E-8, 0, 0.5, 2, 0, 356.8),
 ('Index Reservoir', 52600, 1728000, 2.74, 2.74, 1.19, 30, 0.005, 0.04, 5, 0.4, 0.05, 0.5, 1.35, 0.04, 5, 0.006, 1E-8, 0, 0.5, 3, 0, 600),
 ('Rice Paddy', 100000, 100000, 0.1, 0.1, 1.19, 30, 0.005, 0.04, 5, 0.4, 0.01, 0.5, 1.35, 0.01, 5, 0.006, 1E-8, 0, 0.5, 4, 0, 316.2);

CREATE TABLE receivingwater_des (ID INTEGER PRIMARY KEY AUTOINCREMENT, description VARCHAR(255), unit VARCHAR(50), variable VARCHAR(50));
INSERT INTO receivingwater_des (description, unit, variable) VALUES
 ('water body area', 'm2', 'area'),
 ('field (drainage) area', 'm2', 'afield'),
 ('initial water depth', 'm', 'depth_0'),
 ('maximum water depth', 'm', 'depth_max'),
 ('photolysis light path factor', '-', 'DFAC'),
 ('suspended sediment concentration', 'mg/L', 'SUSED'),
 ('chlorophyll concentration', 'mg/L', 'CHL'),
 ('organic carbon fraction, suspended sediment', '-', 'FROC1'),
 ('dissolved organic carbon, water column', 'mg/L', 'DOC1'),
 ('biomass, water column', 'mg/L', 'PLMAS'),
 ('benthic layer depth', 'm', 'benthic_depth'),
 ('benthic porosity', '-', 'porosity'),
 ('benthic bulk density', 'g/cm3', 'bulk_density'),
 ('organic carbon fraction, benthic', '-', 'FROC2'),
 ('dissolved organic carbon, benthic', 'mg/L', 'DOC2'),
 ('biomass, benthic', 'g/m2', 'BNMAS'),
 ('mass transfer coefficient', 'm/s', 'D_over_dx'),
 ('burial (0 = no, 1 = yes)', '-', 'burialflag'),
 ('benthic fraction of sediment delivered', '-', 'PRBEN'),
 ('water body type (1 to 5)', '-', 'simtypeflag'),
 ('base flow', 'm3/s', 'baseflow');

CREATE TABLE recom (ID INTEGER PRIMARY KEY AUTOINCREMENT, RECOMID SMALLINT, recom VARCHAR(255), description VARCHAR(255));
INSERT INTO recom (RECOMID, recom, description) VALUES
 (30, 'Approve', 'Risk quotients are below the level of concern; the product can be registered as labeled.'),
 (50, 'Conditionally approve', 'Risk quotients are near the level of concern; mitigation or monitoring is recommended.'),
 (70, 'Further evaluation', 'Risk quotients exceed the level of concern; label changes or mitigation are required.');

-- Groups of rules by ORDERID: the first group whose rows all hold gives RECOMID.
-- OPERATIONID -1, 0, 1: indicator <, =, > RESULTID.
CREATE TABLE dmatrix (ID INTEGER PRIMARY KEY AUTOINCREMENT, ORDERID SMALLINT, INDICATORID SMALLINT, OPERATIONID SMALLINT, RESULTID SMALLINT, RECOMID SMALLINT);
INSERT INTO dmatrix (ORDERID, INDICATORID, OPERATIONID, RESULTID, RECOMID) VALUES
 (1, 5, 0, 3, 70),
 (2, 5, 0, 2, 50),
 (3, 5, 0, 1, 30);

CREATE TABLE CDL_SCNv4 (ID INTEGER PRIMARY KEY AUTOINCREMENT, CDL_CODE INTEGER, CDL_NAME VARCHAR(255), Scenario VARCHAR(255));
INSERT INTO CDL_SCNv4 (CDL_CODE, CDL_NAME, Scenario) VALUES
 (3, 'Rice', 'CA rice (dw_v4)'),
 (75, 'Almonds', 'CA almond (dw_v4)'),
 (54, 'Tomatoes', 'CA tomato (dw_v4)'),
 (227, 'Lettuce', 'CA lettuce (dw_v4)'),
 (204, 'Pistachios', 'CA almond (dw_v4)'),
 (121, 'Developed/Open Space', 'CA impervious (dw_v4)');
