-- Unit Configurator.MDB: schema and seed data (SQLite; the build makes the file with sqlite3).
-- Unit types (as in Fan Data.mdb of 005; Calc Data.mdb seeds the same): BV = belt-drive blower, size 20;
-- DV = direct-drive fan, size 10 (motor E = ECM 5-speed, P = PSC 3-speed). Both generation A.
-- Model code (15 characters): 1-2 unit type, 3 generation, 4-5 BasicUnit (size), 6 Motor, 7 Filter, 8-9 Coil1,
-- 10 Coil2, 11 Discharge, 12 Insulation, 13 PowerSupply, 14 CFM (airflow code), 15 Controls; for example
-- BVA20BFCWHTS1AN and DVA10EFCWHTS1AN. Accessories follow in the long code string only. VP = valve package (no
-- fan or coil; the program rates its Cv and pressure drop): 4-5 size, 6-7 valves, 8-15 future use "A", VPA202WAAAAAAAA.
-- Text columns are COLLATE NOCASE (Access compares text without case); Yes/No columns hold -1/0.

CREATE TABLE [ABModelCodes] (
  [ModelCode] VARCHAR(255) COLLATE NOCASE,
  [Acc1] VARCHAR(255) COLLATE NOCASE,
  [Acc2] VARCHAR(255) COLLATE NOCASE
);
CREATE TABLE [Accessories] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [Weight] INT,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Actuator] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [ActuatorControl] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [BasicUnit] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL,
  [Weight] INT
);
CREATE TABLE [Bill of Material] (
  [SysID] VARCHAR(50) COLLATE NOCASE,
  [Part Number] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(85) COLLATE NOCASE,
  [ItemNo] SMALLINT,
  [Labor] REAL
);
CREATE TABLE [BlowerTable] (
  [Product] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(50) COLLATE NOCASE,
  [CFMNumber] REAL,
  [CFM] VARCHAR(50) COLLATE NOCASE,
  [BHP0] REAL,
  [RPM0] REAL,
  [RPM1] REAL,
  [BHP1] REAL,
  [RPM2] REAL,
  [BHP2] REAL,
  [RPM3] REAL,
  [BHP3] REAL,
  [RPM4] REAL,
  [BHP4] REAL,
  [RPM5] REAL,
  [BHP5] REAL,
  [RPM6] REAL,
  [BHP6] REAL,
  [RPM7] REAL,
  [BHP7] REAL,
  [RPM8] REAL,
  [BHP8] REAL,
  [RPM9] REAL,
  [BHP9] REAL,
  [RPMA] REAL,
  [BHPA] REAL,
  [RPMB] REAL,
  [BHPB] REAL,
  [RPMC] REAL,
  [BHPC] REAL,
  [RPMD] REAL,
  [BHPD] REAL,
  [RPME] REAL,
  [BHPE] REAL,
  [RPMF] REAL,
  [BHPF] REAL,
  [RPMG] REAL,
  [BHPG] REAL,
  [RPMH] REAL,
  [BHPH] REAL,
  [RPMJ] REAL,
  [BHPJ] REAL,
  [RPMK] REAL,
  [BHPK] REAL,
  [RPML] REAL,
  [BHPL] REAL,
  [RPMM] REAL,
  [BHPM] REAL,
  [RPMN] REAL,
  [BHPN] REAL,
  [RPMP] REAL,
  [BHPP] REAL,
  [RPMQ] REAL,
  [BHPQ] REAL,
  [RPMR] REAL,
  [BHPR] REAL,
  [RPMS] REAL,
  [BHPS] REAL,
  [RPMT] REAL,
  [BHPT] REAL,
  [RPMU] REAL,
  [BHPU] REAL,
  [RPMV] REAL,
  [BHPV] REAL,
  [RPMW] REAL,
  [BHPW] REAL
);
CREATE TABLE [CFM] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Coil1] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Coil2] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [CoilConfig] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [CoilTreatment] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Controls] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(250) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [CoolValve] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [CoolValvePackage] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DBValidate] (
  [DBVersion] VARCHAR(50) NOT NULL COLLATE NOCASE,
  [DateCode] DATETIME,
  [VersionCode] VARCHAR(50) COLLATE NOCASE,
  [PriceKey] VARCHAR(50) COLLATE NOCASE,
  [ExpireDays] INT,
  [ProductCategory] INT,
  PRIMARY KEY([DBVersion])
);
CREATE TABLE [Definitions] (
  [Bit] SMALLINT,
  [Description] MEMO COLLATE NOCASE,
  [TableName] VARCHAR(50) COLLATE NOCASE,
  [Width] INT,
  [PerfFlag] VARCHAR(50) COLLATE NOCASE,
  [PopUpKey] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(50) COLLATE NOCASE,
  [Bit2] VARCHAR(50) COLLATE NOCASE,
  [Bit3] VARCHAR(50) COLLATE NOCASE,
  [Bit4] VARCHAR(50) COLLATE NOCASE,
  [Bit5] VARCHAR(50) COLLATE NOCASE
);
CREATE TABLE [Discharge] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(100) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DischargeAir] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(150) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DrainPan] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DuctHeightB] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DuctHeightF] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DuctHeightL] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [DuctHeightR] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [EndPanel] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(150) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [FaceBypass] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(150) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Filter] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [FrontPanel] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [GPM] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Grade] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [HeatValve] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [HeatValvePackage] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Height] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [InletAir] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(150) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Insulation] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Labels] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Motor] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(150) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [HP] REAL,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [MotorStarter] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [OADamper] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Occupancy] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [OEM] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Paint] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(50) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [PopUps] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [PopUpKey] VARCHAR(50) COLLATE NOCASE,
  [PopUpType] VARCHAR(50) COLLATE NOCASE,
  [PopUpText] MEMO COLLATE NOCASE
);
CREATE TABLE [PowerSupply] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [PreHeat] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [PriceAdjust] (
  [UnitType] VARCHAR(50) NOT NULL COLLATE NOCASE,
  [Percent Adjustment] REAL,
  [Description] MEMO COLLATE NOCASE,
  PRIMARY KEY([UnitType])
);
CREATE TABLE [PricingValidate] (
  [CompanyName] VARCHAR(255) COLLATE NOCASE,
  [PriceKey] VARCHAR(50) COLLATE NOCASE,
  [ExpireDays] INT,
  [AllowPricing] YESNO,
  [ProductCategory] INT
);
CREATE TABLE [Pump] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Rows] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Selections] (
  [SelectionIndex] SMALLINT,
  [SelectedText] VARCHAR(255) COLLATE NOCASE,
  [Screen] VARCHAR(50) COLLATE NOCASE
);
CREATE TABLE [Switchboard Items] (
  [SwitchboardID] INT NOT NULL,
  [ItemNumber] SMALLINT NOT NULL,
  [ItemText] VARCHAR(255) COLLATE NOCASE,
  [Command] SMALLINT,
  [Argument] VARCHAR(255) COLLATE NOCASE,
  PRIMARY KEY([SwitchboardID], [ItemNumber])
);
CREATE TABLE [SystemType] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [TempTable] (
  [TableName] VARCHAR(50) NOT NULL COLLATE NOCASE,
  PRIMARY KEY([TableName])
);
CREATE TABLE [TSP] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [TXV] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [UnitType] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [UnitTypes] (
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [DriveType] VARCHAR(50) COLLATE NOCASE,
  [CurrentGeneration] VARCHAR(50) COLLATE NOCASE,
  [ProductCategory] INT,
  [DisplayOrder] INT,
  [FanType] INT,
  [PerfTracking] VARCHAR(50) COLLATE NOCASE
);
CREATE TABLE [ValvePackage] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [ValveType] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [WallThickness] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Warranty] (
  [PartNumber] VARCHAR(50) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width1B] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width1F] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width1L] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width1R] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width2B] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width2F] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width2L] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);
