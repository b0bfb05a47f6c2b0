-- PrivaviaChat: internal chat catalog, named by three-part names in CHAT and MDIMenu.

CREATE TABLE [dbo].[MENSAJES] (
    [MSFECHAENVIO] datetime NULL,
    [MSID] nvarchar(255) NULL,
    [MSIDMENSAJE] int NULL,
    [MSIMAGEN] varbinary(max) NULL,
    [MSTEXTO] nvarchar(max) NULL,
    [MSUSUARIOEMISOR] nvarchar(255) NULL,
    [MSUSUARIORECEPTOR] nvarchar(255) NULL,
    [msvisto] int NULL
)
GO
