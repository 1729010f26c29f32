-- Calc Data.mdb: the coil, valve, electrical and drawing data of 006 PribeVo (and the Calc_Data tables of
-- 007 ConfigPrice), made into a SQLite file by the build. Seed data is made up: the fewest rows that let
-- each job run for the two seed unit types BV (belt drive, size 20) and DV (direct drive, size 10).

-- Rated coil tables. Type 1 chilled water, 2 DX, 3 hot water, 4 steam; keys as FillRawData reads them:
-- water CFM/PCT/EWT/EWB(EDB for heating)/GPM, DX CFM/PCT/SCT/EWB/SAT, steam CFM/EDB by REF (0 standard,
-- 1 high capacity). TLD and SLD in MBH, WPD in ft of water, PD in in. of water.
CREATE TABLE [Raw Capacity] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Unit] VARCHAR(255) COLLATE NOCASE, [UnitSize] DOUBLE, [Type] DOUBLE,
  [ROWS] INT, [CFM] DOUBLE, [EWT] DOUBLE, [GPM] DOUBLE, [PCT] DOUBLE, [WPD] DOUBLE, [EDB] DOUBLE, [EWB] DOUBLE,
  [PD] DOUBLE, [SCT] DOUBLE, [SAT] DOUBLE, [REF] INT, [TLD] DOUBLE, [SLD] DOUBLE, [LDB] DOUBLE, [LWB] DOUBLE, [BF] DOUBLE
);

-- Coil models rated by the CoilPC engines (.cpc/.chx files in IPMModels.dat).
CREATE TABLE [CoilPCData] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Family] VARCHAR(255) COLLATE NOCASE, [CoilType] VARCHAR(1) COLLATE NOCASE,
  [Size] VARCHAR(50) COLLATE NOCASE, [ROWS] INT, [Coil1OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Coil2OptionCode] VARCHAR(50) COLLATE NOCASE, [FileName] VARCHAR(255) COLLATE NOCASE, [FPI] INT, [SQFT] DOUBLE,
  [WPD-C1] DOUBLE, [WPD-C2] DOUBLE, [WPD-B] DOUBLE, [TubeSize] DOUBLE, [Circuits] DOUBLE, [FinPattern] VARCHAR(50) COLLATE NOCASE,
  [TubeID] DOUBLE
);

-- Valve package Cv by model code characters 4-5 (BIT1), 6-7 (BIT2), 9 (BIT3), 10 (BIT4), 12 (BIT5), 13 (BIT6), 8 (BIT7).
CREATE TABLE [VALVEBASIC] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Description] VARCHAR(255) COLLATE NOCASE,
  [BIT1] VARCHAR(10) COLLATE NOCASE, [BIT2] VARCHAR(10) COLLATE NOCASE, [BIT3] VARCHAR(10) COLLATE NOCASE,
  [BIT4] VARCHAR(10) COLLATE NOCASE, [BIT5] VARCHAR(10) COLLATE NOCASE, [BIT6] VARCHAR(10) COLLATE NOCASE,
  [BIT7] VARCHAR(10) COLLATE NOCASE, [Cv] DOUBLE
);

-- Electrical data: CalcMethod "DDTable" reads DDElectricalData, "Calc" works from the motor rows of
-- BDElectricalData. pos* and Bit* are "start,length" into the model code.
CREATE TABLE [ElectricDataDefs] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE, [CalcMethod] VARCHAR(50) COLLATE NOCASE,
  [posSize] VARCHAR(10), [posMotor] VARCHAR(10), [posVoltage] VARCHAR(10), [posEHOption] VARCHAR(10), [posOther] VARCHAR(10)
);
CREATE TABLE [DDElectricalData] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE, [Bit2] VARCHAR(255) COLLATE NOCASE, [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE, [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MotorOption] VARCHAR(255) COLLATE NOCASE, [MotorHP] VARCHAR(50) COLLATE NOCASE, [VoltageOption] VARCHAR(255) COLLATE NOCASE,
  [Stages] DOUBLE, [Voltage1] DOUBLE, [Voltage2] DOUBLE,
  [CapacityV1] DOUBLE, [MFLAV1] DOUBLE, [EFLAC1V1] DOUBLE, [UFLAC1V1] DOUBLE, [MCAC1V1] DOUBLE, [MOPDC1V1] DOUBLE,
  [EFLAC2V1] DOUBLE, [UFLAC2V1] DOUBLE, [MCAC2V1] DOUBLE, [MOPDC2V1] DOUBLE,
  [CapacityV2] DOUBLE, [MFLAV2] DOUBLE, [EFLAC1V2] DOUBLE, [UFLAC1V2] DOUBLE, [MCAC1V2] DOUBLE, [MOPDC1V2] DOUBLE,
  [EFLAC2V2] DOUBLE, [UFLAC2V2] DOUBLE, [MCAC2V2] DOUBLE, [MOPDC2V2] DOUBLE
);
CREATE TABLE [BDElectricalData] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Product] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE, [Bit2] VARCHAR(255) COLLATE NOCASE, [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE, [Bit5] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE, [HorsePower] VARCHAR(50) COLLATE NOCASE, [MotorPhase] DOUBLE, [MotorFreq] DOUBLE,
  [MotorVoltage1] DOUBLE, [MotorVoltage2] DOUBLE, [MotorAmps1] DOUBLE, [MotorAmps2] DOUBLE
);

