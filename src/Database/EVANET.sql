-- EVANET: the traceability records of the lines and the stations, and the part models.
CREATE TABLE [dbo].[SLS_NAI_OBJ_CORE_ASSY] (
    [id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_Machine] NVARCHAR(50) NULL,
    [Date] NVARCHAR(10) NULL,
    [Hour] NVARCHAR(8) NULL,
    [QR_Code] NVARCHAR(50) NULL,
    [Cod_Mod] INT NULL,
    [Lot_Coil_Act] NVARCHAR(50) NULL,
    [Lot_Coil_Prv] NVARCHAR(50) NULL,
    [Lot_Pipe_Act] NVARCHAR(50) NULL,
    [Lot_Pipe_Prv] NVARCHAR(50) NULL,
    [Cod_Result] INT NULL,
    [SLS_Transferred] INT NULL,
    [NAI_Transferred] INT NULL
)
GO
CREATE TABLE [dbo].[SLS_NAI_OBJ_INNER_LEAK] (
    [id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_Machine] NVARCHAR(50) NULL,
    [Date] NVARCHAR(10) NULL,
    [Hour] NVARCHAR(8) NULL,
    [QR_Code] NVARCHAR(50) NULL,
    [Cod_Mod] INT NULL,
    [Cod_Result] INT NULL,
    [SLS_Transferred] INT NULL,
    [NAI_Transferred] INT NULL
)
GO
CREATE TABLE [dbo].[OBJ_RS_INNER_LEAK] (
    [id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_Machine] NVARCHAR(50) NULL,
    [Date] NVARCHAR(10) NULL,
    [Hour] NVARCHAR(8) NULL,
    [QR_Code] NVARCHAR(50) NULL,
    [Cod_Mod] INT NULL,
    [Serial_Number] INT NULL,
    [Meas_Height_Main_Res] INT NULL,
    [Meas_Height_Spec_Val] INT NULL,
    [Meas_Height_1_Res] INT NULL,
    [Meas_Height_1_Val] INT NULL,
    [Meas_Height_2_Res] INT NULL,
    [Meas_Height_2_Val] INT NULL,
    [Meas_Height_3_Res] INT NULL,
    [Meas_Height_3_Val] INT NULL,
    [Meas_Height_4_Res] INT NULL,
    [Meas_Height_4_Val] INT NULL,
    [Meas_Height_5_Res] INT NULL,
    [Meas_Height_5_Val] INT NULL,
    [Meas_Width_Main_Res] INT NULL,
    [Meas_Width_Spec_Val] INT NULL,
    [Meas_Width_1_Res] INT NULL,
    [Meas_Width_1_Val] INT NULL,
    [Meas_Width_2_Res] INT NULL,
    [Meas_Width_2_Val] INT NULL,
    [Meas_Width_3_Res] INT NULL,
    [Meas_Width_3_Val] INT NULL,
    [Meas_Width_4_Res] INT NULL,
    [Meas_Width_4_Val] INT NULL,
    [Meas_Width_5_Res] INT NULL,
    [Meas_Width_5_Val] INT NULL,
    [Vacuum_Main_Res] INT NULL,
    [Vacuum_Spec_Val] INT NULL,
    [Vacuum_Time_Val] INT NULL,
    [Vacuum_Val] INT NULL,
    [IL_Check_Main_Res] INT NULL,
    [IL_Check_Spec_Val] INT NULL,
    [IL_Check_OK_Val] INT NULL,
    [IL_Check_KO_Val_1] INT NULL,
    [IL_Check_KO_Val_2] INT NULL,
    [IL_Check_Humidity_Val] INT NULL,
    [IL_Check_Atmophere_Val] INT NULL,
    [IL_Check_Temperature_Val] INT NULL,
    [Meas_Dist_Main_Res] INT NULL,
    [Meas_Dist_Hight_Spec_Val] INT NULL,
    [Meas_Dist_Hight_Val] INT NULL,
    [Meas_Dist_Width_Spec_Val] INT NULL,
    [Meas_Dist_Width_Val] INT NULL,
    [Scrap_Code] INT NULL
)
GO
CREATE TABLE [dbo].[SLS_OBJECTIFICATION] (
    [id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [QR_Code] NVARCHAR(50) NULL,
    [ID_Machine] NVARCHAR(50) NULL,
    [Cod_Mod] INT NULL,
    [Date_Time] DATETIME NULL,
    [Pallet] NVARCHAR(50) NULL,
    [Scrap_Code] NVARCHAR(50) NULL,
    [Value_1] NVARCHAR(50) NULL,
    [Value_2] NVARCHAR(50) NULL,
    [Value_3] NVARCHAR(50) NULL,
    [Value_4] NVARCHAR(50) NULL,
    [Value_5] NVARCHAR(50) NULL,
    [Transferred] INT NULL
)
GO
CREATE TABLE [dbo].[SLS_MODEL] (
    [Id] INT NOT NULL PRIMARY KEY,
    [Part_Number] NVARCHAR(13) NULL,
    [Name] NVARCHAR(20) NULL
)
GO
CREATE TABLE [dbo].[SLS_OBJECTIFICATION_SCRAP_CODE] (
    [Id] NVARCHAR(50) NOT NULL,
    [ID_Machine] NVARCHAR(50) NOT NULL,
    [Description] NVARCHAR(100) NULL,
    PRIMARY KEY ([Id], [ID_Machine])
)
GO
