-- The store's serials with the packs that hold them (the store documents write them), and the history
-- of each serial that frmSerialNumbers and 021_TalleTor's frmSNHistory read: a view over the serial
-- lines of the sell/buy factures (086_ZalreVan/src/ZalreVan.sql; IOType 0, IO 1 out for a sale, 0 in
-- for a purchase or a return) and of the store in/out documents (088_NordaVex/src/NordaVex.sql;
-- IOType 1). No code creates them. Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_StoreSerials] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [SerialNO] [nvarchar] (100) NULL, [IsBox] [bit] NULL, [ParentSerialNO] [nvarchar] (100) NULL, [StoreID] [int] NULL, [ShelfID] [int] NULL, [StuffID] [int] NULL, [StuffDamaged] [bit] NULL, [StuffCount] [numeric] (18, 0) NULL, [Comments] [nvarchar] (500) NULL)
GO
CREATE VIEW [dbo].[tblSTORE_SNHistory] AS
SELECT d.ID, f.FormDate AS [Date], f.FactureNO AS FormNO, d.StuffID, d.StuffName, d.StuffSerialNO AS SN, CASE WHEN f.Title = N'فاکتور خرید' OR d.StuffRetCount > 0 THEN 0 ELSE 1 END AS IO, 0 AS IOType, -1 AS IOTypeID, CASE WHEN d.StuffRetCount > 0 THEN 1 ELSE 0 END AS StuffRetCount
FROM tblSTORE_SellFacturesDetails d JOIN tblSTORE_SellFacture f ON f.FormID = d.ParentFactureID WHERE f.IsDeleted = 0 AND f.IsPre = 0 AND d.StuffSerialNO <> ''
UNION ALL
SELECT d.ID, f.FormDate, f.FactureNO, d.StuffID, d.StuffName, d.StuffSerialNO, CAST(f.IO AS int), 1, f.IOTypeID, 0
FROM tblSTORE_StoreIOFactureDetails d JOIN tblSTORE_StoreIOFacture f ON f.FormID = d.ParentFormID WHERE d.StuffSerialNO <> ''
GO