-- Short-circuit current ratings: one definition row per unit type names the data table.
CREATE TABLE [SCCRDefinitions] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(10), [Bit2] VARCHAR(10), [Bit3] VARCHAR(10), [Bit4] VARCHAR(10), [Bit5] VARCHAR(10), [Bit6] VARCHAR(10),
  [Bit7] VARCHAR(10), [TableName] VARCHAR(255) COLLATE NOCASE
);
CREATE TABLE [SCCRData] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE, [Bit2] VARCHAR(255) COLLATE NOCASE, [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE, [Bit5] VARCHAR(255) COLLATE NOCASE, [Bit6] VARCHAR(255) COLLATE NOCASE,
  [Bit7] VARCHAR(255) COLLATE NOCASE, [ShowFields] VARCHAR(1) COLLATE NOCASE, [SCCR] DOUBLE, [MAMark] VARCHAR(1) COLLATE NOCASE
);

-- Drawings: DwgDefinitions gives the model code positions per view, DWGDrawingView the DXF templates
-- (in DXFFiles.dat) placed for each view, with their token values.
CREATE TABLE [DwgDefinitions] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE, [View] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(10), [Bit2] VARCHAR(10), [Bit3] VARCHAR(10), [Bit4] VARCHAR(10), [Bit5] VARCHAR(10), [Bit6] VARCHAR(10), [Bit7] VARCHAR(10)
);
CREATE TABLE [DWGDrawingView] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE, [View] VARCHAR(50) COLLATE NOCASE,
  [Type] INT, [Description] VARCHAR(255) COLLATE NOCASE, [FileName] VARCHAR(255) COLLATE NOCASE,
  [InsertX] DOUBLE, [InsertY] DOUBLE, [OffsetX] DOUBLE, [OffsetY] DOUBLE, [Scale] DOUBLE,
  [PS1] VARCHAR(255), [PR1] VARCHAR(255), [PS2] VARCHAR(255), [PR2] VARCHAR(255),
  [SS1] VARCHAR(255), [SR1] VARCHAR(255), [SS2] VARCHAR(255), [SR2] VARCHAR(255), [Other] MEMO,
  [Bit1] VARCHAR(255) COLLATE NOCASE, [Bit2] VARCHAR(255) COLLATE NOCASE, [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE, [Bit5] VARCHAR(255) COLLATE NOCASE, [Bit6] VARCHAR(255) COLLATE NOCASE,
  [Bit7] VARCHAR(255) COLLATE NOCASE
);

-- Operating limits: a definition row per unit type names the data table and the code positions; a data
-- row whose LowLimit < value <= HighLimit gives the Messages index of the warning.
CREATE TABLE [LimitsWPDDataDefs] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(10), [Bit2] VARCHAR(10), [Bit3] VARCHAR(10), [Bit4] VARCHAR(10), [Bit5] VARCHAR(10), [TableName] VARCHAR(255) COLLATE NOCASE
);
CREATE TABLE [LimitsWPDData] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE, [Bit2] VARCHAR(255) COLLATE NOCASE, [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE, [Bit5] VARCHAR(255) COLLATE NOCASE,
  [LowLimit] DOUBLE, [HighLimit] DOUBLE, [MessageIndex] INT, [LongMessageIndex] INT
);
CREATE TABLE [LimitsTubeVelocityDataDefs] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(10), [Bit2] VARCHAR(10), [Bit3] VARCHAR(10), [Bit4] VARCHAR(10), [Bit5] VARCHAR(10), [TableName] VARCHAR(255) COLLATE NOCASE
);
CREATE TABLE [LimitsTubeVelocityData] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE, [Bit2] VARCHAR(255) COLLATE NOCASE, [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE, [Bit5] VARCHAR(255) COLLATE NOCASE,
  [LowLimit] DOUBLE, [HighLimit] DOUBLE, [MessageIndex] INT, [LongMessageIndex] INT
);
CREATE TABLE [Messages] ([index] INTEGER PRIMARY KEY, [Message] MEMO COLLATE NOCASE);

