-- The table frmDailyWork.SaveWorkHour and frmHour read and write; no code creates it.
CREATE TABLE [dbo].[tblIMS_WorkHour] ([iWorkId] [int] NOT NULL, [iDay] [int] NULL, [chDate] [nvarchar] (10) NULL, [chHour] [nvarchar] (10) NULL)
GO
