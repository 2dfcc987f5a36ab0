-- The live server's database VATLive (src/frmTSLive.vb), as a backup script of the SQL Server stand-in.
CREATE TABLE [tblUser] ([UserId] [int] NOT NULL, [Active] [bit] NULL, [UserName] [nvarchar](50) NULL, [Password] [nvarchar](50) NULL)
CREATE TABLE [tblSales] ([InvId] [int] NULL, [InvNo] [nvarchar](50) NULL, [InvDate] [datetime] NULL, [Party] [nvarchar](100) NULL, [Qty] [float] NULL, [BillAmt] [float] NULL, [UserID] [int] NULL)
CREATE TABLE [tblSalesItem] ([InvID] [int] NULL, [ItemID] [int] NULL, [ItemCode] [nvarchar](50) NULL, [ItemName] [nvarchar](100) NULL, [Qty] [float] NULL, [Rate] [float] NULL, [Amount] [float] NULL, [UserID] [int] NULL)
CREATE TABLE [tblStock] ([ItemID] [int] NULL, [ItemName] [nvarchar](100) NULL, [Qty] [float] NULL, [Free] [float] NULL, [PRate] [float] NULL, [UserID] [int] NULL)
GO
INSERT INTO [tblUser] ([UserId],[Active],[UserName],[Password]) VALUES (1,'True',N'demo',N'demo')
GO