CREATE TABLE [AHRIDefinitions] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(10), [Bit2] VARCHAR(10), [Bit3] VARCHAR(10), [Bit4] VARCHAR(10), [Bit5] VARCHAR(10), [Bit6] VARCHAR(10),
  [TableName] VARCHAR(255) COLLATE NOCASE
);

-- Tables of 007's Calc_DataDataSet.
CREATE TABLE [APDCoefficients] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(255) COLLATE NOCASE, [UnitSize] DOUBLE, [Type] VARCHAR(255) COLLATE NOCASE,
  [Row] VARCHAR(255) COLLATE NOCASE, [Screen] VARCHAR(255) COLLATE NOCASE, [OptionCode] VARCHAR(255) COLLATE NOCASE,
  [A0] DOUBLE, [A1] DOUBLE, [A2] DOUBLE
);
CREATE TABLE [FaceAreas] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(255) COLLATE NOCASE, [UnitSize] DOUBLE, [Type] VARCHAR(255) COLLATE NOCASE, [FaceArea] DOUBLE
);
CREATE TABLE [Raw BDFan Data] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(255) COLLATE NOCASE, [UnitSize] DOUBLE, [BlowerPN] VARCHAR(255) COLLATE NOCASE,
  [BlowerModel] VARCHAR(255) COLLATE NOCASE, [BlowerOpening] VARCHAR(255) COLLATE NOCASE, [Family] DOUBLE,
  [BHPx5] DOUBLE, [BHPx4] DOUBLE, [BHPx3] DOUBLE, [BHPx2] DOUBLE, [BHPx1] DOUBLE, [BHPx0] DOUBLE, [BaseRPM] DOUBLE,
  [SPx5] DOUBLE, [SPx4] DOUBLE, [SPx3] DOUBLE, [SPx2] DOUBLE, [SPx1] DOUBLE, [SPx0] DOUBLE,
  [MinRPM] DOUBLE, [MaxRPM] DOUBLE, [MinHP] DOUBLE, [MaxHP] DOUBLE, [MinCFM] DOUBLE, [MaxCFM] DOUBLE
);
CREATE TABLE [Raw DDFan Data] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT, [UnitType] VARCHAR(255) COLLATE NOCASE, [UnitSize] DOUBLE,
  [HCFM1] DOUBLE, [HCFM2] DOUBLE, [HCFM3] DOUBLE, [MCFM1] DOUBLE, [MCFM2] DOUBLE, [MCFM3] DOUBLE,
  [LCFM1] DOUBLE, [LCFM2] DOUBLE, [LCFM3] DOUBLE, [DefCT] VARCHAR(255) COLLATE NOCASE, [DefCR] DOUBLE,
  [DefFT] VARCHAR(255) COLLATE NOCASE, [DeffR] VARCHAR(255) COLLATE NOCASE, [MaxSP] DOUBLE
);

-- ===== Seed data =====
-- Coils per unit: BV size 20 has a 4-row cooling coil for 1600-2400 CFM and 6-15 GPM (the configurator proposes
-- 2.5 GPM per 400 CFM), DV size 10 a 3-row one for 600-1000 CFM; both have 1-row heating coils. Capacities
-- follow made-up smooth rules:
-- chilled water TLD = k * CFM/1000 * (EWB - EWT) * GPM/(GPM + 5), SLD = 0.7 TLD, WPD = 0.04 GPM^2 rows/4;
-- hot water TLD = k * CFM/1000 * (EWT - EDB) * GPM/(GPM + 3); DX TLD = k * CFM/1000 * (EWB - SAT + (105 - SCT)/5);
-- steam TLD = k * CFM/1000 * (227 - EDB) (5 psi steam); air PD = 0.08 rows (CFM/(100 size))^2; leaving air
-- LDB = EDB -/+ SLD/(1.08 CFM), cooling LWB = LDB - 1.
WITH units(u, sz, crows, c1, c2, g1, g2, k) AS (VALUES ('BV', 20, 4, 1600, 2400, 6, 12, 2.4), ('DV', 10, 3, 600, 1000, 2, 5, 2.0)),
  cfm(u, c) AS (SELECT u, c1 FROM units UNION ALL SELECT u, c2 FROM units),
  gpm(u, g) AS (SELECT u, g1 FROM units UNION ALL SELECT u, g2 FROM units UNION ALL VALUES ('BV', 15)),
  ewt(t) AS (VALUES (42), (48)), ewb(w) AS (VALUES (62), (72))
