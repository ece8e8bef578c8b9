-- The store tables of the office database that FormSellFacture writes and reads (invoice headers and
-- lines, invoice numbering, the seller names/logos with their phones); no code creates them. The
-- comments table is in 085_TelteZo/src/TelteZo.sql. Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_SellFacture] ([FormID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [FactureNO] [numeric] (18, 0) NOT NULL, [FormDate] [datetime] NULL, [Title] [nvarchar] (50) NULL, [IsPre] [bit] NOT NULL DEFAULT (0), [IsDone] [bit] NOT NULL DEFAULT (0), [IsDeleted] [bit] NOT NULL DEFAULT (0), [PurchaserCPID] [int] NULL, [RequesterID] [int] NULL, [RequesterName] [nvarchar] (100) NULL, [SellerName] [nvarchar] (100) NULL, [SellerTel] [nvarchar] (50) NULL, [TotalPrice] [numeric] (18, 0) NULL, [Discount] [nvarchar] (50) NULL, [DiscountComment] [nvarchar] (200) NULL, [Discount2] [nvarchar] (50) NULL, [DiscountComment2] [nvarchar] (200) NULL, [Discount3] [nvarchar] (50) NULL, [DiscountComment3] [nvarchar] (200) NULL, [Comments] [nvarchar] (4000) NULL, [DynamicCommentIDs] [nvarchar] (500) NULL, [CreatorName] [nvarchar] (50) NULL, [CreationDate] [datetime] NULL, [LastEditorName] [nvarchar] (50) NULL, [LastEditDate] [datetime] NULL)
GO
CREATE TABLE [dbo].[tblSTORE_SellFacturesDetails] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [ParentFactureID] [numeric] (18, 0) NOT NULL, [HasSerial] [bit] NULL, [StuffID] [int] NULL, [StuffSerialNO] [nvarchar] (100) NULL, [StuffName] [nvarchar] (200) NULL, [StuffCount] [int] NULL, [StuffRetCount] [int] NULL, [StuffPrice] [numeric] (18, 0) NULL, [StuffDamaged] [bit] NULL, [StuffDiscount] [nvarchar] (50) NULL, [StuffWarranty] [int] NULL, [StuffComments] [nvarchar] (500) NULL, [ShelfID] [int] NULL, [ShelfName] [nvarchar] (100) NULL, [StoreID] [int] NULL, [StoreName] [nvarchar] (100) NULL, CONSTRAINT [FK_tblSTORE_SellFacturesDetails_tblSTORE_SellFacture] FOREIGN KEY ([ParentFactureID]) REFERENCES [tblSTORE_SellFacture] ([FormID]))
GO
CREATE TABLE [dbo].[tblSTORE_iniFactures] ([ID] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [FactureName] [nvarchar] (50) NOT NULL, [SellerName] [nvarchar] (100) NULL, [LastNO] [numeric] (18, 0) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_DynamicNameLogo] ([ID] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [CompanyName] [nvarchar] (100) NULL, [Address] [nvarchar] (500) NULL, [Logo] [image] NULL)
GO
CREATE TABLE [dbo].[tblSTORE_DynamicNameLogoDetails] ([ID] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [ParentID] [int] NOT NULL, [Tel] [nvarchar] (50) NULL)
GO
