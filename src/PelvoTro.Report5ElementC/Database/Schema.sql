-- Schema of the report database (SQL Server T-SQL): the stop-reason table and, for each of lines 1-4,
-- the PLC readings and their half-hour statistics, with the columns the entities' DBField attributes declare.
-- Idempotent: each object is created only when it is missing. Run with sqlcmd -d <database> -i Schema.sql
-- (or the SQL Server stand-in: --script <database>=Schema.sql).

IF OBJECT_ID(N'PMAII_PLC1_Data', N'U') IS NULL CREATE TABLE [PMAII_PLC1_Data] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fStatistics] bit NULL DEFAULT (0),
    [fStopReasonStatistics] bit NULL DEFAULT (0),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC1_Data_fSaveTime') CREATE INDEX [IX_PMAII_PLC1_Data_fSaveTime] ON [PMAII_PLC1_Data] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC1_Data_Statistics', N'U') IS NULL CREATE TABLE [PMAII_PLC1_Data_Statistics] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC1_Data_Statistics_fSaveTime') CREATE INDEX [IX_PMAII_PLC1_Data_Statistics_fSaveTime] ON [PMAII_PLC1_Data_Statistics] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC2_Data', N'U') IS NULL CREATE TABLE [PMAII_PLC2_Data] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fStatistics] bit NULL DEFAULT (0),
    [fStopReasonStatistics] bit NULL DEFAULT (0),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC2_Data_fSaveTime') CREATE INDEX [IX_PMAII_PLC2_Data_fSaveTime] ON [PMAII_PLC2_Data] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC2_Data_Statistics', N'U') IS NULL CREATE TABLE [PMAII_PLC2_Data_Statistics] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC2_Data_Statistics_fSaveTime') CREATE INDEX [IX_PMAII_PLC2_Data_Statistics_fSaveTime] ON [PMAII_PLC2_Data_Statistics] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC3_Data', N'U') IS NULL CREATE TABLE [PMAII_PLC3_Data] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fStatistics] bit NULL DEFAULT (0),
    [fStopReasonStatistics] bit NULL DEFAULT (0),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC3_Data_fSaveTime') CREATE INDEX [IX_PMAII_PLC3_Data_fSaveTime] ON [PMAII_PLC3_Data] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC3_Data_Statistics', N'U') IS NULL CREATE TABLE [PMAII_PLC3_Data_Statistics] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC3_Data_Statistics_fSaveTime') CREATE INDEX [IX_PMAII_PLC3_Data_Statistics_fSaveTime] ON [PMAII_PLC3_Data_Statistics] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC4_Data', N'U') IS NULL CREATE TABLE [PMAII_PLC4_Data] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fStatistics] bit NULL DEFAULT (0),
    [fStopReasonStatistics] bit NULL DEFAULT (0),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC4_Data_fSaveTime') CREATE INDEX [IX_PMAII_PLC4_Data_fSaveTime] ON [PMAII_PLC4_Data] ([fSaveTime]);
GO

IF OBJECT_ID(N'PMAII_PLC4_Data_Statistics', N'U') IS NULL CREATE TABLE [PMAII_PLC4_Data_Statistics] (
    [fActualThroughput] real NULL,
    [fScrewSpeed] real NULL,
    [fDriveTorque] real NULL,
    [fExtruderVacuum] real NULL,
    [fSaveTime] datetime NOT NULL DEFAULT (GETDATE()),
    [fID] int IDENTITY(1,1) NOT NULL PRIMARY KEY
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_PMAII_PLC4_Data_Statistics_fSaveTime') CREATE INDEX [IX_PMAII_PLC4_Data_Statistics_fSaveTime] ON [PMAII_PLC4_Data_Statistics] ([fSaveTime]);
GO

IF OBJECT_ID(N'StopReason', N'U') IS NULL CREATE TABLE [StopReason] (
    [fReasonID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [fPLCNum] int NULL,
    [fReportDay] int NULL,
    [fGrade] nvarchar(50) NULL,
    [fCampaignNum] nvarchar(20) NULL,
    [fDate] nvarchar(20) NULL,
    [fTime] nvarchar(10) NULL,
    [fMinutes] int NULL,
    [fStatus1] nvarchar(50) NULL,
    [fStatus2] nvarchar(50) NULL,
    [fStatus3] nvarchar(50) NULL,
    [fComments] nvarchar(100) NULL,
    [fFGProduced] nvarchar(50) NULL,
    [fFaultHandle] nvarchar(50) NULL,
    [fReworkProduced] nvarchar(20) NULL,
    [fScrapProduced] nvarchar(20) NULL,
    [fProcessReworkUsed] nvarchar(20) NULL,
    [fStockReworkUsed] nvarchar(20) NULL
);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_StopReason_fPLCNum') CREATE INDEX [IX_StopReason_fPLCNum] ON [StopReason] ([fPLCNum]);
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = N'IX_StopReason_fReportDay') CREATE INDEX [IX_StopReason_fReportDay] ON [StopReason] ([fReportDay]);
GO
