-- The store tables that FormStoreFacture writes and reads (the store documents with their stuff rows,
-- and the stores the rows name); no code creates them. The document types are in
-- 095_GarveRen/src/GarveRen.sql, the numbering table in 086_ZalreVan/src/ZalreVan.sql. Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_DynamicStores] ([StoreID] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [StoreName] [nvarchar] (50) NULL, [Comments] [nvarchar] (500) NULL, [Comments2] [nvarchar] (500) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_StoreIOFacture] ([FormID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [FactureNO] [numeric] (18, 0) NOT NULL, [FormDate] [datetime] NULL, [IOTypeID] [numeric] (18, 0) NULL, [IOType] [nvarchar] (100) NULL, [IO] [bit] NULL, [Comments] [nvarchar] (500) NULL, [CreatorName] [nvarchar] (50) NULL, [CreationDate] [datetime] NULL)
GO
CREATE TABLE [dbo].[tblSTORE_StoreIOFactureDetails] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [ParentFormID] [numeric] (18, 0) NOT NULL, [HasSerial] [bit] NULL, [StuffID] [int] NULL, [StuffSerialNO] [nvarchar] (15) NULL, [StuffName] [nvarchar] (100) NULL, [StuffCount] [int] NULL, [StuffComments] [nvarchar] (max) NULL, [StuffDamaged] [bit] NULL, [StoreID] [int] NULL, [StoreName] [nvarchar] (50) NULL, [ShelfID] [int] NULL, [ShelfName] [nvarchar] (50) NULL, [RelatedManualFacture] [numeric] (18, 0) NULL, CONSTRAINT [FK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture] FOREIGN KEY ([ParentFormID]) REFERENCES [tblSTORE_StoreIOFacture] ([FormID]))
GO
