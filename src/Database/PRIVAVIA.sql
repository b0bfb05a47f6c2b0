-- PRIVAVIA: the program's own catalog (CadenaConexionPrivavia); test mode loads the same script as PRIVAVIAPRUEBAS.

CREATE TABLE [dbo].[ACCESOHOTELES] (
    [ACEPTADA] nvarchar(255) NULL,
    [APELLIDO1] nvarchar(255) NULL,
    [APELLIDO2] nvarchar(255) NULL,
    [AUTORIZADOPOR] nvarchar(255) NULL,
    [bloqueado] nvarchar(255) NULL,
    [centro] nvarchar(255) NULL,
    [cliente] nvarchar(255) NULL,
    [DPTO] nvarchar(255) NULL,
    [EMAIL] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [EMPRESASOLICITADA] nvarchar(255) NULL,
    [idacceso] nvarchar(255) NULL,
    [idcliente] int NULL,
    [idsubcliente] nvarchar(255) NULL,
    [Nombre] nvarchar(255) NULL,
    [Pass] nvarchar(255) NULL,
    [SUBCLIENTE] nvarchar(255) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[AG2PARAQUIEN] (
    [AG2PHOTEL] int NULL,
    [AG2PID] nvarchar(255) NULL,
    [AG2PNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[AG2TIPORECEPCION] (
    [AG2RID] nvarchar(255) NULL,
    [AG2RNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[AG2TIPOS] (
    [AG2TID] nvarchar(255) NULL,
    [AG2TNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[AGENDA] (
    [ANTICIPOACEPTADO] nvarchar(255) NULL,
    [ANTICIPOCANTIDAD] nvarchar(255) NULL,
    [ANTICIPOENTREGADO] nvarchar(255) NULL,
    [ANTICIPORECHAZADO] nvarchar(255) NULL,
    [citacerrada] nvarchar(255) NULL,
    [codigotti] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [FECHACITA] nvarchar(255) NULL,
    [IDAGENDA] nvarchar(255) NULL,
    [INEM] nvarchar(255) NULL,
    [OBSERVACIONES] nvarchar(max) NULL,
    [PAPELESPAROBSERVA] nvarchar(max) NULL,
    [PARAQUIEN] nvarchar(255) NULL,
    [TELEFONO] nvarchar(255) NULL,
    [TRABAJADOR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[AGENDA2] (
    [AG2ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AG2CANTIDAD] int NULL,
    [AG2CANTPRENDA] nvarchar(255) NULL,
    [AG2centro] nvarchar(255) NULL,
    [AG2CODALMACEN] nvarchar(255) NULL,
    [AG2EMPRESA] int NULL,
    [AG2ENTREGADO] int NULL DEFAULT 0,
    [AG2ESCURSO] nvarchar(255) NULL,
    [AG2ESTADO] int NOT NULL DEFAULT 0,
    [AG2FECHA] datetime NULL,
    [AG2IDEMPLEADO] nvarchar(255) NULL,
    [ag2idmarca] nvarchar(255) NULL,
    [AG2IDORIGEN] int NULL,
    [AG2IDPARAQUIEN] int NULL,
    [AG2IDPRENDA] nvarchar(255) NULL,
    [AG2IDRECEPCION] int NULL,
    [AG2IDSEXO] nvarchar(255) NULL,
    [AG2IDTALLA] nvarchar(255) NULL,
    [AG2IDTIPO] int NULL,
    [AG2IDTRABAJADOR] nvarchar(255) NULL,
    [AG2NUEVO] nvarchar(255) NULL,
    [AG2OBSERVACION] nvarchar(max) NULL,
    [AG2PRENDA] nvarchar(255) NULL,
    [AG2SEXO] nvarchar(255) NULL,
    [AG2SINCOSTE] int NULL,
    [AG2TALLA] nvarchar(255) NULL,
    [AGANTICIPO] int NULL DEFAULT 0,
    [AGANTICIPOX] int NULL DEFAULT 0,
    [AGCONTRATO] nvarchar(255) NULL,
    [AGESCALADO] int NOT NULL DEFAULT 0,
    [AGESTADOMSG] int NULL,
    [AGIDCANDIDATO] nvarchar(255) NULL,
    [agimagen] varbinary(max) NULL,
    [AGNET4] int NOT NULL DEFAULT 0,
    [AGRECALCULAR] int NULL DEFAULT 0,
    [FECHACITA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[ALTACLIENTESGM] (
    [DACBLOQUEADO] nvarchar(255) NULL,
    [daccentro] nvarchar(255) NULL,
    [daccliente] nvarchar(255) NULL,
    [DACEMAIL] nvarchar(255) NULL,
    [dacempresa] nvarchar(255) NULL,
    [DACID] nvarchar(255) NULL,
    [DACNOMBRE] nvarchar(255) NULL,
    [DACRESPONSABLE] nvarchar(255) NULL,
    [DACSUBCLIENTE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[anexos] (
    [axempresa] int NULL,
    [AXIDDOC] nvarchar(255) NULL,
    [axidtrabajador] nvarchar(255) NULL,
    [axnumero] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[BASECONTACTOS] (
    [BCCARGO] nvarchar(255) NULL,
    [BCCATEGORIA] nvarchar(255) NULL,
    [BCCLIENTE] nvarchar(255) NULL,
    [BCCONTACTO] nvarchar(255) NULL,
    [BCDIRECCION] nvarchar(255) NULL,
    [BCEMAIL] nvarchar(255) NULL,
    [BCFECHA] datetime NULL,
    [BCOBSERVACIONES] nvarchar(max) NULL,
    [BCTELEFONO] nvarchar(255) NULL,
    [BCTELEFONOCONTACTO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[centro] (
    [ctrcentro] nvarchar(255) NULL,
    [ctrid] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CITASAGENDA] (
    [CTID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ctcentro] nvarchar(255) NULL,
    [ctempresa] nvarchar(255) NULL,
    [CTFECHA] datetime NULL,
    [CTFECHACREACION] datetime NULL,
    [CTHORAFIN] time NULL,
    [CTHORAINICIO] time NULL,
    [CTIDTRABAJADOR] nvarchar(255) NULL,
    [CTOBSERVACION] nvarchar(max) NULL,
    [CTPROCEDENCIA] nvarchar(255) NULL,
    [CTRESUELTA] nvarchar(255) NULL,
    [CTRESULTADO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CKAACCESORIOS] (
    [CKAID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CKACANTIDAD] nvarchar(255) NULL,
    [CKACENTRO] nvarchar(255) NULL,
    [CKACLIENTE] nvarchar(255) NULL,
    [CKAEMPRESA] nvarchar(255) NULL,
    [CKANOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CKDETALLEVISITAS] (
    [CKDCANTIDADACC] nvarchar(255) NULL,
    [CKDCOMENTARIO] nvarchar(max) NULL,
    [CKDHABITACION] nvarchar(255) NULL,
    [CKDIDACCESORIO] nvarchar(255) NULL,
    [CKDIDPERSONAL] nvarchar(255) NULL,
    [CKDIDVISITA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CKHABITACIONES] (
    [CKUNUMHABITACCION] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CKPERSONAL] (
    [CKPID] nvarchar(255) NULL,
    [CKPNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CKVISITAS] (
    [CKAQUIENVISITA] nvarchar(255) NULL,
    [CKCCASACA] nvarchar(255) NULL,
    [ckcentro] nvarchar(255) NULL,
    [CKCLIENTE] nvarchar(255) NULL,
    [CKCONCLUSIONES] nvarchar(max) NULL,
    [CKCOORDINADORA] nvarchar(255) NULL,
    [CKCPANTALON] nvarchar(255) NULL,
    [ckempresa] nvarchar(255) NULL,
    [CKFECHAVISTA] datetime NULL,
    [CKID] nvarchar(255) NULL,
    [CKMOTIVOR] nvarchar(max) NULL,
    [CKRUNIFORMIDAD] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CLIASIGCOORDINADOR] (
    [cacid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CACCENTRO] nvarchar(255) NULL,
    [CACEMPRESA] nvarchar(255) NULL,
    [CACIDCLIENTE] nvarchar(255) NULL,
    [CACIDEMPLEADO] nvarchar(255) NULL,
    [CACIDSUBCLIENTE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CLIENTESASOCIADOSTRA] (
    [CDID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [cdaceptado] int NULL DEFAULT 0,
    [CDCENTRO] nvarchar(255) NULL,
    [CDCONTRATO] nvarchar(255) NULL,
    [CDFIRMADO] nvarchar(255) NULL,
    [cdidcliente] nvarchar(255) NULL,
    [CDIDDOC] nvarchar(255) NULL,
    [CDIDSUBCLIENTE] nvarchar(255) NULL,
    [CDIDTRABAJADOR] nvarchar(255) NULL,
    UNIQUE ([CDIDTRABAJADOR], [cdidcliente], [CDIDSUBCLIENTE])
)
GO

CREATE TABLE [dbo].[CLIENTESCERRADOS] (
    [ccid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CCCENTRO] nvarchar(255) NULL,
    [CCEMPRESA] nvarchar(255) NULL,
    [CCIDCLIENTE] nvarchar(255) NULL,
    [CCIDSUBCLIENTE] nvarchar(255) NULL,
    [ccmes] nvarchar(255) NULL,
    [ccyear] int NULL
)
GO

CREATE TABLE [dbo].[CLIENTESCERRADOSCOMIDAS] (
    [ccid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CCCENTRO] nvarchar(255) NULL,
    [CCEMPRESA] nvarchar(255) NULL,
    [CCIDCLIENTE] nvarchar(255) NULL,
    [CCIDSUBCLIENTE] nvarchar(255) NULL,
    [ccmes] int NULL,
    [ccyear] int NULL
)
GO

CREATE TABLE [dbo].[CLIENTESFACTURADOS] (
    [CCFCENTRO] nvarchar(255) NULL,
    [CCFEMPRESA] int NULL,
    [CCFIDCLIENTE] nvarchar(255) NULL,
    [CCFIDSUBCLIENTE] nvarchar(255) NULL,
    [CCFMES] nvarchar(255) NULL,
    [CCFYEAR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CLIENTESFACTURADOSOUT] (
    [CCFOCENTRO] int NULL,
    [CCFOEMPRESA] int NULL,
    [CCFOIDCLIENTE] nvarchar(255) NULL,
    [CCFOIDSUBCLIENTE] nvarchar(255) NULL,
    [CCFOMES] int NULL,
    [CCFOYEAR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CLIENTESOBLIGADOS] (
    [clpid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [clpcentro] nvarchar(255) NULL,
    [clpempresa] nvarchar(255) NULL,
    [CLPFECHA] datetime NULL,
    [CLPIDCLIENTE] nvarchar(255) NULL,
    [CLPIDEMPLEADO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CLIFESTIVOS] (
    [centro] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [Id] int NULL,
    [idcliente] int NULL,
    [idsubcliente] nvarchar(255) NULL,
    [MESANTERIOR] nvarchar(255) NULL,
    [TIPOFESTIVO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CONCILIACIONES] (
    [centro] nvarchar(255) NULL,
    [CONCILIADO] nvarchar(255) NULL,
    [departamento] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [ENVIADO] nvarchar(255) NULL,
    [ENVIADOC] nvarchar(255) NULL,
    [FECHA] datetime NULL,
    [FECHAENVIO] datetime NULL,
    [idcliente] int NULL,
    [IDCONCILIACION] nvarchar(255) NULL,
    [idsubcliente] nvarchar(255) NULL,
    [OBSERVACIONCL] nvarchar(max) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CONCILIACIONPDF] (
    [clpcentro] nvarchar(255) NULL,
    [CLPCONCILIACION] varbinary(max) NULL,
    [clpempresa] nvarchar(255) NULL,
    [CLPFECHA] datetime NULL,
    [CLPFECHACONCILIACION] datetime NULL,
    [clphuella] nvarchar(255) NULL,
    [clpid] nvarchar(255) NULL,
    [CLPIDCLIENTE] nvarchar(255) NULL,
    [CLPISCONCILIACION] nvarchar(255) NULL,
    [clpnumero] nvarchar(255) NULL,
    [CLPTIEMPO] nvarchar(255) NULL,
    [CLPUSUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CONFIGCLIENTEV2] (
    [CFCID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CFCCENTRO] nvarchar(255) NULL,
    [CFCCOCHE] nvarchar(255) NULL,
    [CFCDIASDESCANDOOBLG] nvarchar(255) NULL,
    [CFCEMPRESA] nvarchar(255) NULL,
    [CFCIDCLIENTE] nvarchar(255) NULL,
    [CFCIDSUBCLIENTE] nvarchar(255) NULL,
    [CFCLIBRANZAS] nvarchar(255) NULL,
    [CFCMAXHORSEMANA] nvarchar(255) NULL,
    [CFCMESTRABAJADO] nvarchar(255) NULL,
    [CFCOBLIGTURNOS] nvarchar(255) NULL,
    [CFCTOPEDIAS] int NULL,
    [CFCUSAPROYECTO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CONSUBCLIENTE] (
    [CSCENTRO] nvarchar(255) NULL,
    [CSEMPRESA] nvarchar(255) NULL,
    [CSIDCLIENTE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CONTROLSUBIDAS] (
    [APANOSUBIDA] nvarchar(255) NULL,
    [APCATEGORIA] nvarchar(255) NULL,
    [APCENTRO] nvarchar(255) NULL,
    [APCLIENTE] nvarchar(255) NULL,
    [APCONCEPFAC] nvarchar(255) NULL,
    [APCONVENIO] nvarchar(255) NULL,
    [APCONVENIOLAB] nvarchar(255) NULL,
    [APEMPRESA] nvarchar(255) NULL,
    [APFECHAFIN] datetime NULL,
    [APFECHAINI] datetime NULL,
    [APFECHAMOD] datetime NULL,
    [APPRECIOANT] decimal(18,4) NULL,
    [APPRECIONUEV] decimal(18,4) NULL,
    [APSUBCLIENTE] nvarchar(255) NULL,
    [APTIPO] nvarchar(255) NULL,
    [APUSUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CONTROLUNIFORMES] (
    [CECANTIDAD] int NULL,
    [CECODIGOALMACEN] nvarchar(255) NULL,
    [CEEMPLEADO] nvarchar(255) NULL,
    [CEEMPRESA] nvarchar(255) NULL,
    [CEENTREGADOA] nvarchar(255) NULL,
    [CEESTADO] int NULL,
    [CEFECHA] datetime NULL,
    [ceid] nvarchar(255) NULL,
    [CEIDPRENDA] nvarchar(255) NULL,
    [CEIDSEXO] nvarchar(255) NULL,
    [CEIDTALLA] nvarchar(255) NULL,
    [CEMARCA] nvarchar(255) NULL,
    [CENUEVO] nvarchar(255) NULL,
    [CEPRECIO] decimal(18,4) NULL,
    [CEPRENDA] nvarchar(255) NULL,
    [CESEXO] nvarchar(255) NULL,
    [CETALLA] nvarchar(255) NULL,
    [CETRABAJADOR] nvarchar(255) NULL,
    [CETTI] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CORRCONCILIA] (
    [CARGO] nvarchar(255) NULL,
    [centro] nvarchar(255) NULL,
    [Correo] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [fijo] nvarchar(255) NULL,
    [idcliente] int NULL,
    [idcorreo] nvarchar(255) NULL,
    [idsubcliente] nvarchar(255) NULL,
    [movil] nvarchar(255) NULL,
    [Nombre] nvarchar(255) NULL,
    [tipo] nvarchar(255) NULL,
    [TIPONOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CUADRANTEEXCEL] (
    [EXID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EXCELDAARRIBA] nvarchar(255) NULL,
    [EXCELDAIZQ] int NULL,
    [EXCOMENTARIO] nvarchar(max) NULL,
    [EXIDCUADRANTE] nvarchar(255) NULL,
    [EXTEXTO] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[CUADRANTELEYENDA] (
    [CULYID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CULYCONTDIAS] int NULL,
    [CULYCONTHABITA] int NULL,
    [CULYCONTHOR] int NULL,
    [CULYCONTLIB] int NULL,
    [CULYDESCRIPCION] nvarchar(max) NULL,
    [CULYNOMBRE] nvarchar(255) NULL,
    [CULYRGB1] int NULL,
    [CULYRGB2] int NULL,
    [CULYRGB3] int NULL
)
GO

CREATE TABLE [dbo].[CUADRANTESLIBRES] (
    [CUID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CUANO] nvarchar(255) NULL,
    [CUCENTRO] nvarchar(255) NULL,
    [CUCONVENCION] int NULL,
    [CUCRISTAL] int NULL,
    [CUEMPRESA] nvarchar(255) NULL,
    [CUFECHACREACION] datetime NULL,
    [CUGOBER] int NULL,
    [CUIDCLIENTE] nvarchar(255) NULL,
    [CUIDEMPLEADO] nvarchar(255) NULL,
    [CULENCERIA] int NULL,
    [CUMES] int NULL,
    [CUMINIBAR] int NULL,
    [CUPISOS] int NULL,
    [CUPISOSEX] int NULL,
    [CUVALET] int NULL,
    [CUVARIOS] int NULL,
    [CUZONAS] int NULL
)
GO

CREATE TABLE [dbo].[CURSOS] (
    [CUALTA] nvarchar(255) NULL,
    [CUFECHAFIN] datetime NULL,
    [CUFECHAFINP] datetime NULL,
    [CUFECHAFINt] datetime NULL,
    [CUFECHAINICIO] datetime NULL,
    [CUFECHAINICIOP] datetime NULL,
    [CUFECHAINICIOt] datetime NULL,
    [CUHORAENTRADA] nvarchar(255) NULL,
    [CUHORASALIDA] nvarchar(255) NULL,
    [CUHORASCURSO] nvarchar(255) NULL,
    [CUHORASDIA] nvarchar(255) NULL,
    [CUID] int NULL,
    [CUIDPROF] nvarchar(255) NULL,
    [CUIDPROMO] nvarchar(255) NULL,
    [CUIDTIPOCURSO] nvarchar(255) NULL,
    [CUNOMBRECURSO] nvarchar(255) NULL,
    [CUOBSERVACIONES] nvarchar(max) NULL,
    [CUPRACTICA] nvarchar(255) NULL,
    [CUPRECIO] decimal(18,4) NULL,
    [CUTEORIA] nvarchar(255) NULL,
    [cutexto1] nvarchar(max) NULL,
    [cutexto2] nvarchar(max) NULL,
    [cutexto3] nvarchar(max) NULL,
    [CUUSUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CURSOSPAGO] (
    [TCUALTA] datetime NULL,
    [TCUFECHA] datetime NULL,
    [TCUID] int NULL,
    [TCUIDDC] nvarchar(255) NULL,
    [TCUIMAGEN] varbinary(max) NULL,
    [TCUOBSERVACION] nvarchar(max) NULL,
    [TCUPAGO] decimal(18,4) NULL,
    [TCUTIPOPAGO] nvarchar(255) NULL,
    [TUCUSUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CURSOSPRL] (
    [CFCADUCIDAD] int NULL,
    [CFCANDIDATO] nvarchar(255) NULL,
    [cFcentro] nvarchar(255) NULL,
    [cfcurso] nvarchar(255) NULL,
    [CFEMPLEADO] nvarchar(255) NULL,
    [CFEMPRESA] nvarchar(255) NULL,
    [CFENVIADOCERTIFICADO] int NULL DEFAULT 0,
    [CFESTADO] nvarchar(255) NULL,
    [CFFECHAENVIO] datetime NULL,
    [CFFECHAFINCU] datetime NULL,
    [CFFECHAINICU] datetime NULL,
    [CFIDCURSO] int NULL,
    [CFPRESENCIAL] nvarchar(255) NULL,
    [CFPROFESOR] int NULL,
    [CFUBICACION] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DESCANSOSCLIENTE] (
    [DCID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DCCENTRO] int NULL,
    [DCEMPRESA] int NULL,
    [DCIDCLIENTE] nvarchar(255) NULL,
    [DCNUMDESCANSOS] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DETALLEAGENDA2] (
    [DAG2ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DAG2ACCION] nvarchar(255) NULL,
    [DAG2ESTADO] int NULL DEFAULT 0,
    [DAG2FECHA] datetime NULL,
    [DAG2IDAGENDA] nvarchar(255) NULL,
    [DAG2IDEMPLEADO] nvarchar(255) NULL,
    [DAG2IMAGEN] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[DETALLEATRASOS] (
    [DATID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DATCENTRO] nvarchar(255) NULL,
    [DATEMPEADO] nvarchar(255) NULL,
    [DATEMPRESA] nvarchar(255) NULL,
    [DATENTREGADOCLI] int NULL DEFAULT 0,
    [DATFECHA] datetime NULL,
    [DATFECHAENVIADO] datetime NULL,
    [DATFECHAPAGO] datetime NULL,
    [DATIDCLIENTE] nvarchar(255) NULL,
    [datiddocumento] nvarchar(255) NULL,
    [DATIDTRABAJADOR] int NULL,
    [datpagado] int NULL DEFAULT 0,
    [FECHAENTREGA] datetime NULL
)
GO

CREATE TABLE [dbo].[DETALLECENTROS] (
    [DETCCENTRO] nvarchar(255) NULL,
    [DETCEMPRESA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DETALLECONCILIACION] (
    [IDCONCILIACION] nvarchar(255) NULL,
    [IDDETCONCILIACION] nvarchar(255) NULL,
    [IDVLAORCONCILIA] nvarchar(255) NULL,
    [OBSERVACION] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[DETALLECONDICIONES] (
    [DCONDEMPLEADO] nvarchar(255) NULL,
    [DCONDFECHA] datetime NULL,
    [DCONDIP] nvarchar(255) NULL,
    [DCONDTEXTO] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[DETALLECURSOS] (
    [DCALTA] datetime NULL,
    [DCCODTRA] nvarchar(255) NULL,
    [DCDESCUENTO] decimal(18,4) NULL,
    [DCEIDPETICION] int NULL,
    [DCEMPRESA] int NULL,
    [DCENVCONV] nvarchar(255) NULL,
    [DCENVIADODIPLOMA] nvarchar(255) NULL DEFAULT 'N',
    [DCID] int NULL,
    [DCIDCURSO] nvarchar(255) NULL,
    [DCNOTAP] decimal(18,4) NULL,
    [DCNOTAT] decimal(18,4) NULL,
    [DCOBSERVACION] nvarchar(max) NULL,
    [DCPRECIO] decimal(18,4) NULL,
    [DCSEGURO] nvarchar(255) NULL,
    [DCUSUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DETALLEDOCUMENTOS] (
    [DDPFECHAMOV] datetime NULL,
    [DDPIDDOCUMENTO] nvarchar(255) NULL,
    [DDPIDEMPLEADO] nvarchar(255) NULL,
    [DDPIDPETICIONSG] nvarchar(255) NULL,
    [DDPIDTRABAJADOR] int NULL,
    [DDPTIPOESTADO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DETALLEEMPLEADOS] (
    [centro] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [idcliente] int NULL,
    [IDEMPLEADO] nvarchar(255) NULL,
    [idsubcliente] nvarchar(255) NULL,
    [IDTETALLEEMPEADO] int NULL
)
GO

CREATE TABLE [dbo].[DETALLEEVALUA] (
    [CERRADA] nvarchar(255) NULL DEFAULT 'N',
    [FECHA] datetime NULL,
    [IDDETALLEEVALUA] int NULL,
    [IDEMPRESA] nvarchar(255) NULL,
    [IDFECHA] datetime NULL,
    [IDTRABAJADOR] int NULL,
    [OBSERVACION] nvarchar(max) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DETALLEPREGUNTAS] (
    [DETPRECENTRO] nvarchar(255) NULL,
    [DETPREEMPRESA] nvarchar(255) NULL,
    [DETPREFECHA] datetime NULL,
    [DETPREFECHACONCILIACION] datetime NULL,
    [DETPREHORA] nvarchar(255) NULL,
    [DETPREIDCLIENTE] nvarchar(255) NULL,
    [DETPREIDUSUARIO] nvarchar(255) NULL,
    [DETPREPORQUE] nvarchar(255) NULL,
    [DETPREVALORACION] nvarchar(255) NULL,
    [IDPREGUNTA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DETALLESTATUS] (
    [IDDETSTATUS] int NULL,
    [IDSTATUS] nvarchar(255) NULL,
    [IDVALSTATUS] nvarchar(255) NULL,
    [OBSERVACION] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[DIASASOCIADOSTRA] (
    [DADIASSEMANA] nvarchar(255) NULL,
    [DAIDTRABAJADOR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DISPONIBILIDADCITAS] (
    [DCTID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DCTFECHAFIN] datetime NULL,
    [DCTFECHAINICIO] datetime NULL,
    [DCTHORAFIN] nvarchar(255) NULL,
    [DCTHORAINICIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DOCUMENTOS] (
    [DSID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BulkColumn] nvarchar(255) NULL,
    [DSCENTRO] int NULL DEFAULT 1,
    [DSCONTADOR] nvarchar(255) NULL,
    [DSDOCUMENTO] varbinary(max) NULL,
    [DSEMPRESA] int NULL,
    [DSESTADODOC] nvarchar(255) NULL,
    [DSFECHAACC] datetime NULL,
    [DSFECHAFIN] datetime NULL,
    [DSFECHAINI] datetime NULL,
    [DSIDCLIENTE] nvarchar(255) NULL,
    [DSIDEMPLEADO] nvarchar(255) NULL,
    [dsIDTRABAJADOR] int NULL,
    [DSNOMBREDOC] nvarchar(255) NULL,
    [DSTIPODOC] int NULL,
    [DSVISUALIZADO] nvarchar(255) NULL,
    [DSWHATSAPP] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DPTOACCESO] (
    [DPTOACCESO] nvarchar(255) NULL,
    [iddpto] int NULL
)
GO

CREATE TABLE [dbo].[EMPLEADO] (
    [Id] int NOT NULL PRIMARY KEY,
    [Nombre] nvarchar(255) NULL,
    [Correo] nvarchar(255) NULL,
    [Pass] nvarchar(255) NULL,
    [NivelAcceso] int NULL,
    [TelefonoEmp] nvarchar(255) NULL,
    [TelefonoEmpCorto] nvarchar(255) NULL,
    [idcliente] int NULL,
    [idsubcliente] int NULL,
    [empresa] int NULL,
    [centro] int NULL,
    [fechaalta] date NULL,
    [DPTO] nvarchar(255) NULL,
    [Convenio] nvarchar(255) NULL,
    [Autorizado] nvarchar(255) NULL,
    [idcliente2] int NULL,
    [idsubcliente2] int NULL,
    [empresa2] int NULL,
    [centro2] int NULL,
    [SYDANIA] int NULL,
    [OKCONDICIONES] nvarchar(255) NULL,
    [NombreCompleto] nvarchar(255) NULL,
    [CreaUsuarios] nvarchar(255) NULL,
    [AUTORIZADOPOR] nvarchar(255) NULL,
    [GRADO] int NULL,
    [DptoAsociado] nvarchar(255) NULL,
    [CambioPass] int NULL
)
GO

CREATE TABLE [dbo].[EnlaceDptoCat] (
    [CodigoRiesgo] nvarchar(255) NULL,
    [IDCATEGORIA] int NULL,
    [iddpto] int NULL
)
GO

CREATE TABLE [dbo].[ENVIOSEPE] (
    [ANOENVIO] nvarchar(255) NULL,
    [bloqueado] nvarchar(255) NULL DEFAULT 'N',
    [CIF] nvarchar(255) NULL,
    [CIFAPE1] nvarchar(255) NULL,
    [CIFAPE2] nvarchar(255) NULL,
    [CIFNOMBRE] nvarchar(255) NULL,
    [CODIGOERROR] nvarchar(255) NULL,
    [Correo] nvarchar(255) NULL,
    [DNI] nvarchar(255) NULL,
    [EMPCCC] nvarchar(255) NULL,
    [EMPCIF] nvarchar(255) NULL,
    [EMPERE] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [ENVIADO] nvarchar(255) NULL,
    [enviadotra] nvarchar(255) NULL,
    [FECHAENVIO] datetime NULL,
    [HUELLA] nvarchar(255) NULL,
    [IDSEPE] nvarchar(255) NULL,
    [MESENVIO] nvarchar(255) NULL,
    [PERIODO] nvarchar(255) NULL,
    [RESULTADO] nvarchar(255) NULL,
    [TRABAJADOR] nvarchar(255) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[ERRORSEPE] (
    [codigosepe] nvarchar(255) NULL,
    [descripcion] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[EXCEPCIONESFIRMA] (
    [EXID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EXCENTRO] nvarchar(255) NULL,
    [excontrato] nvarchar(255) NULL,
    [EXEMPRESA] nvarchar(255) NULL,
    [EXFECHA] datetime NULL,
    [exfechafin] datetime NULL,
    [exfechaini] datetime NULL,
    [EXIDEMPLEADO] nvarchar(255) NULL,
    [EXIDTRABAJADOR] nvarchar(255) NULL,
    [EXOBSERVACION] nvarchar(max) NULL,
    [exsolicitado] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[EXCEPCIONESPRL] (
    [EXPID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EXCAUSA] nvarchar(255) NULL,
    [EXEMPLEADO] nvarchar(255) NULL,
    [EXFECHA] datetime NULL,
    [EXIDCANDIDATO] nvarchar(255) NULL,
    [EXPEMPRESA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[FECHASASOCIADASTRA] (
    [FICAUSA] nvarchar(255) NULL,
    [FIDESDE] nvarchar(255) NULL,
    [FIEMPRESA] nvarchar(255) NULL,
    [FIHASTA] nvarchar(255) NULL,
    [FIIDTRABAJADOR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[FECHASPREGUNTAS] (
    [dpregid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [dpregfecha] datetime NULL
)
GO

CREATE TABLE [dbo].[FESTIVOS] (
    [centro] nvarchar(255) NULL,
    [FECHA] datetime NULL,
    [NACIONAL] int NULL,
    [tipo] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[FIRMAS] (
    [FECHA] datetime NULL,
    [FIRMA] varbinary(max) NULL,
    [HORAREAL] datetime NULL,
    [idfirma] nvarchar(255) NULL,
    [IDPEDIDO] nvarchar(255) NULL,
    [PROCEDENCIA] nvarchar(255) NULL,
    [tipo] char(10) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[FIRMASPARAACTUALIZAR] (
    [CENTRO] nvarchar(255) NULL,
    [EMPRESA] nvarchar(255) NULL,
    [FECHA] datetime NULL,
    [HORANUEVAE] time NULL,
    [HORANUEVAS] time NULL,
    [IDTRABAJADOR] int NULL
)
GO

CREATE TABLE [dbo].[FORMASDEPAGO] (
    [TPID] nvarchar(255) NULL,
    [TPNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[FUNCIONES] (
    [funid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FUNIDCATEGORIA] nvarchar(255) NULL,
    [funtexto] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[HORASASOCIADASTRA] (
    [HAHORA1] int NULL,
    [HAHORA2] int NULL,
    [HAIDTRABAJADOR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[IncidenciasTrabajador] (
    [centro] nvarchar(255) NULL,
    [cliente] nvarchar(255) NULL,
    [departamento] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [FECHA] datetime NULL,
    [idcliente] int NULL,
    [IDIncidencia] int NULL,
    [OBSERVACIONES] nvarchar(max) NULL,
    [SSTRABAJADOR] nvarchar(255) NULL,
    [TIPOINCIDENCIA] nvarchar(max) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[INVCAPACIDAD] (
    [INVCAPID] nvarchar(255) NULL,
    [INVCAPNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[INVDETALLES] (
    [INVDETANYDESK] nvarchar(255) NULL,
    [INVDETCORREO] nvarchar(255) NULL,
    [INVDETFECHA] datetime NULL,
    [INVDETIMEI1] nvarchar(255) NULL,
    [INVDETIMEI2] nvarchar(255) NULL,
    [INVDETNUMSERIE] nvarchar(255) NULL,
    [INVDETNUMTLF] nvarchar(255) NULL,
    [INVDETOBSERVACION] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[INVMARCA] (
    [INVMID] nvarchar(255) NULL,
    [INVMNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[INVMODELO] (
    [INVMODID] nvarchar(255) NULL,
    [INVMODNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[INVSISOPERATIVO] (
    [INVSOID] nvarchar(255) NULL,
    [INVSONOMBRE] nvarchar(255) NULL,
    [INVTID] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[INVTIPO] (
    [INVTID] nvarchar(255) NULL,
    [INVTNOMBRE] nvarchar(255) NULL,
    [INVTSISOPER] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[INVVERSIONES] (
    [INVVERID] nvarchar(255) NULL,
    [INVVERSION] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[LABORES] (
    [centro] nvarchar(255) NULL,
    [cliente] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [HORASRATIO] decimal(18,4) NULL,
    [idcliente] int NULL,
    [IDLABOR] int NULL,
    [idsubcliente] nvarchar(255) NULL,
    [LABOR] nvarchar(255) NULL,
    [RATIO] decimal(18,4) NULL,
    [SUBCLIENTE] nvarchar(255) NULL,
    [VALOR] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[MODIFPETICIONES] (
    [FECHAMOD] datetime NULL,
    [IDMODIFICACION] int NULL,
    [IDPADRE] int NULL,
    [IDPETICION] int NULL,
    [MODIFICACION] nvarchar(255) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[NOCTURNIDADES] (
    [centro] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [idcliente] int NULL,
    [tipo] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[NOTAS] (
    [cliente] nvarchar(255) NULL,
    [descartada] nvarchar(255) NULL DEFAULT 'N',
    [FECHAi] datetime NULL,
    [FECHANOTA] datetime NULL,
    [Id] int NULL,
    [IDUSUARIO] nvarchar(255) NULL,
    [NOTA] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[NOTASDPTO] (
    [asunto] nvarchar(255) NULL,
    [cliente] nvarchar(255) NULL,
    [departamento] nvarchar(255) NULL,
    [descartada] nvarchar(255) NULL DEFAULT 'N',
    [FECHAi] datetime NULL,
    [FECHANOTA] datetime NULL,
    [GUARDIA] nvarchar(255) NULL,
    [Id] int NULL,
    [IDUSUARIO] nvarchar(255) NULL,
    [NOTA] nvarchar(max) NULL,
    [pantallazo] varbinary(max) NULL,
    [resolucion] nvarchar(max) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[OSENVIADAS] (
    [OSCENTRO] int NULL,
    [OSCLIENTE] int NULL,
    [OSCONTRATO] nvarchar(255) NULL,
    [OSEMPLEADO] nvarchar(255) NULL,
    [OSEMPRESA] int NULL,
    [OSFECHA] datetime NULL
)
GO

CREATE TABLE [dbo].[PEDALES] (
    [CATEGORIA] nvarchar(255) NULL,
    [centro] nvarchar(255) NULL,
    [cliente] nvarchar(255) NULL,
    [departamento] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [ENTRADA] nvarchar(255) NULL,
    [FECHAP] datetime NULL,
    [horas] decimal(18,4) NULL,
    [IDCATEGORIA] int NULL,
    [idcliente] int NULL,
    [IDPEDAL] nvarchar(255) NULL,
    [IDPEDIDO] nvarchar(255) NULL,
    [idsubcliente] nvarchar(255) NULL,
    [IDTRABAJADOR] int NULL,
    [PRECIO] decimal(18,4) NULL,
    [PROYECTO] nvarchar(255) NULL,
    [QUIENLOCREA] nvarchar(255) NULL,
    [SALIDA] nvarchar(255) NULL,
    [SUBCLIENTE] nvarchar(255) NULL,
    [TOTAL] decimal(18,4) NULL,
    [TRABAJADOR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[PETICIONESCLIENTES] (
    [IDPETCLI] int NULL,
    [PCCANTIDAD] int NULL,
    [PCCATEGORIA] nvarchar(255) NULL,
    [PCCENTRO] nvarchar(255) NULL,
    [PCCOMPLETADA] nvarchar(255) NULL DEFAULT 'N',
    [PCDNISUS] nvarchar(255) NULL,
    [PCEMPRESA] nvarchar(255) NULL,
    [PCFECHA] datetime NULL,
    [PCFECHAFIN] datetime NULL,
    [PCFECHAINICIO] datetime NULL,
    [PCGRUPO] nvarchar(255) NULL,
    [PCHORAENTRADA] nvarchar(255) NULL,
    [PCHORAS] decimal(18,2) NULL,
    [PCHORASALIDA] nvarchar(255) NULL,
    [PCIDCATEGORIA] nvarchar(255) NULL,
    [PCIDCLIENTE] nvarchar(255) NULL,
    [PCIDEMP] nvarchar(255) NULL,
    [PCIDPADRE2] nvarchar(255) NULL,
    [PCIDRESTA] nvarchar(255) NULL,
    [PCIDSUBCLIENTE] nvarchar(255) NULL,
    [PCIMPREVISTO] nvarchar(255) NULL,
    [PCLIENTE] nvarchar(255) NULL,
    [PCMOTIVOSUS] nvarchar(max) NULL,
    [PCNOMBRESUS] nvarchar(255) NULL,
    [PCOBSERVACIONES] nvarchar(max) NULL,
    [PCPAXRESUELTAS] nvarchar(255) NULL,
    [PCPROYECTO] nvarchar(255) NULL,
    [PCSSSUS] nvarchar(255) NULL,
    [PCSUBCLIENTE] nvarchar(255) NULL,
    [PCTIPOCAT] int NULL,
    [PCTIPOCONTRATO] nvarchar(255) NULL,
    [PCTIPOCONTRATOSG] nvarchar(255) NULL,
    [PCUBICACION] nvarchar(255) NULL,
    [PCVALIDADO] nvarchar(255) NULL DEFAULT 'N'
)
GO

CREATE TABLE [dbo].[PISOS] (
    [ANOVACACIONES] nvarchar(255) NULL,
    [CONCILIADO] nvarchar(255) NULL,
    [FECHA] datetime NULL,
    [habitacion] nvarchar(255) NULL,
    [HABITACIONES] int NULL,
    [HORASPISOS] decimal(18,2) NULL,
    [HORASTOTAL] decimal(18,4) NULL,
    [IDLABOR] int NULL,
    [IDPETICION] int NULL,
    [idpisos] int NULL,
    [OBSERVACIONES] nvarchar(max) NULL,
    [PESO] decimal(18,4) NULL,
    [PESOTOTAL] decimal(18,4) NULL,
    [PLINEA] nvarchar(255) NULL,
    [RATIO] decimal(18,4) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[PREGUNTAS] (
    [IDPREGUNTA] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PREGUNTA] nvarchar(max) NULL,
    [PREGUNTAACTIVA] int NULL DEFAULT 0,
    [PREGUNTACABECERA] nvarchar(255) NULL,
    [PREGUNTACANCELADA] int NULL DEFAULT 0,
    [RESPUESTAVALIDA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[PRENDAS] (
    [IDMARCA] nvarchar(255) NULL,
    [IDPRENDA] int NULL,
    [PRECIO] decimal(18,4) NULL,
    [PRENDA] nvarchar(255) NULL,
    [PRENDA2] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[PROFESORES] (
    [PROAPELLIDOS] nvarchar(255) NULL,
    [PROEMAIL] nvarchar(255) NULL,
    [PROEMPRESA] nvarchar(255) NULL,
    [profid] int NULL,
    [PROFNOMBRE] nvarchar(255) NULL,
    [PROTELEFONO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[PROMOCIONES] (
    [PROID] int NULL,
    [PRONOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[RESPONSABLES] (
    [Id] int NULL,
    [IDCENTRO] nvarchar(255) NULL,
    [idcliente] int NULL,
    [IDEMPRESA] nvarchar(255) NULL,
    [RESPONSABLE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[RESTAURACION] (
    [ANTIGUEDAD] nvarchar(255) NULL,
    [BBDD] nvarchar(255) NULL,
    [bloqueado] nvarchar(255) NULL,
    [BOTON] nvarchar(255) NULL,
    [CAMBIOCENTRO] nvarchar(255) NULL,
    [cantidad] decimal(18,4) NULL,
    [CANTIFIRMASE] nvarchar(255) NULL,
    [CANTIFIRMASS] nvarchar(255) NULL,
    [CATEGORIA] nvarchar(255) NULL,
    [centro] nvarchar(255) NULL,
    [CERRADO] nvarchar(255) NULL,
    [cliente] nvarchar(255) NULL,
    [codigonfc] nvarchar(255) NULL,
    [codigoorden] nvarchar(255) NULL,
    [COMPLEMENTARIA] nvarchar(255) NULL,
    [CONFIRMADO] nvarchar(255) NULL,
    [CONTABILIZADA] nvarchar(255) NULL,
    [CONTABILIZADOPOR] nvarchar(255) NULL,
    [CONTRASERV] nvarchar(255) NULL,
    [CONTRATO] nvarchar(255) NULL,
    [CONTROLFIRMAS] nvarchar(255) NULL,
    [CONTROLPARTE] nvarchar(255) NULL,
    [CPD] nvarchar(255) NULL,
    [departamento] nvarchar(255) NULL,
    [DETECTADOERROR] nvarchar(255) NULL,
    [DNI] nvarchar(255) NULL,
    [DOBLA] nvarchar(255) NULL,
    [DOCAUSENCIA] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [enviadocerti] nvarchar(255) NULL,
    [ENVIADOPARTE] nvarchar(255) NULL,
    [ENVIONUM] nvarchar(255) NULL,
    [EQUIPO] nvarchar(255) NULL,
    [ESTADO] nvarchar(255) NULL,
    [ESTADODOCUMENTO] nvarchar(255) NULL,
    [ESTADOTRABAJADOR] nvarchar(255) NULL,
    [EVIADOCORREOTRA] nvarchar(255) NULL,
    [FACTURACION] nvarchar(255) NULL,
    [FECHABOTON] datetime NULL,
    [FECHACONFIRMADO] datetime NULL,
    [FECHACONTA] datetime NULL,
    [FECHAFIN] datetime NULL,
    [FECHAFINPUNTEO] datetime NULL,
    [fechainicio] datetime NULL,
    [FECHAINICIOPUNTEO] datetime NULL,
    [FECHAOB1] datetime NULL,
    [FECHAOB2] datetime NULL,
    [FECHAOKTRABAJADOR] datetime NULL,
    [FECHARECEPCION] datetime NULL,
    [FECHARESERVA] datetime NULL,
    [FESTIVO] nvarchar(255) NULL,
    [FIRMAOBSER] nvarchar(255) NULL,
    [FIRMASTOTALES] nvarchar(255) NULL,
    [FORMAPEDIDO] nvarchar(255) NULL,
    [GRUPO] nvarchar(255) NULL,
    [GUARDIA] nvarchar(255) NULL,
    [HABITACIONES] int NULL,
    [HABITAOHORAS] nvarchar(255) NULL,
    [HORAENTRADA] nvarchar(255) NULL,
    [HORAENTRADA2] nvarchar(255) NULL,
    [HORAENTRADAREAL] nvarchar(255) NULL,
    [horas] decimal(18,2) NULL,
    [HORAS2] decimal(18,2) NULL,
    [HORAS3] nvarchar(255) NULL,
    [HORAS4] nvarchar(255) NULL,
    [HORASALIDA] nvarchar(255) NULL,
    [HORASALIDA2] nvarchar(255) NULL,
    [HORASALIDAREAL] nvarchar(255) NULL,
    [HORASCONTRATO] nvarchar(255) NULL,
    [HORASCONTRATO2] decimal(18,2) NULL,
    [HORASDIA2] nvarchar(255) NULL,
    [Id] int NULL,
    [idacceso] nvarchar(255) NULL,
    [IDCATEGORIA] int NULL,
    [idcliente] int NULL,
    [iddpto] int NULL,
    [IDLABOR] int NULL,
    [IDMULTIPLE] nvarchar(255) NULL,
    [IDPADRE] int NULL,
    [idpadre2] nvarchar(255) NULL,
    [IDPC] nvarchar(255) NULL,
    [IDPETICIONCLIENTE] nvarchar(255) NULL,
    [IDPETICIONN4] int NULL,
    [idsubcliente] nvarchar(255) NULL,
    [IDTRABAJADOR] int NULL,
    [IDUSUARIOOKE] nvarchar(255) NULL,
    [IDUSUARIOOKS] nvarchar(255) NULL,
    [IMPRESO] nvarchar(255) NULL,
    [IMPREVISTO] nvarchar(255) NULL,
    [LETRACONTRATO] nvarchar(255) NULL,
    [linea] nvarchar(255) NULL,
    [MODI] nvarchar(255) NULL,
    [MODIFICADA] nvarchar(255) NULL,
    [MODPEND] int NULL,
    [MODSOLICITADA] nvarchar(255) NULL,
    [MOTIVOIMPREVISTO] nvarchar(max) NULL,
    [N1] decimal(18,4) NULL,
    [N1OK] nvarchar(255) NULL,
    [N2] decimal(18,4) NULL,
    [N2OK] nvarchar(255) NULL,
    [N3] decimal(18,4) NULL,
    [N3OK] nvarchar(255) NULL,
    [NEXO] int NULL,
    [NOMINA] nvarchar(255) NULL,
    [NOVODIMENSION] nvarchar(255) NULL,
    [NOVOEVENTO] nvarchar(255) NULL,
    [NOVOFACTURAR] nvarchar(255) NULL,
    [NOVOFUNCIONES] nvarchar(255) NULL,
    [NOVOSALON] nvarchar(255) NULL,
    [NOVOSERVICIO] nvarchar(255) NULL,
    [NUMORDEN] int NULL,
    [OBSERVACIONES] nvarchar(max) NULL,
    [OBSERVACIONPEDAL] nvarchar(max) NULL,
    [OBSERVAPARTES] nvarchar(max) NULL,
    [OBSERVARATIO1] nvarchar(max) NULL,
    [OBSERVARATIO2] nvarchar(max) NULL,
    [OKENTRADA] nvarchar(255) NULL DEFAULT 'N',
    [OKNOVACION] nvarchar(255) NULL,
    [OKSALIDA] nvarchar(255) NULL DEFAULT 'N',
    [OKTRABAJADOR] nvarchar(255) NULL,
    [PARCIALIDAD] nvarchar(255) NULL,
    [PARTEOK] nvarchar(255) NULL DEFAULT 'N',
    [PARTEPENDIENTE] nvarchar(255) NULL,
    [pedidopor] nvarchar(255) NULL,
    [PESO] decimal(18,4) NULL,
    [PRECIOPEDAL] decimal(18,4) NULL,
    [PROPIEDADPRESENCIA] nvarchar(255) NULL,
    [PROYECTO] nvarchar(255) NULL,
    [PROYECTO3] nvarchar(255) NULL,
    [RATIO] decimal(18,4) NULL,
    [RECIBIDOPOR] nvarchar(255) NULL,
    [RESPONSABLE] nvarchar(255) NULL,
    [RESUELTA] nvarchar(255) NULL,
    [SALON] nvarchar(255) NULL,
    [SERVICIOOETT] nvarchar(255) NULL,
    [STATUS] nvarchar(255) NULL,
    [SUBCLIENTE] nvarchar(255) NULL,
    [SUSDNI] nvarchar(255) NULL,
    [SUSMOTIVO] nvarchar(max) NULL,
    [SUSNOMBRE] nvarchar(255) NULL,
    [SUSSS] nvarchar(255) NULL,
    [TIPOCONTRATO] nvarchar(255) NULL,
    [tipotrabajo] nvarchar(255) NULL,
    [TOTALHORAS2] nvarchar(255) NULL,
    [TOTALHORASTTI] nvarchar(255) NULL,
    [TRABAJADOR] nvarchar(255) NULL,
    [trabajo] nvarchar(255) NULL,
    [USUARIOOB1] nvarchar(255) NULL,
    [USUARIOOB2] nvarchar(255) NULL,
    [USUARIORESERVA] nvarchar(255) NULL,
    [version] nvarchar(255) NULL,
    [ZONA] nvarchar(255) NULL,
    [zona2] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[SGMCLIENTES] (
    [centro] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [fechaalta] datetime NULL,
    [Id] int NULL,
    [idcliente] int NULL,
    [PROYECTO] nvarchar(255) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[STATUS] (
    [centro] nvarchar(255) NULL,
    [departamento] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [ENVIADO] nvarchar(255) NULL,
    [ENVIADOC] nvarchar(255) NULL,
    [FECHA] datetime NULL,
    [FECHAENVIO] datetime NULL,
    [idcliente] int NULL,
    [IDSTATUS] nvarchar(255) NULL,
    [idsubcliente] nvarchar(255) NULL,
    [STATUS] nvarchar(255) NULL,
    [USUARIO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[STOCKENTREGAS] (
    [SKEID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SKCEID] nvarchar(255) NULL,
    [skecantidad] int NULL,
    [SKECONTRATO] nvarchar(255) NULL,
    [SKEEMPRESA] nvarchar(255) NULL,
    [SKEESTADO] nvarchar(255) NULL,
    [SKEFECHAENTREGA] datetime NULL,
    [SKEFIRMADO] int NULL DEFAULT 0,
    [SKEIDDOCUMENTO] int NULL DEFAULT 0,
    [SKEIDPRODUCTO] nvarchar(255) NULL,
    [SKEIDTRABAJADOR] nvarchar(255) NULL,
    [SKENUMSS] nvarchar(255) NULL,
    [SKEOBSERVACION] nvarchar(max) NULL,
    [SKePRECIO] decimal(18,4) NULL,
    [SKEUSUARIOENTREGA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[STOCKROPA] (
    [skid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [skcantidad] int NULL,
    [SKcentro] nvarchar(255) NULL,
    [SKDESCRPCION] nvarchar(255) NULL,
    [SKempresa] nvarchar(255) NULL,
    [skestado] int NULL,
    [SKFECHA] datetime NULL,
    [SKGRUPO] nvarchar(255) NULL,
    [SKIDCLIENTE] nvarchar(255) NULL,
    [SKIDPRODUCTO] nvarchar(255) NULL,
    [SKMARCA] nvarchar(255) NULL,
    [SKNUEVO] nvarchar(255) NULL,
    [SKPRECIO] decimal(18,4) NULL,
    [sksexo] nvarchar(255) NULL,
    [SKTALLA] nvarchar(255) NULL,
    [skubicacion] int NULL
)
GO

CREATE TABLE [dbo].[tablets] (
    [Id] int NULL,
    [Nombre] nvarchar(255) NULL,
    [tema] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TALLAS] (
    [IDTALLA] nvarchar(255) NULL,
    [TALLA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TAREASINFORMATICAS] (
    [TPID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TPESTADO] nvarchar(255) NULL DEFAULT 'B',
    [TPFECHA] datetime NULL,
    [TPFECHACAMBPRI] datetime NULL,
    [TPFECHAFIN] datetime NULL,
    [TPOK] nvarchar(255) NULL DEFAULT 'N',
    [TPPRIORIDAD] nvarchar(255) NULL,
    [TPRESPUESTA] nvarchar(255) NULL,
    [TPTAREA] nvarchar(max) NULL,
    [tpusuario] nvarchar(255) NULL,
    [TPUSUARIOTAREA] nvarchar(max) NULL,
    [TPUSUCAMBPRI] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TIPOCURSO] (
    [TCID] int NULL,
    [TCNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TIPOMARCA] (
    [MAID] nvarchar(255) NULL,
    [MANOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TIPOSCURSOSSHERCO] (
    [TCPCADUCIDAD] int NULL,
    [TCPCATEGORIA] int NULL,
    [TCPENUSO] int NULL,
    [TCPIDCURSO] nvarchar(255) NULL,
    [TCPNOMBRE] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TIPOSDOCUMENTOS] (
    [TIACTIVO] int NULL,
    [TICUERPO2] nvarchar(max) NULL,
    [TIID] nvarchar(255) NULL,
    [TIINTERNO] int NULL,
    [TINOMBRE] nvarchar(255) NULL,
    [TITEXTOFIJO] nvarchar(max) NULL,
    [TITITULO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[trabajadoresFD] (
    [fdcodigoriesgo] nvarchar(255) NULL,
    [fdidtrabajador] nvarchar(255) NULL,
    [fdnivelsalarial] nvarchar(255) NULL,
    [fdocupacion] nvarchar(255) NULL,
    [ifcategoria] nvarchar(255) NULL,
    [pasados] int NULL
)
GO

CREATE TABLE [dbo].[TRAZAS] (
    [TRZCENTRO] nvarchar(255) NULL,
    [TRZEMPRESA] nvarchar(255) NULL,
    [TRZFECHA] datetime NULL,
    [TRZIDCANDIDATO] nvarchar(255) NULL,
    [TRZIDEMPLEADO] nvarchar(255) NULL,
    [TRZIDTRABAJADOR] nvarchar(255) NULL,
    [TRZOBSERVACION] nvarchar(max) NULL,
    [TRZTIPO] int NULL,
    [TRZTIPOACCION] int NULL
)
GO

CREATE TABLE [dbo].[TRAZASPARCIALIDAD] (
    [TPCENTRO] nvarchar(255) NULL,
    [TPCONTRATO] nvarchar(255) NULL,
    [TPEMPRESA] nvarchar(255) NULL,
    [TPFECHAMOD] datetime NULL,
    [TPHORASANTIGUAS] nvarchar(255) NULL,
    [TPHORASNUEVAS] nvarchar(255) NULL,
    [tpusuario] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[UBICACIONES] (
    [Id] int NULL,
    [IDCENTRO] nvarchar(255) NULL,
    [idcliente] int NULL,
    [IDEMPRESA] nvarchar(255) NULL,
    [UBICACION] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[UCENTROBASE2] (
    [utconcfact] nvarchar(255) NULL,
    [utfinicio] datetime NULL,
    [utimpcpd] nvarchar(255) NULL,
    [utimplab] nvarchar(255) NULL,
    [utporinc] decimal(18,4) NULL,
    [utporindemn] decimal(18,4) NULL,
    [utpropio] nvarchar(255) NULL,
    [uttiposal] nvarchar(255) NULL,
    [utunitario] int NULL,
    [utvalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[UNIFORMES] (
    [CODIGOALMACEN] nvarchar(255) NULL,
    [CONTRATO] int NULL,
    [DEVOLUCIONTRAJE] nvarchar(255) NULL,
    [DEVUELTOA] nvarchar(255) NULL,
    [EMPLEADO] nvarchar(255) NULL,
    [empresa] nvarchar(255) NULL,
    [FECHADEVOLUCION] datetime NULL,
    [FECHAENTREGA] datetime NULL,
    [FECHAPROCESADO] datetime NULL,
    [HOTEL] nvarchar(255) NULL,
    [IDENTREGA] nvarchar(255) NULL,
    [NOMINA] nvarchar(255) NULL,
    [numss] nvarchar(255) NULL,
    [OBSEVACIONES] nvarchar(255) NULL,
    [PRECIO] decimal(18,4) NULL,
    [PRENDA] nvarchar(255) NULL,
    [SEXO] nvarchar(255) NULL,
    [SYDANIA] nvarchar(255) NULL,
    [TALLA] nvarchar(255) NULL,
    [TRABAJADOR] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[VALORCONCILIACION] (
    [IDVALORCONCILIACION] nvarchar(255) NULL,
    [TIPOVALIDACION] nvarchar(255) NULL,
    [VALORCONCILIACION] nvarchar(255) NULL,
    [VALORVALIDO] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[VALORSTATUS] (
    [IDVALORSTATUS] nvarchar(255) NULL,
    [VALORSTATUS] nvarchar(255) NULL
)
GO
