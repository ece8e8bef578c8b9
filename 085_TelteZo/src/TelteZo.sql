-- The invoice comments that FormDynamicComments edits (ZalreVan's invoices pick them); no code creates
-- the table. Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_DynamicComments] ([ID] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [Comment] [nvarchar] (500) NULL, [cType] [nvarchar] (50) NULL, [SellFacture] [bit] NULL, [PreFacture] [bit] NULL, [SooryFacture] [bit] NULL)
GO
