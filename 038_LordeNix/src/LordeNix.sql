-- The recorder tables that LordeNix and the parts using it (GarvaRen, ElneNo) read and write, beside
-- ElriRix.sql's [User]: user levels, security objects, cards and channels, calls, general settings and
-- the play log.
ALTER TABLE [dbo].[User] ADD [iLevel] [int] NULL
GO
CREATE TABLE [dbo].[tblSecurityObjects] ([iId] [int] IDENTITY (1, 1) NOT NULL PRIMARY KEY, [chProject] [nvarchar] (50) NULL, [chObjectName] [nvarchar] (50) NULL, [iAccessMode] [int] NULL, [iUserId] [int] NULL, [iAccessLevel] [int] NULL, [iDate] [int] NULL, [chAdv] [nvarchar] (4000) NULL, [iObjectId] [int] NULL)
CREATE TABLE [dbo].[SecurityCartable] ([Id] [int] NOT NULL PRIMARY KEY, [CartableName] [nvarchar] (100) NULL)
CREATE TABLE [dbo].[OfflineCard] ([CardID] [int] NOT NULL PRIMARY KEY, [RecordServerID] [int] NULL, [CardNum] [int] NULL)
CREATE TABLE [dbo].[OfflineChannel] ([ChannelID] [int] NOT NULL PRIMARY KEY, [Name] [nvarchar] (50) NULL, [RecordServerID] [int] NULL, [CardID] [int] NULL, [ChannelNum] [int] NULL, [FaxDetection] [bit] NULL, [FaxDecoding] [bit] NULL)
CREATE TABLE [dbo].[OfflineCallInfo] ([CallId] [nvarchar] (50) NOT NULL PRIMARY KEY, [ChannelID] [int] NULL, [PersianStartSaveDateTime] [bigint] NULL, [Duration] [int] NULL, [Played] [int] NULL, [IsArchived] [int] NULL, [IsDeleted] [int] NULL, [SecurityCartablID] [int] NULL)
CREATE TABLE [dbo].[OfflineGeneralSetting] ([ArchivePath] [nvarchar] (500) NULL, [ArchiveSize] [nvarchar] (50) NULL, [DeleteMinCall] [nvarchar] (50) NULL, [WithAccess] [bit] NULL, [WithPlayer] [bit] NULL, [CodeMp3] [bit] NULL, [MaxSqlRow] [nvarchar] (50) NULL, [ServerName] [nvarchar] (100) NULL, [ServerIP] [nvarchar] (50) NULL, [UserName] [nvarchar] (100) NULL, [Password] [nvarchar] (100) NULL, [bUseIP] [bit] NULL)
CREATE TABLE [dbo].[tblPlayLog] ([iId] [int] IDENTITY (1, 1) NOT NULL PRIMARY KEY, [chSystemUserName] [nvarchar] (100) NULL, [chUserName] [nvarchar] (100) NULL, [iUserId] [int] NULL, [chIP] [nvarchar] (50) NULL, [CallId] [nvarchar] (50) NULL, [chDateP] [nvarchar] (10) NULL, [chDateG] [nvarchar] (10) NULL, [chTime] [nvarchar] (8) NULL, [bProfPlay] [bit] NULL, [iProjectCd] [int] NULL, [iType] [int] NULL, [chComment] [nvarchar] (500) NULL)