CREATE TABLE [Width2R] (
  [PartNumber] VARCHAR(255) COLLATE NOCASE,
  [Description] VARCHAR(255) COLLATE NOCASE,
  [UnitType] VARCHAR(50) COLLATE NOCASE,
  [OptionCode] VARCHAR(50) COLLATE NOCASE,
  [Bit1] VARCHAR(255) COLLATE NOCASE,
  [Bit2] VARCHAR(255) COLLATE NOCASE,
  [Bit3] VARCHAR(255) COLLATE NOCASE,
  [Bit4] VARCHAR(255) COLLATE NOCASE,
  [Bit5] VARCHAR(255) COLLATE NOCASE,
  [MLP] REAL,
  [LASTMLP] REAL
);

CREATE TABLE [FreightZones] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [ZipCodePrefixes] MEMO COLLATE NOCASE,
  [Zone] INT,
  [Option] VARCHAR(50) COLLATE NOCASE,
  [FreightAdd] DOUBLE
);

-- Seed data: made up, the fewest rows that let each job of the configurator run.
INSERT INTO [DBValidate] ([DBVersion], [DateCode], [VersionCode], [PriceKey], [ExpireDays], [ProductCategory])
  VALUES ('CURRENT', '2026-12-14', '2026.12', '', 365, 0);

