-- Tables that DalteZa's classes use and that no code creates (clsCreateTables makes the rest):
-- the year calendar (clsCalendar) and the users' cartable rights (clsCartabl). Batches end with GO.
CREATE TABLE [dbo].[tblIMS_Calendar] ([iId] [int] NOT NULL PRIMARY KEY, [iUserId] [int] NULL, [iDate] [int] NULL, [chDate] [nvarchar] (10) NULL, [chMDate] [nvarchar] (30) NULL, [iYear] [int] NULL, [chDes] [nvarchar] (500) NULL, [chSMS] [nvarchar] (500) NULL, [bHoliday] [bit] NULL, [bFix] [bit] NULL, [TF_Id] [int] NULL)
GO
CREATE TABLE [dbo].[tblIMS_PersonnelCartablAccess] ([iUserId] [int] NOT NULL, [iCartablId] [int] NOT NULL, [iAccessType] [int] NULL, PRIMARY KEY ([iUserId], [iCartablId]))
GO
-- The project bug list (clsError.Load) reads the errors that clsBug records in tblIMS_Error.
CREATE VIEW [dbo].[tblIMS_Bug] AS SELECT E.*, E.iId AS iNo FROM tblIMS_Error AS E
GO
-- The fixed lists that the cartable form (FenteNex.frmCartabl) makes cartables from: a caption,
-- the source table and up to three columns (the first is the row's id) with their captions.
CREATE TABLE [dbo].[tblIMS_FixCartabl] ([iCd] [int] NOT NULL PRIMARY KEY, [chPName] [nvarchar] (100) NULL, [chEName] [nvarchar] (100) NULL, [chColumn1] [nvarchar] (100) NULL, [chColumn1Note] [nvarchar] (100) NULL, [chColumn2] [nvarchar] (100) NULL, [chColumn2Note] [nvarchar] (100) NULL, [chColumn3] [nvarchar] (100) NULL, [chColumn3Note] [nvarchar] (100) NULL, [bActive] [bit] NULL)
INSERT INTO [dbo].[tblIMS_FixCartabl] VALUES (1, N'پرسنل شرکت', N'tblIMS_CompanyPerson', N'tblIMS_CompanyPerson.iId', N'کد', N'chName', N'نام', N'chPFName', N'نام خانوادگی', 1)
GO
-- The codes of each product (ObsaRex's product form and its code editor).
CREATE TABLE [dbo].[tblIMS_ProductCode] ([ProductPointer] [int] NOT NULL, [ProductCode] [nvarchar] (50) NOT NULL, PRIMARY KEY ([ProductPointer], [ProductCode]))
GO
