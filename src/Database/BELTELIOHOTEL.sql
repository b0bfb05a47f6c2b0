-- BELTELIOHOTEL: hotel restaurant bookings catalog, named by three-part names in MDIMenu.

CREATE TABLE [dbo].[RESERVASREST] (
    [RESENVIADOSMS] int NULL,
    [RESREMPLEADO] int NULL,
    [RESRFECHARES] datetime NULL,
    [RESRHORA] nvarchar(255) NULL,
    [RESRID] nvarchar(255) NULL,
    [RESRNOMBRECOMPLETO] nvarchar(255) NULL,
    [RESRPAX] nvarchar(255) NULL,
    [RESRTELEFONO] nvarchar(255) NULL,
    [RESRTESTADO] nvarchar(255) NULL
)
GO
