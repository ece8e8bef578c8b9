-- Tables of BravoVio that no code creates (clsCreateTables makes the rest): the users checked at
-- login (clsLogin), written messages (clsMsg) and the notebook (clsNote). Batches end with GO.
CREATE TABLE [dbo].[User] ([Id] [int] NOT NULL PRIMARY KEY, [NickName] [nvarchar] (50) NOT NULL, [Password] [nvarchar] (50) NOT NULL, [noActive] [bit] NULL DEFAULT (0))
GO
CREATE TABLE [dbo].[tblIMS_Msg] ([iId] [int] NOT NULL PRIMARY KEY, [chDateAz] [nvarchar] (10) NULL, [chDateTa] [nvarchar] (10) NULL, [chDes] [nvarchar] (4000) NULL, [iSendUserId] [int] NOT NULL, [iRecieveUserId] [int] NOT NULL, [bOnly1] [bit] NULL, [bSee] [bit] NULL, [bDelete] [bit] NULL)
GO
CREATE TABLE [dbo].[tblIMS_Note] ([iId] [int] NOT NULL PRIMARY KEY, [iUserId] [int] NOT NULL, [chDay] [nvarchar] (20) NULL, [chDate] [nvarchar] (10) NULL, [chDes] [nvarchar] (4000) NULL)
GO
