-- The velrero database: the tables that 007's restore and 009's import create, with the shop's
-- one システム row and one レート設定 row, so that a fresh install starts.
CREATE TABLE [dbo].[システム] (
	[店舗名称] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[責任者] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[電話番号] [nchar] (20) COLLATE Japanese_CI_AS NOT NULL ,
	[郵便番号] [nchar] (10) COLLATE Japanese_CI_AS NOT NULL ,
	[住所] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[POP] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[SMTP] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[ADDRESS] [nchar] (256) COLLATE Japanese_CI_AS NOT NULL ,
	[ID] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[PASS] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL ,
	[システム導入日] [datetime] NOT NULL ,
	[最終稼働日] [datetime] NOT NULL ,
	[最終バックアップ] [datetime] NOT NULL ,
	[更新日時] [datetime] NOT NULL
) ON [PRIMARY]
GO
CREATE TABLE [dbo].[レート設定] (
	[レート] [money] NULL ,
	[減算レート] [money] NULL ,
	[更新日時] [datetime] NULL
) ON [PRIMARY]
GO
CREATE TABLE [dbo].[会員情報] (
	[管理番号] [char] (10) COLLATE Japanese_CI_AS NOT NULL ,
	[会員コード] [char] (10) COLLATE Japanese_CI_AS NOT NULL ,
	[会員氏名] [nchar] (20) COLLATE Japanese_CI_AS NULL ,
	[ふりがな] [nchar] (20) COLLATE Japanese_CI_AS NULL ,
	[性別] [int] NULL ,
	[生年月日] [datetime] NULL ,
	[入会日] [datetime] NULL ,
	[郵便番号] [char] (10) COLLATE Japanese_CI_AS NULL ,
	[住所１] [nchar] (40) COLLATE Japanese_CI_AS NULL ,
	[住所２] [nchar] (40) COLLATE Japanese_CI_AS NULL ,
	[情報Ａ] [nchar] (40) COLLATE Japanese_CI_AS NULL ,
	[情報Ｂ] [nchar] (40) COLLATE Japanese_CI_AS NULL ,
	[情報Ｃ] [nchar] (40) COLLATE Japanese_CI_AS NULL ,
	[メール] [nchar] (256) COLLATE Japanese_CI_AS NULL ,
	[来店回数] [money] NULL ,
	[最新来店日] [datetime] NULL ,
	[ポイント] [money] NULL ,
	[削除フラグ] [bit] NULL ,
	[更新日時] [datetime] NULL
) ON [PRIMARY]
GO
CREATE TABLE [dbo].[会員履歴] (
	[会員コード] [char] (10) COLLATE Japanese_CI_AS NOT NULL ,
	[加算前ポイント] [money] NOT NULL ,
	[加算ポイント] [money] NOT NULL ,
	[加算後ポイント] [money] NOT NULL ,
	[購入金額] [money] NOT NULL ,
	[換算時レート] [money] NOT NULL ,
	[更新日時] [datetime] NOT NULL
) ON [PRIMARY]
GO
CREATE TABLE [dbo].[郵便番号] (
	[郵便番号] [char] (10) COLLATE Japanese_CI_AS NULL ,
	[住所１] [nchar] (40) COLLATE Japanese_CI_AS NULL
) ON [PRIMARY]
GO
INSERT into システム values (N'ベルレロ商店', N'店長', N'03-0000-0000', N'100-0001', N'東京都千代田区', N'localhost',
	N'localhost', N'shop@localhost', N'shop', N'', '2026/01/01 00:00:00', '2026/01/01 00:00:00', '2026/01/01 00:00:00', '2026/01/01 00:00:00')
GO
INSERT into レート設定 values (100, 100, '2026/01/01 00:00:00')
GO
