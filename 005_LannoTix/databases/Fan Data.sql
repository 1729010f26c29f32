-- Fan Data.mdb: schema and seed data of the fan-selection database (005_LannoTix), made into a
-- SQLite file by the build. Tables and columns are those that LannoTix's SQL and field reads name.
-- Seed: two made-up unit types, no real product data.
--   BV  belt-drive blower.  Model code BVA<size 2><motor 1><filter 1>, e.g. BVA20BF.
--   DV  direct-drive fan.   Model code DVA<size 2><motor 1><filter 1>: motor E = 5-speed ECM,
--       motor P = 3-speed PSC, e.g. DVA10EF, DVA10PF.

-- Model-code layout per unit type: fields after the unit-type code, in Bit order.
CREATE TABLE [Definitions] (UnitType TEXT COLLATE NOCASE, Bit INTEGER, TableName TEXT COLLATE NOCASE,
  Width INTEGER, Description TEXT COLLATE NOCASE, Bit1 TEXT COLLATE NOCASE, Bit2 TEXT COLLATE NOCASE,
  Bit3 TEXT COLLATE NOCASE, Bit4 TEXT COLLATE NOCASE, Bit5 TEXT COLLATE NOCASE);
INSERT INTO [Definitions] (UnitType, Bit, TableName, Width, Description) VALUES
  ('BV', 1, 'BasicUnit', 2, 'Unit Size'),
  ('BV', 2, 'Motor', 1, 'Motor'),
  ('BV', 3, 'Filter', 1, 'Filter'),
  ('DV', 1, 'BasicUnit', 2, 'Unit Size'),
  ('DV', 2, 'Motor', 1, 'Motor'),
  ('DV', 3, 'Filter', 1, 'Filter');

-- FanType indexes the drive types: 1 Direct, 2 Belt, 5 ECM.
CREATE TABLE [UnitTypes] (UnitType TEXT COLLATE NOCASE, FanType INTEGER);
INSERT INTO [UnitTypes] VALUES ('BV', 2), ('DV', 1);

-- Belt-drive motor options; AMCA207Code is the motor-efficiency table code of BlowerWattsCoef.
CREATE TABLE [Motor] (UnitType TEXT COLLATE NOCASE, OptionCode TEXT COLLATE NOCASE, HP DOUBLE, Efficiency DOUBLE, AMCA207Code INTEGER);
INSERT INTO [Motor] VALUES ('BV', 'B', 2, 85, 4);

-- Motor power coefficients C1..C3 by nameplate HP and table code.
CREATE TABLE [BlowerWattsCoef] (HP DOUBLE, TableCode INTEGER, C1 DOUBLE, C2 DOUBLE, C3 DOUBLE);
INSERT INTO [BlowerWattsCoef] VALUES (2, 4, 1, 0.05, 0);

-- Belt blower curves at BaseRPM, 5th order in CFM: SP = 2 - 1.25E-7 CFM^2, BHP = 0.2 + 2.5E-4 CFM.
-- Its listed range (MinCFM, MaxCFM) is that of the coil tables, 1600-2400 CFM, so Add Unit proposes a rated airflow.
CREATE TABLE [Raw BDFan DataDefs] (UnitType TEXT COLLATE NOCASE, TableName TEXT COLLATE NOCASE, Bit1 TEXT COLLATE NOCASE,
  Bit2 TEXT COLLATE NOCASE, Bit3 TEXT COLLATE NOCASE, Bit4 TEXT COLLATE NOCASE, Bit5 TEXT COLLATE NOCASE);
