-- The leave history that the leave calculator (clsSql, frmCalculator) reads and writes; no code creates
-- it. Batches end with GO.
CREATE TABLE [dbo].[tblIMS_Vacation] ([TF_Id] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [UserId] [int] NOT NULL, [StartDate] [nvarchar] (10) NULL, [StopDate] [nvarchar] (10) NULL, [Result] [nvarchar] (500) NULL)
GO
