-- V6SHERCOCFG: configuration catalog, named by three-part names in VerPeticionesPisos.

CREATE TABLE [dbo].[DETALLENFCTRABAJADOR] (
    [NFCODIGO] nvarchar(255) NULL,
    [NFEMPRESA] nvarchar(255) NULL,
    [NFIDTRABAJADOR] nvarchar(255) NULL
)
GO