INSERT INTO [UnitTypes] ([UnitType], [DriveType], [CurrentGeneration], [ProductCategory], [DisplayOrder], [FanType], [PerfTracking]) VALUES
  ('BV', 'Belt', 'A', 1, 1, 2, '2026-12-14'),
  ('DV', 'Direct', 'A', 1, 2, 1, '2026-12-14'),
  ('VP', 'None', 'A', 1, 3, 0, '2026-12-14');

-- The screens of each unit type, in Bit order. Width is the option code's length in the model code;
-- Bit1-Bit5 ("start,length") pick the model-code characters an option row must match. PerfFlag "I" lists the
-- screen while "Do Performance Input" is ticked (each screen the model code needs, else Accept finds it unset).
INSERT INTO [Definitions] ([Bit], [Description], [TableName], [Width], [PerfFlag], [PopUpKey], [UnitType], [Bit1]) VALUES
  (1, 'Unit Size', 'BasicUnit', 2, 'I', 'SIZE', 'BV', NULL),
  (2, 'Motor', 'Motor', 1, 'I', 'MOTOR', 'BV', '4,2'),
  (3, 'Filter', 'Filter', 1, 'I', '', 'BV', NULL),
  (4, 'Cooling Coil', 'Coil1', 2, 'I', 'COIL', 'BV', '4,2'),
  (5, 'Heating Coil', 'Coil2', 1, 'I', 'COIL', 'BV', '4,2'),
  (6, 'Discharge', 'Discharge', 1, 'I', '', 'BV', NULL),
  (7, 'Insulation', 'Insulation', 1, 'I', '', 'BV', NULL),
  (8, 'Power Supply', 'PowerSupply', 1, 'I', '', 'BV', NULL),
  (9, 'Airflow', 'CFM', 1, 'I', '', 'BV', '4,2'),
  (10, 'Controls', 'Controls', 1, 'I', '', 'BV', NULL),
  (11, 'Accessories', 'Accessories', 3, 'I', '', 'BV', NULL),
  (1, 'Unit Size', 'BasicUnit', 2, 'I', 'SIZE', 'DV', NULL),
  (2, 'Motor', 'Motor', 1, 'I', 'MOTOR', 'DV', '4,2'),
  (3, 'Filter', 'Filter', 1, 'I', '', 'DV', NULL),
  (4, 'Cooling Coil', 'Coil1', 2, 'I', 'COIL', 'DV', '4,2'),
  (5, 'Heating Coil', 'Coil2', 1, 'I', 'COIL', 'DV', '4,2'),
  (6, 'Discharge', 'Discharge', 1, 'I', '', 'DV', NULL),
  (7, 'Insulation', 'Insulation', 1, 'I', '', 'DV', NULL),
  (8, 'Power Supply', 'PowerSupply', 1, 'I', '', 'DV', NULL),
  (9, 'Airflow', 'CFM', 1, 'I', '', 'DV', '4,2'),
  (10, 'Controls', 'Controls', 1, 'I', '', 'DV', NULL),
  (11, 'Accessories', 'Accessories', 3, 'I', '', 'DV', NULL),
  (1, 'Unit Size', 'BasicUnit', 2, 'I', '', 'VP', NULL),
  (2, 'Valve Package', 'ValvePackage', 2, 'I', '', 'VP', '4,2'),
  (3, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL), (4, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL),
  (5, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL), (6, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL),
  (7, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL), (8, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL),
  (9, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL), (10, 'Future Use', 'FutureUse', 1, '', '', 'VP', NULL),
  (11, 'Accessories', 'Accessories', 3, 'I', '', 'VP', NULL);

