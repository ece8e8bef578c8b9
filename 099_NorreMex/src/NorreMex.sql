-- The store tables that FormFinance writes and reads (the finance documents, the banks and the
-- financial transactions its delete clears); no code creates them. The columns stand in the order of
-- the generated row classes, since FormFinance reads a loaded document by position; so do the
-- numbering table's, whose last number FormFinance reads as the third column (ZalreVan.sql holds it
-- too, in another order: this file runs first). Sell invoices are in 086_ZalreVan/src/ZalreVan.sql.
-- Batches end with GO.
CREATE TABLE [dbo].[tblSTORE_FinanceForm] ([FormID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [IsDone] [bit] NOT NULL DEFAULT (0), [IsDeleted] [bit] NOT NULL DEFAULT (0), [CallType] [nvarchar] (50) NULL, [FactureNO] [numeric] (18, 0) NULL, [FormDate] [datetime] NULL, [CreatorName] [nvarchar] (50) NULL, [CreationDate] [datetime] NULL, [LastEditorName] [nvarchar] (50) NULL, [LastEditDate] [datetime] NULL, [CPID] [int] NULL, [CPName] [nvarchar] (200) NULL, [ChequeID] [nvarchar] (50) NULL, [ChequeDate] [datetime] NULL, [ChequeComm] [nvarchar] (200) NULL, [AccountNO] [nvarchar] (50) NULL, [TotalCash] [numeric] (18, 0) NOT NULL DEFAULT (0), [TotalCheque] [numeric] (18, 0) NOT NULL DEFAULT (0), [TotalTransfer] [numeric] (18, 0) NOT NULL DEFAULT (0), [TransferID] [nvarchar] (50) NULL, [BankID] [numeric] (18, 0) NULL, [BankName] [nvarchar] (100) NULL, [RelatedID] [numeric] (18, 0) NULL, [RelatedType] [nvarchar] (50) NULL, [Comments] [nvarchar] (4000) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_DynamicBank] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [BankName] [nvarchar] (100) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_FinancialTransacts] ([ID] [numeric] (18, 0) IDENTITY(1,1) NOT NULL PRIMARY KEY, [Type] [nvarchar] (50) NULL, [FormID] [numeric] (18, 0) NULL, [FactureID] [numeric] (18, 0) NULL, [FactureNO] [numeric] (18, 0) NULL, [Date] [datetime] NULL, [CreatorName] [nvarchar] (50) NULL, [CPID] [int] NULL, [CPName] [nvarchar] (200) NULL, [Creditor] [numeric] (18, 0) NULL, [Debtor] [numeric] (18, 0) NULL, [Payfor] [nvarchar] (200) NULL, [Comments] [nvarchar] (500) NULL)
GO
CREATE TABLE [dbo].[tblSTORE_iniFactures] ([ID] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY, [FactureName] [nvarchar] (50) NOT NULL, [LastNO] [numeric] (18, 0) NULL, [SellerName] [nvarchar] (100) NULL)
GO