CREATE TABLE [Raw BDFan ECM Data] (UnitType TEXT COLLATE NOCASE, SCFM DOUBLE, TSP DOUBLE, RPM DOUBLE, BHP DOUBLE, WATTS DOUBLE);
CREATE TABLE [Raw BDFan Data] (UnitType TEXT COLLATE NOCASE, UnitSize DOUBLE, BlowerPN TEXT COLLATE NOCASE,
  BlowerModel TEXT COLLATE NOCASE, BlowerOpening TEXT COLLATE NOCASE, Family DOUBLE,
  BHPx5 DOUBLE, BHPx4 DOUBLE, BHPx3 DOUBLE, BHPx2 DOUBLE, BHPx1 DOUBLE, BHPx0 DOUBLE, BaseRPM DOUBLE,
  SPx5 DOUBLE, SPx4 DOUBLE, SPx3 DOUBLE, SPx2 DOUBLE, SPx1 DOUBLE, SPx0 DOUBLE,
  CalcMinCFM DOUBLE, CalcMaxCFM DOUBLE, MinRPM DOUBLE, MaxRPM DOUBLE, MinHP DOUBLE, MaxHP DOUBLE,
  MinCFM DOUBLE, MaxCFM DOUBLE, MaxTSP DOUBLE, BHPFactor DOUBLE);
INSERT INTO [Raw BDFan Data] VALUES ('BV', 20, 'BL-20', 'Blower 20', '10x10', 1,
  0, 0, 0, 0, 0.00025, 0.2, 1000,
  0, 0, 0, -0.000000125, 0, 2,
  1000, 3800, 400, 1600, 0.05, 3, 1600, 2400, 3, 1);

-- Direct-drive PSC fan: CFM = x1 + x2 SP + x3 SP^2 and watts likewise, for high, medium and low speed.
CREATE TABLE [Raw DDFan Data] (UnitType TEXT COLLATE NOCASE, UnitSize DOUBLE, Specials TEXT COLLATE NOCASE,
  HCFM1 DOUBLE, HCFM2 DOUBLE, HCFM3 DOUBLE, MCFM1 DOUBLE, MCFM2 DOUBLE, MCFM3 DOUBLE,
  LCFM1 DOUBLE, LCFM2 DOUBLE, LCFM3 DOUBLE, DefCT TEXT COLLATE NOCASE, DefCR TEXT COLLATE NOCASE,
  DefFT TEXT COLLATE NOCASE, DeffR TEXT COLLATE NOCASE, MaxSP DOUBLE,
  HWATTS1 DOUBLE, HWATTS2 DOUBLE, HWATTS3 DOUBLE, MWATTS1 DOUBLE, MWATTS2 DOUBLE, MWATTS3 DOUBLE,
  LWATTS1 DOUBLE, LWATTS2 DOUBLE, LWATTS3 DOUBLE);
INSERT INTO [Raw DDFan Data] VALUES ('DV', 10, '',
  1200, -400, 0, 1000, -350, 0, 800, -300, 0, '', '', '', '', 1,
  450, -50, 0, 350, -40, 0, 250, -30, 0);

-- Direct-drive ECM fan: the motor key is found from the model code (size at 4,2 and motor at 6,1),
-- then the speed table at each ESP.
CREATE TABLE [ECMFanDataDefs] (UnitType TEXT COLLATE NOCASE, TableName TEXT COLLATE NOCASE, Bit1 TEXT COLLATE NOCASE,
  Bit2 TEXT COLLATE NOCASE, Bit3 TEXT COLLATE NOCASE, Bit4 TEXT COLLATE NOCASE, Bit5 TEXT COLLATE NOCASE);
INSERT INTO [ECMFanDataDefs] (UnitType, TableName, Bit1, Bit2) VALUES ('DV', 'ECMMotors', '4,2', '6,1');
CREATE TABLE [ECMMotors] (UnitType TEXT COLLATE NOCASE, Bit1 TEXT COLLATE NOCASE, Bit2 TEXT COLLATE NOCASE, MotorKey TEXT COLLATE NOCASE);
INSERT INTO [ECMMotors] VALUES ('DV', '10', 'E', 'DV10-ECM');
CREATE TABLE [RawECMFanData] (MotorKey TEXT COLLATE NOCASE, Speed INTEGER, ESP DOUBLE, SCFM DOUBLE, RPM DOUBLE,
  Watts DOUBLE, RcmdFlag INTEGER);
