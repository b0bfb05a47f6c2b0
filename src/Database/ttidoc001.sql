-- ttidoc001: payroll documents catalog, named by three-part names in VerDocumentosNet4 and PendienteDeFirmaOtros.

CREATE TABLE [dbo].[documentos] (
    [docentro] nvarchar(255) NULL,
    [docontador] nvarchar(255) NULL,
    [dodescripcion] nvarchar(max) NULL,
    [doempresa] nvarchar(255) NULL,
    [doentidad] nvarchar(255) NULL,
    [dofecha] datetime NULL,
    [dofirmamanual] nvarchar(255) NULL,
    [doimagen] varbinary(max) NULL,
    [donombrefichero] nvarchar(255) NULL,
    [dotipodoc] nvarchar(255) NULL,
    [dotipoentidad] int NULL,
    [doubicacion] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tipodocumentos] (
    [tdcodigo] nvarchar(255) NULL,
    [tddescripcion] nvarchar(max) NULL
)
GO
