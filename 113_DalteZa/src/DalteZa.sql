-- Tables that DalteZa's classes use and that no code creates (clsCreateTables makes the rest):
-- the year calendar (clsCalendar) and the users' cartable rights (clsCartabl). Batches end with GO.
CREATE TABLE [dbo].[tblIMS_Calendar] ([iId] [int] NOT NULL PRIMARY KEY, [iUserId] [int] NULL, [iDate] [int] NULL, [chDate] [nvarchar] (10) NULL, [chMDate] [nvarchar] (30) NULL, [iYear] [int] NULL, [chDes] [nvarchar] (500) NULL, [chSMS] [nvarchar] (500) NULL, [bHoliday] [bit] NULL, [bFix] [bit] NULL)
GO
CREATE TABLE [dbo].[tblIMS_PersonnelCartablAccess] ([iUserId] [int] NOT NULL, [iCartablId] [int] NOT NULL, [iAccessType] [int] NULL, PRIMARY KEY ([iUserId], [iCartablId]))
GO