INSERT INTO [Raw Capacity] ([Unit], [UnitSize], [Type], [ROWS], [CFM], [EWT], [GPM], [PCT], [WPD], [EDB], [EWB], [PD], [SCT], [SAT], [REF], [TLD], [SLD], [LDB], [LWB], [BF])
SELECT units.u, sz, 1, crows, c, t, g, 0, 0.04 * g * g * crows / 4, 80, w, 0.08 * crows * (c / (100.0 * sz)) * (c / (100.0 * sz)), 0, 0, 0,
  k * c / 1000.0 * (w - t) * g / (g + 5.0), 0.7 * k * c / 1000.0 * (w - t) * g / (g + 5.0),
  80 - 0.7 * k * (w - t) * g / (g + 5.0) / 1.08, 79 - 0.7 * k * (w - t) * g / (g + 5.0) / 1.08, 0.1
FROM units JOIN cfm ON cfm.u = units.u JOIN gpm ON gpm.u = units.u CROSS JOIN ewt CROSS JOIN ewb;

WITH units(u, sz, c1, c2, g1, g2, k) AS (VALUES ('BV', 20, 1600, 2400, 3, 8, 0.9), ('DV', 10, 600, 1400, 1, 3, 0.8)),
  cfm(u, c) AS (SELECT u, c1 FROM units UNION ALL SELECT u, c2 FROM units),
  gpm(u, g) AS (SELECT u, g1 FROM units UNION ALL SELECT u, g2 FROM units),
  ewt(t) AS (VALUES (160), (200)), edb(d) AS (VALUES (40), (60))
INSERT INTO [Raw Capacity] ([Unit], [UnitSize], [Type], [ROWS], [CFM], [EWT], [GPM], [PCT], [WPD], [EDB], [EWB], [PD], [SCT], [SAT], [REF], [TLD], [SLD], [LDB], [LWB], [BF])
SELECT units.u, sz, 3, 1, c, t, g, 0, 0.03 * g * g, d, 0, 0.08 * (c / (100.0 * sz)) * (c / (100.0 * sz)), 0, 0, 0,
  k * c / 1000.0 * (t - d) * g / (g + 3.0), k * c / 1000.0 * (t - d) * g / (g + 3.0),
  d + k * (t - d) * g / (g + 3.0) / 1.08, 0, 0
FROM units JOIN cfm ON cfm.u = units.u JOIN gpm ON gpm.u = units.u CROSS JOIN ewt CROSS JOIN edb;

WITH units(u, sz, crows, c1, c2, k) AS (VALUES ('BV', 20, 4, 1600, 2400, 1.6), ('DV', 10, 3, 600, 1000, 1.4)),
  cfm(u, c) AS (SELECT u, c1 FROM units UNION ALL SELECT u, c2 FROM units),
  sct(s) AS (VALUES (90), (120)), ewb(w) AS (VALUES (62), (72)), sat(a) AS (VALUES (40), (50)), ref(r) AS (VALUES (22), (410))
INSERT INTO [Raw Capacity] ([Unit], [UnitSize], [Type], [ROWS], [CFM], [EWT], [GPM], [PCT], [WPD], [EDB], [EWB], [PD], [SCT], [SAT], [REF], [TLD], [SLD], [LDB], [LWB], [BF])
SELECT units.u, sz, 2, crows, c, 0, 0, 0, 0.08 * crows * (c / (100.0 * sz)) * (c / (100.0 * sz)), 80, w, 0, s, a, r,
  k * c / 1000.0 * (w - a + (105 - s) / 5.0), 0.72 * k * c / 1000.0 * (w - a + (105 - s) / 5.0),
  80 - 0.72 * k * (w - a + (105 - s) / 5.0) / 1.08, 79 - 0.72 * k * (w - a + (105 - s) / 5.0) / 1.08, 0.12
FROM units JOIN cfm ON cfm.u = units.u CROSS JOIN sct CROSS JOIN ewb CROSS JOIN sat CROSS JOIN ref;