INSERT INTO [PopUps] ([PopUpKey], [PopUpType], [PopUpText]) VALUES
  ('SIZE', 'Info', 'The unit size sets the cabinet, the coil face area and the airflow range.'),
  ('COIL', 'Info', 'Coil rows and circuiting are rated on the Performance tab.'),
  ('MOTOR', 'Info', 'Only motors made for this unit size and drive are listed.');

INSERT INTO [BasicUnit] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP], [Weight]) VALUES
  ('BV-20', 'Size 20 Belt Drive Blower', 'BV', '20', 2450, 2450, 260),
  ('DV-10', 'Size 10 Direct Drive Fan', 'DV', '10', 1380, 1380, 150),
  ('VP-20', 'Valve Package for Size 20 Units', 'VP', '20', 0, 0, 12),
  ('VP-10', 'Valve Package for Size 10 Units', 'VP', '10', 0, 0, 8);

INSERT INTO [ValvePackage] ([PartNumber], [Description], [UnitType], [OptionCode], [Bit1], [MLP], [LASTMLP]) VALUES
  ('VP-2W20', '3/4 in. Two-Way Valves', 'VP', '2W', '20', 185, 185),
  ('VP-2W10', '1/2 in. Two-Way Valves', 'VP', '2W', '10', 160, 160);

INSERT INTO [Motor] ([PartNumber], [Description], [UnitType], [OptionCode], [HP], [Bit1], [MLP], [LASTMLP]) VALUES
  ('BV-M2', '2 HP Belt Drive Motor', 'BV', 'B', 2, '20', 310, 310),
  ('DV-ME', 'ECM 5-Speed Motor', 'DV', 'E', 0.5, '10', 260, 260),
  ('DV-MP', 'PSC 3-Speed Motor', 'DV', 'P', 0.33, '10', 140, 140);

INSERT INTO [Filter] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP]) VALUES
  ('F1', '1 inch Throwaway Filter', 'BV', 'F', 0, 0), ('F1', '1 inch Throwaway Filter', 'DV', 'F', 0, 0);

INSERT INTO [Coil1] ([PartNumber], [Description], [UnitType], [OptionCode], [Bit1], [MLP], [LASTMLP]) VALUES
  ('BV-CW20', '4 Row Chilled Water Coil', 'BV', 'CW', '20', 520, 520),
  ('BV-NC20', 'No Cooling Coil', 'BV', 'NC', '20', 0, 0),
  ('DV-CW10', '2 Row Chilled Water Coil', 'DV', 'CW', '10', 340, 340),
  ('DV-DX10', '3 Row R-410A DX Coil', 'DV', 'DX', '10', 380, 380),
  ('DV-NC10', 'No Cooling Coil', 'DV', 'NC', '10', 0, 0);

-- Heating coil options by cooling coil (Bit2, model code 8-9): with a cooling coil and no heat coil the unit is
-- "Cooling Only" (else the program takes the chilled water coil for a 2-pipe heating coil too). The text gives the
-- heating type: "Hot Water" hot water, "Steam" steam, "5 kW" a 5 kW electric heater, and "Pipe" with no rows a
-- 2-pipe unit whose chilled water coil heats.
UPDATE [Definitions] SET [Bit2] = '8,2' WHERE [TableName] = 'Coil2';
INSERT INTO [Coil2] ([PartNumber], [Description], [UnitType], [OptionCode], [Bit1], [Bit2], [MLP], [LASTMLP]) VALUES
  ('BV-HW20', '1 Row Hot Water Coil', 'BV', 'H', '20', 'CW NC', 290, 290),
  ('BV-NH20', 'No Heat Coil, Cooling Only', 'BV', 'N', '20', 'CW', 0, 0),
  ('BV-NH20', 'No Heat Coil', 'BV', 'N', '20', 'NC', 0, 0),
  ('DV-HW10', '1 Row Hot Water Coil', 'DV', 'H', '10', 'CW DX NC', 210, 210),
  ('DV-NH10', 'No Heat Coil, Cooling Only', 'DV', 'N', '10', 'CW DX', 0, 0),
  ('DV-NH10', 'No Heat Coil', 'DV', 'N', '10', 'NC', 0, 0),
  ('DV-ST10', '1 Row Steam Coil', 'DV', 'S', '10', 'CW DX NC', 260, 260),
  ('DV-EH10', '5 kW Electric Heater', 'DV', 'E', '10', 'CW DX NC', 240, 240),
  ('DV-2P10', '2 Pipe, Heats Through the Chilled Water Coil', 'DV', 'P', '10', 'CW', 0, 0);

