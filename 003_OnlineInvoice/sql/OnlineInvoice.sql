-- OnlineInvoice module tables (SQL Server)
CREATE TABLE [dbo].[PluginParam] (
    [Id] uniqueidentifier NOT NULL,
    [Value] nvarchar(max) NULL,
    CONSTRAINT [PK_PluginParam] PRIMARY KEY ([Id])
)
GO
CREATE TABLE [dbo].[OnlineInvoice] (
    [Id] int IDENTITY(1,1) NOT NULL,
    [SzamlaId] int NOT NULL,
    [SzamlaAvatarId] int NULL,
    [Szamlaszam] nvarchar(50) NULL,
    [Nev] nvarchar(200) NULL,
    [Server] nvarchar(128) NULL,
    [Catalog] nvarchar(128) NULL,
    [Createddate] datetime NOT NULL,
    [InvoiceXmlType] int NULL,
    [TransactionId] nvarchar(30) NULL,
    [NavStatus] int NULL,
    [NavStatusText] nvarchar(50) NULL,
    [ResponseLog] nvarchar(max) NULL,
    [TokenPesponseXml] nvarchar(max) NULL,
    [ManageInvoiceResponseXml] nvarchar(max) NULL,
    [SzamlaXml] nvarchar(max) NULL,
    CONSTRAINT [PK_OnlineInvoice] PRIMARY KEY ([Id])
)
GO
CREATE TABLE [dbo].[OnlineInvoiceItem] (
    [Id] int IDENTITY(1,1) NOT NULL,
    [OnlineInvoiceId] int NOT NULL,
    [Timestemp] nvarchar(50) NULL,
    [NavStatus] int NULL,
    [NavStatusText] nvarchar(50) NULL,
    [FunkCode] nvarchar(50) NULL,
    [StatusLog] nvarchar(max) NULL,
    [RequestId] nvarchar(50) NULL,
    [ErrorCode] nvarchar(50) NULL,
    [PesponseXml] nvarchar(max) NULL,
    CONSTRAINT [PK_OnlineInvoiceItem] PRIMARY KEY ([Id]),
    CONSTRAINT [FK_OnlineInvoiceItem_OnlineInvoice] FOREIGN KEY ([OnlineInvoiceId]) REFERENCES [dbo].[OnlineInvoice] ([Id]) ON DELETE CASCADE
)
GO