WITH units(u, sz, c1, c2, k) AS (VALUES ('BV', 20, 1600, 2400, 0.55), ('DV', 10, 600, 1400, 0.5)),
  cfm(u, c) AS (SELECT u, c1 FROM units UNION ALL SELECT u, c2 FROM units),
  edb(d) AS (VALUES (40), (60)), ref(r, f) AS (VALUES (0, 1.0), (1, 1.25))
INSERT INTO [Raw Capacity] ([Unit], [UnitSize], [Type], [ROWS], [CFM], [EWT], [GPM], [PCT], [WPD], [EDB], [EWB], [PD], [SCT], [SAT], [REF], [TLD], [SLD], [LDB], [LWB], [BF])
SELECT units.u, sz, 4, 1, c, 0, 0, 0, 0, d, 0, 0, 0, 0, r, f * k * c / 1000.0 * (227 - d), 0, d + f * k * (227 - d) / 1.08, 0, 0
FROM units JOIN cfm ON cfm.u = units.u CROSS JOIN edb CROSS JOIN ref;

-- CoilPC models of DV size 10 (BV keeps the rated tables): its chilled water coil (Coil1 option CW) is the 2-row water
-- coil WaterCoil.chx and its 3-row DX coil the R410A coil R410ACoil.chx, both .chx files in IPMModels.dat solved by
-- CoilDesigner, 10 tubes high by 30 in. (2.08 sq ft: 250-550 FPM over the fan's 530-1150 CFM) with 5 circuits.
-- SQFT is the face area, TubeSize and TubeID in inches; WPD-C1/C2/B serve the .cpc engine only.
INSERT INTO [CoilPCData] ([Family], [CoilType], [Size], [ROWS], [Coil1OptionCode], [Coil2OptionCode], [FileName], [FPI], [SQFT],
  [WPD-C1], [WPD-C2], [WPD-B], [TubeSize], [Circuits], [FinPattern], [TubeID]) VALUES
  ('DV', 'W', '10', 2, 'CW', NULL, 'WaterCoil.chx', 12, 2.083, 0.04, 0, 0, 0.375, 5, 'Flat', 0.351),
  ('DV', 'D', '10', 3, NULL, NULL, 'R410ACoil.chx', 14, 2.083, 0, 0, 0, 0.375, 5, 'Flat', 0.351);

-- Valve package (unit type VP) model codes of 007's seed: type (1-2), generation (3), size (4-5), valves (6-7),
-- future use "A" (8-15), as VPA202WAAAAAAAA.
INSERT INTO [VALVEBASIC] ([Description], [BIT1], [BIT2], [BIT3], [BIT4], [BIT5], [BIT6], [BIT7], [Cv]) VALUES
  ('Size 20 units, 3/4 in. two-way valves', '20', '2W', 'A', 'A', 'A', 'A', 'A', 4.0),
  ('Size 10 units, 1/2 in. two-way valves', '10', '2W', 'A', 'A', 'A', 'A', 'A', 2.5);

INSERT INTO [ElectricDataDefs] ([UnitType], [CalcMethod], [posSize], [posMotor], [posVoltage], [posEHOption], [posOther]) VALUES
  ('BV', 'DDTable', '4,2', '6,1', '13,1', '', ''),
  ('DV', 'Calc', '4,2', '6,1', '13,1', '', '');

INSERT INTO [DDElectricalData] ([UnitType], [Bit1], [Bit2], [Bit3], [MotorOption], [MotorHP], [VoltageOption], [Stages], [Voltage1], [Voltage2],
  [CapacityV1], [MFLAV1], [EFLAC1V1], [UFLAC1V1], [MCAC1V1], [MOPDC1V1], [EFLAC2V1], [UFLAC2V1], [MCAC2V1], [MOPDC2V1]) VALUES
  ('BV', '20', 'B', '1', '2 HP Belt Drive Motor', '2', '115:1ph:60', 0, 115, 0, 0, 24.0, 0, 24.0, 30.0, 50, 0, 0, 0, 0),
  ('BV', '20', 'B', '2', '2 HP Belt Drive Motor', '2', '208-230:1ph:60', 0, 208, 230,
   0, 13.2, 0, 13.2, 16.5, 25, 0, 0, 0, 0);
UPDATE [DDElectricalData] SET [MFLAV2] = 12.0, [EFLAC1V2] = 0, [UFLAC1V2] = 12.0, [MCAC1V2] = 15.0, [MOPDC1V2] = 25 WHERE [Voltage2] = 230;

INSERT INTO [BDElectricalData] ([Product], [Bit1], [Bit2], [Bit3], [Description], [HorsePower], [MotorPhase], [MotorFreq], [MotorVoltage1], [MotorVoltage2], [MotorAmps1], [MotorAmps2]) VALUES
  ('DV', '10', 'E', '1', 'ECM 5-Speed Motor 115/1/60', '1/2', 1, 60, 115, 0, 7.6, 0),
  ('DV', '10', 'P', '1', 'PSC 3-Speed Motor 115/1/60', '1/3', 1, 60, 115, 0, 5.0, 0),
  ('DV', '10', 'E', '2', 'ECM 5-Speed Motor 208-230/1/60', '1/2', 1, 60, 208, 230, 4.2, 3.8),
  ('DV', '10', 'P', '2', 'PSC 3-Speed Motor 208-230/1/60', '1/3', 1, 60, 208, 230, 2.8, 2.5);

INSERT INTO [SCCRDefinitions] ([UnitType], [Bit1], [Bit3], [TableName]) VALUES
  ('BV', '4,2', '13,1', 'SCCRData'), ('DV', '4,2', '13,1', 'SCCRData');
INSERT INTO [SCCRData] ([UnitType], [Bit1], [Bit3], [ShowFields], [SCCR], [MAMark]) VALUES
  ('BV', '20', '1', 'Y', 5, 'Y'), ('BV', '20', '2', 'Y', 5, 'Y'), ('DV', '10', '1', 'Y', 5, 'N'), ('DV', '10', '2', 'Y', 5, 'N');

-- One "Unit" view per unit type: a cabinet outline with the title block beside it.
INSERT INTO [DwgDefinitions] ([UnitType], [View], [Bit1]) VALUES ('BV', 'Unit', '4,2'), ('DV', 'Unit', '4,2');
INSERT INTO [DWGDrawingView] ([UnitType], [View], [Type], [Description], [FileName], [InsertX], [InsertY], [OffsetX], [OffsetY], [Scale],
  [PS1], [PR1], [SS1], [SR1], [Other], [Bit1]) VALUES
  ('BV', 'Unit', 1, 'Size 20 cabinet', 'bv20_cabinet.dxf', 0, 0, 0, 0, 1, '3/4', '3/4', '', '', '@WIDTH;48;@HEIGHT;24', '20'),
  ('BV', 'Unit', 2, 'Title block', 'title_block.dxf', 60, 0, 0, 0, 1, '', '', '', '', '@UNIT;BV', '20'),
  ('DV', 'Unit', 1, 'Size 10 cabinet', 'dv10_cabinet.dxf', 0, 0, 0, 0, 1, '1/2', '1/2', '', '', '@WIDTH;36;@HEIGHT;18', '10'),
  ('DV', 'Unit', 2, 'Title block', 'title_block.dxf', 48, 0, 0, 0, 1, '', '', '', '', '@UNIT;DV', '10');

-- Water pressure drop and tube velocity warnings (ft of water, ft/s).
INSERT INTO [LimitsWPDDataDefs] ([UnitType], [Bit1], [TableName]) VALUES ('BV', '4,2', 'LimitsWPDData'), ('DV', '4,2', 'LimitsWPDData');
INSERT INTO [LimitsWPDData] ([UnitType], [Bit1], [LowLimit], [HighLimit], [MessageIndex], [LongMessageIndex]) VALUES
  ('BV', '20', 5, 9999, 1, 2), ('DV', '10', 5, 9999, 1, 2);
INSERT INTO [LimitsTubeVelocityDataDefs] ([UnitType], [Bit1], [TableName]) VALUES ('BV', '4,2', 'LimitsTubeVelocityData'), ('DV', '4,2', 'LimitsTubeVelocityData');
INSERT INTO [LimitsTubeVelocityData] ([UnitType], [Bit1], [LowLimit], [HighLimit], [MessageIndex], [LongMessageIndex]) VALUES
  ('BV', '20', 0, 1, 3, 0), ('BV', '20', 6, 9999, 4, 0), ('DV', '10', 0, 1, 3, 0), ('DV', '10', 6, 9999, 4, 0);
INSERT INTO [Messages] ([index], [Message]) VALUES
  (1, 'High WPD'),
  (2, 'The water pressure drop is above the recommended limit for this coil. Lower the flow or add rows.'),
  (3, 'Low tube velocity'),
  (4, 'High tube velocity');