INSERT INTO [RawECMFanData] VALUES
  ('DV10-ECM', 1, 0, 600, 650, 100, 0), ('DV10-ECM', 1, 0.5, 500, 700, 120, 0), ('DV10-ECM', 1, 1, 400, 750, 140, 0),
  ('DV10-ECM', 2, 0, 800, 800, 200, 0), ('DV10-ECM', 2, 0.5, 700, 850, 230, 0), ('DV10-ECM', 2, 1, 600, 900, 260, 0),
  ('DV10-ECM', 3, 0, 1000, 950, 300, 1), ('DV10-ECM', 3, 0.5, 900, 1000, 340, 1), ('DV10-ECM', 3, 1, 800, 1050, 380, 1),
  ('DV10-ECM', 4, 0, 1200, 1100, 400, 0), ('DV10-ECM', 4, 0.5, 1100, 1150, 450, 0), ('DV10-ECM', 4, 1, 1000, 1200, 500, 0),
  ('DV10-ECM', 5, 0, 1400, 1250, 500, 0), ('DV10-ECM', 5, 0.5, 1300, 1300, 560, 0), ('DV10-ECM', 5, 1, 1200, 1350, 620, 0);

-- Air pressure drop of the options: APD = A0 + A1 V + A2 V^2 at face velocity V = CFM / FaceArea.
CREATE TABLE [APDCoefficients] (UnitType TEXT COLLATE NOCASE, UnitSize DOUBLE, Type TEXT COLLATE NOCASE, Row TEXT COLLATE NOCASE,
  Screen TEXT COLLATE NOCASE, OptionCode TEXT COLLATE NOCASE, InBase TEXT COLLATE NOCASE, A0 DOUBLE, A1 DOUBLE, A2 DOUBLE);
INSERT INTO [APDCoefficients] VALUES
  ('BV', 20, 'Filter', '1', 'Filter', 'F', 'N', 0, 0, 0.0000004),
  ('DV', 10, 'Filter', '1', 'Filter', 'F', 'N', 0, 0, 0.0000004);
CREATE TABLE [FaceAreas] (UnitType TEXT COLLATE NOCASE, UnitSize DOUBLE, Type TEXT COLLATE NOCASE, Row TEXT COLLATE NOCASE, FaceArea DOUBLE);
INSERT INTO [FaceAreas] VALUES ('BV', 20, 'Filter', '1', 4), ('DV', 10, 'Filter', '1', 2);

-- Leaving-air temperature warnings: the message of the range (LowLimit, HighLimit] that holds the LAT.
CREATE TABLE [HighLATDataDefs] (UnitType TEXT COLLATE NOCASE, TableName TEXT COLLATE NOCASE, Bit1 TEXT COLLATE NOCASE,
  Bit2 TEXT COLLATE NOCASE, Bit3 TEXT COLLATE NOCASE, Bit4 TEXT COLLATE NOCASE, Bit5 TEXT COLLATE NOCASE);
CREATE TABLE [HighLATData] (UnitType TEXT COLLATE NOCASE, LowLimit DOUBLE, HighLimit DOUBLE, MessageIndex INTEGER, LongMessageIndex INTEGER);
INSERT INTO [HighLATData] VALUES ('BV', 120, 999, 1, 0), ('DV', 120, 999, 1, 0);
CREATE TABLE [Messages] ([index] INTEGER, Message TEXT COLLATE NOCASE);
INSERT INTO [Messages] VALUES (1, 'The leaving air temperature is above 120 F: use a motor rated for high ambient air.');

-- AHRI certification statements: no unit type here is in scope.
CREATE TABLE [AHRIDefinitions] (UnitType TEXT COLLATE NOCASE, TableName TEXT COLLATE NOCASE, Bit1 TEXT COLLATE NOCASE,
  Bit2 TEXT COLLATE NOCASE, Bit3 TEXT COLLATE NOCASE, Bit4 TEXT COLLATE NOCASE, Bit5 TEXT COLLATE NOCASE, Bit6 TEXT COLLATE NOCASE);
