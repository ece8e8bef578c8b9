-- The store in/out document types that FormStoreIOTypes edits (the store document picks them); no code
-- creates the table. Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_DynamicStoreIO] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [FType] [nvarchar] (100) NULL, [IO] [bit] NOT NULL DEFAULT (0), [IsRelated] [bit] NOT NULL DEFAULT (0), [Comments] [nvarchar] (500) NULL)
GO