INSERT INTO [Discharge] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP]) VALUES
  ('DT', 'Top Discharge', 'BV', 'T', 0, 0), ('DF', 'Front Discharge', 'BV', 'F', 45, 45),
  ('DT', 'Top Discharge', 'DV', 'T', 0, 0), ('DF', 'Front Discharge', 'DV', 'F', 35, 35);

INSERT INTO [Insulation] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP]) VALUES
  ('IS', 'Standard Insulation', 'BV', 'S', 0, 0), ('IF', 'Foil Faced Insulation', 'BV', 'F', 64, 64),
  ('IS', 'Standard Insulation', 'DV', 'S', 0, 0), ('IF', 'Foil Faced Insulation', 'DV', 'F', 48, 48);

INSERT INTO [PowerSupply] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP]) VALUES
  ('P1', '115/1/60', 'BV', '1', 0, 0), ('P2', '208-230/1/60', 'BV', '2', 0, 0),
  ('P1', '115/1/60', 'DV', '1', 0, 0), ('P2', '208-230/1/60', 'DV', '2', 0, 0);

-- Airflow: the leading number of the description is the unit's CFM.
INSERT INTO [CFM] ([PartNumber], [Description], [UnitType], [OptionCode], [Bit1], [MLP], [LASTMLP]) VALUES
  ('BV-A', '2000 CFM', 'BV', 'A', '20', 0, 0), ('BV-B', '2400 CFM', 'BV', 'B', '20', 0, 0),
  ('DV-A', '800 CFM', 'DV', 'A', '10', 0, 0), ('DV-B', '1000 CFM', 'DV', 'B', '10', 0, 0);

INSERT INTO [Controls] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP]) VALUES
  ('CN', 'No Controls', 'BV', 'N', 0, 0), ('CT', 'Wall Thermostat', 'BV', 'T', 120, 120),
  ('CN', 'No Controls', 'DV', 'N', 0, 0), ('CT', 'Wall Thermostat', 'DV', 'T', 120, 120);

-- Belt drive: BlowerTable gives the brake horsepower of the unit size (model code 4-5) and airflow code
-- (model code 14); the motor list keeps motors of at least that HP.
INSERT INTO [BlowerTable] ([Product], [Bit1], [CFMNumber], [CFM], [BHP1], [RPM1]) VALUES
  ('BV', '20', 2000, 'A', 0.7, 1100),
  ('BV', '20', 2400, 'B', 0.8, 1250);

-- "ACC" (any case) ends the accessory list; "Acc" also marks the line's airflow for the proposal.
INSERT INTO [Accessories] ([PartNumber], [Description], [UnitType], [OptionCode], [MLP], [LASTMLP], [Weight]) VALUES
  ('', 'No More Accessories', 'BV', 'Acc', 0, 0, 0),
  ('FK20', 'Spare Filter Kit', 'BV', 'FK1', 42, 42, 4),
  ('RG20', 'Return Air Grille', 'BV', 'RG1', 86, 86, 9),
  ('', 'No More Accessories', 'DV', 'Acc', 0, 0, 0),
  ('FK10', 'Spare Filter Kit', 'DV', 'FK1', 32, 32, 3),
  ('RG10', 'Return Air Grille', 'DV', 'RG1', 64, 64, 6),
  ('', 'No More Accessories', 'VP', 'Acc', 0, 0, 0);

-- Freight: ZipCodePrefixes lists two-digit ZIP prefixes, each after a comma.
INSERT INTO [FreightZones] ([ZipCodePrefixes], [Zone], [Option], [FreightAdd]) VALUES
  (',73,74,75,76,77,78,79,', 1, 'Standard', 0.03),
  (',73,74,75,76,77,78,79,', 1, 'Expedited', 0.06),
  (',80,81,82,83,84,85,86,87,88,89,90,91,92,93,94,95,96,97,98,99,', 2, 'Standard', 0.05),
  (',80,81,82,83,84,85,86,87,88,89,90,91,92,93,94,95,96,97,98,99,', 2, 'Expedited', 0.09);
