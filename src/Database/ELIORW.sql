-- ELIORW: the stations' own records, copied into EVANET.SLS_OBJECTIFICATION by Server NAI.
CREATE TABLE [dbo].[workings] (
    [id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [qr_code] NVARCHAR(50) NULL,
    [station] NVARCHAR(50) NULL,
    [model_code] INT NULL,
    [date_time] DATETIME NULL,
    [pallet] NVARCHAR(50) NULL,
    [scrap_code] NVARCHAR(50) NULL,
    [value_1] NVARCHAR(50) NULL,
    [value_2] NVARCHAR(50) NULL,
    [value_3] NVARCHAR(50) NULL,
    [value_4] NVARCHAR(50) NULL,
    [value_5] NVARCHAR(50) NULL,
    [acquired_valderia] INT NOT NULL DEFAULT 0
)
GO
