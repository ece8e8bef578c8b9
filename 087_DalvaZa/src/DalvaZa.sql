-- The store tables that DalvaZa's CommonCommands reads and writes (stock counts, serials, stock history,
-- the counterparties' balances); no code creates them. Column order as the code reads the counts row
-- (the count third). The financial transactions are in 099_NorreMex/src/NorreMex.sql. Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_StoreCounts] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [StuffID] [int] NULL, [StuffCount] [numeric] (18, 0) NULL, [HasSerial] [bit] NULL, [StoreID] [int] NULL, [ShelfID] [int] NULL, [Comments] [nvarchar] (500) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_StoreSerials] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [SerialNO] [nvarchar] (50) NULL, [IsBox] [bit] NULL, [ParentSerialNO] [nvarchar] (50) NULL, [StoreID] [int] NULL, [ShelfID] [int] NULL, [StuffID] [int] NULL, [StuffDamaged] [bit] NULL, [StuffCount] [numeric] (18, 0) NULL, [Comments] [nvarchar] (500) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_StoreHistory] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [InOut] [bit] NULL, [HasSerial] [bit] NULL, [SerialNO] [nvarchar] (50) NULL, [StoreID] [int] NULL, [StuffID] [int] NULL, [StuffCount] [numeric] (18, 0) NULL, [CurrentStoreCount] [numeric] (18, 0) NULL, [FactureID] [numeric] (18, 0) NULL, [FactureNO] [numeric] (18, 0) NULL, [FactureType] [nvarchar] (50) NULL, [TransactionDate] [datetime] NULL, [TransformSN] [nvarchar] (50) NULL, [CreatorName] [nvarchar] (50) NULL, [Damaged] [bit] NULL, [Comment] [nvarchar] (500) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_FinancialCP] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [CPID] [int] NULL, [CPName] [nvarchar] (200) NULL, [TotalCred] [numeric] (18, 0) NULL, [TotalDebt] [numeric] (18, 0) NULL, [Comm] [nvarchar] (500) NULL)
GO
