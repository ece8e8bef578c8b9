USE [master]
GO
CREATE DATABASE [ElriRix]
GO
USE [ElriRix]
GO
-- ElriRix as TelsaServer.CreateElriRixDatabase runs it: batches split on the word in capitals after
-- each batch; a batch naming a database after "use" switches to it. The build appends 077_DraleDor's
-- DraleDor.sql (TelsaFrameWork, TF_TFCache, TF_GeneralSetting, TF_Alarm) as the last batch.
CREATE TABLE [dbo].[User] ([Id] [int] NOT NULL PRIMARY KEY, [NickName] [nvarchar] (50) NOT NULL, [Password] [nvarchar] (50) NOT NULL, [TF_Id] [uniqueidentifier] NULL DEFAULT (newid()), [noActive] [bit] NULL)
CREATE TABLE [dbo].[TF_StatisticalData] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [MachineCodePointer] [nvarchar] (50) NULL, [ObjectName] [nvarchar] (100) NULL, [Value] [nvarchar] (4000) NULL, [LocalModifiedDate] [bigint] NULL, [RemoteUpdateDate] [bigint] NULL, [Description] [nvarchar] (4000) NULL)
GO
