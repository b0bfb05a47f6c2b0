-- no3001: the payroll system's catalog (CadenaConexionSYDANIA, no3 & ModoSG); test mode loads the same script as no3100.

CREATE TABLE [dbo].[a22red] (
    [araccion] nvarchar(255) NULL,
    [arcentro] nvarchar(255) NULL,
    [arcontrato] nvarchar(255) NULL,
    [arempresa] nvarchar(255) NULL,
    [arenviado] nvarchar(255) NULL,
    [arfechacom] datetime NULL,
    [arproductor] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[accctofirma] (
    [acfcentro] nvarchar(255) NULL,
    [acfcontrato] int NULL,
    [acfempresa] nvarchar(255) NULL,
    [acffechaacc] datetime NULL,
    [acfiddoc] nvarchar(255) NULL,
    [acfip] nvarchar(255) NULL,
    [acfnumimagen] nvarchar(255) NULL,
    [acftipacc] nvarchar(255) NULL,
    [acftipo] int NULL,
    [acftipofirma] nvarchar(255) NULL,
    [acftrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[asignaciones] (
    [asgcandicodigope] nvarchar(255) NULL,
    [asgcandidato] nvarchar(255) NULL,
    [asgcausarechazo] nvarchar(255) NULL,
    [asgcentro] int NULL,
    [asgconsultor] nvarchar(255) NULL,
    [asgcuando] nvarchar(255) NULL,
    [asgempresa] int NULL,
    [asgestado] nvarchar(255) NULL,
    [asgfechaestado] datetime NULL,
    [asgorden] nvarchar(255) NULL,
    [asgordenbolsa] nvarchar(255) NULL,
    [asgorigen] nvarchar(255) NULL,
    [asgpeticion] int NULL,
    [asgtrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[candiusu] (
    [causcodigo] nvarchar(255) NULL,
    [causempresa] nvarchar(255) NULL,
    [causfecha] datetime NULL,
    [causpw] nvarchar(255) NULL,
    [caususuario] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[catego] (
    [cacno] nvarchar(255) NULL,
    [cacodigo] int NULL,
    [canombre] nvarchar(255) NULL,
    [caocupa] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[cencli] (
    [cclbloqueado] nvarchar(255) NULL,
    [cclcccautonomo] nvarchar(255) NULL,
    [cclcentro] nvarchar(255) NULL,
    [cclcentrocliente] int NULL,
    [cclcentrotc2] nvarchar(255) NULL,
    [cclcifdni] nvarchar(255) NULL,
    [cclcnae] nvarchar(255) NULL,
    [cclcodigo] nvarchar(255) NULL,
    [cclcodpostal] nvarchar(255) NULL,
    [cclcontabfae] nvarchar(255) NULL,
    [cclconvenio] int NULL,
    [cclconveniolaboral] int NULL,
    [ccldirec] nvarchar(255) NULL,
    [cclemail] nvarchar(255) NULL,
    [cclempresa] int NULL,
    [cclempresacentrotc2] nvarchar(255) NULL,
    [cclestadotraspaso] nvarchar(255) NULL,
    [cclfax] nvarchar(255) NULL,
    [cclgestorfae] nvarchar(255) NULL,
    [ccllatitud] nvarchar(255) NULL,
    [ccllongitud] nvarchar(255) NULL,
    [cclmunicipio] nvarchar(255) NULL,
    [cclnemotecnico] nvarchar(255) NULL,
    [CCLNOMBRE] nvarchar(255) NULL,
    [cclnumss] nvarchar(255) NULL,
    [cclpais] nvarchar(255) NULL,
    [cclpoblac] nvarchar(255) NULL,
    [cclprovin] nvarchar(255) NULL,
    [cclsectorgeroa] nvarchar(255) NULL,
    [ccltablass] nvarchar(255) NULL,
    [ccltelefono] nvarchar(255) NULL,
    [ccltipoidentif] nvarchar(255) NULL,
    [ccltratamifae] nvarchar(255) NULL,
    [cclzona] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[centros] (
    [cecentro] nvarchar(255) NULL,
    [ceclienteFD] nvarchar(255) NULL,
    [CEEMPRESA] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[clientes] (
    [CLBLOQUEADO] nvarchar(255) NULL,
    [clcentro] nvarchar(255) NULL,
    [clcodigo] int NULL,
    [clcodpostal] nvarchar(255) NULL,
    [cldirec] nvarchar(255) NULL,
    [clempresa] nvarchar(255) NULL,
    [CLNOMBRE] nvarchar(255) NULL,
    [clpoblac] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[concfact] (
    [cfcodigo] nvarchar(255) NULL,
    [cfnombre] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[contacencli] (
    [coclcargo] nvarchar(255) NULL,
    [coclccentro] nvarchar(255) NULL,
    [coclcempresa] nvarchar(255) NULL,
    [coclcentrocliente] nvarchar(255) NULL,
    [coclcliente] nvarchar(255) NULL,
    [coclcoddepartamento] nvarchar(255) NULL,
    [coclcontratante] nvarchar(255) NULL,
    [cocldepartamento] nvarchar(255) NULL,
    [coclemail] nvarchar(255) NULL,
    [coclenviorecla] nvarchar(255) NULL,
    [coclestadotraspaso] nvarchar(255) NULL,
    [coclnombre] nvarchar(255) NULL,
    [coclnumcont] nvarchar(255) NULL,
    [coclrlt] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[contra] (
    [ctcatepuesto] nvarchar(255) NULL,
    [ctcatesalario] nvarchar(255) NULL,
    [ctcausabaja] int NULL,
    [ctcencli] nvarchar(255) NULL,
    [ctcentro] nvarchar(255) NULL,
    [ctclausulas] nvarchar(255) NULL,
    [ctcliente] int NULL,
    [ctcodconcatenado] nvarchar(255) NULL,
    [ctcontrato] nvarchar(255) NULL,
    [ctcpd] int NULL,
    [ctdurcontra] nvarchar(255) NULL,
    [ctempresa] nvarchar(255) NULL,
    [ctestado] nvarchar(255) NULL,
    [ctfechafinobli] datetime NULL,
    [ctfechafinprev] datetime NULL,
    [ctfechafinreal] datetime NULL,
    [ctfechaini] datetime NULL,
    [ctfuncion] nvarchar(255) NULL,
    [ctgrutar] nvarchar(255) NULL,
    [cthorasdia] nvarchar(255) NULL,
    [cthorassemana] nvarchar(255) NULL,
    [cthorhas1] nvarchar(255) NULL,
    [ctobra] nvarchar(255) NULL,
    [ctrefcontratoanterior] nvarchar(255) NULL,
    [ctsatisfechocliente] datetime NULL,
    [ctsatisfechotrabajador] datetime NULL,
    [cttipcon] int NULL,
    [cttipofirmadigitalctolab] nvarchar(255) NULL,
    [cttrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[contraxref] (
    [cxcatepuesto] nvarchar(255) NULL,
    [cxcatesalario] nvarchar(255) NULL,
    [cxcausabaja] nvarchar(255) NULL,
    [cxcencli] nvarchar(255) NULL,
    [cxcentrocontrato] nvarchar(255) NULL,
    [cxcentroxcontra] nvarchar(255) NULL,
    [cxcliente] nvarchar(255) NULL,
    [cxcodigoxcontra] nvarchar(255) NULL,
    [cxcontrato] nvarchar(255) NULL,
    [cxempresa] int NULL,
    [cxfechafinprev] datetime NULL,
    [cxfechafinreal] datetime NULL,
    [cxfechaini] datetime NULL,
    [cxfechaultmodif] datetime NULL,
    [cxhorasdia] decimal(18,4) NULL,
    [cxhorassemana] decimal(18,4) NULL,
    [cxhorlun] decimal(18,4) NULL,
    [cxlineaxcontra] nvarchar(255) NULL,
    [cxpeticion] nvarchar(255) NULL,
    [cxsatisfechocliente] nvarchar(255) NULL,
    [cxsatisfechotrabajador] nvarchar(255) NULL,
    [cxsuplencia] nvarchar(255) NULL,
    [cxtipoxcontra] nvarchar(255) NULL,
    [cxtipsal] nvarchar(255) NULL,
    [cxtrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[cpd] (
    [cpdcatepuesto] nvarchar(255) NULL,
    [cpdcatesalario] nvarchar(255) NULL,
    [cpdcencli] nvarchar(255) NULL,
    [cpdcentro] nvarchar(255) NULL,
    [cpdcliente] nvarchar(255) NULL,
    [cpdcodigo] nvarchar(255) NULL,
    [cpdempresa] nvarchar(255) NULL,
    [cpdfechafinprev] datetime NULL,
    [cpdfechafinreal] datetime NULL,
    [cpdfechaini] datetime NULL,
    [cpdpeticion] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[datcatcon] (
    [dcccategoria] nvarchar(255) NULL,
    [dccgrutar] nvarchar(255) NULL,
    [dccriesgolab] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[empres] (
    [epempresa] nvarchar(255) NULL,
    [epnombre] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[evalua] (
    [evcodigo] nvarchar(255) NULL,
    [evcodobsv] nvarchar(255) NULL,
    [evcomentario] nvarchar(max) NULL,
    [evempresa] nvarchar(255) NULL,
    [evempresacpd] nvarchar(255) NULL,
    [evfecha] datetime NULL,
    [evtrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[fcentr] (
    [ftcategoria] nvarchar(255) NULL,
    [ftcatesalario] nvarchar(255) NULL,
    [ftcencli] nvarchar(255) NULL,
    [ftcentro] nvarchar(255) NULL,
    [ftcliente] nvarchar(255) NULL,
    [ftconcfact] int NULL,
    [ftempresa] nvarchar(255) NULL,
    [ftfijomes] nvarchar(255) NULL,
    [ftgenaut] nvarchar(255) NULL,
    [ftimpcpd] nvarchar(255) NULL,
    [ftpordto] decimal(18,4) NULL,
    [ftpropio] nvarchar(255) NULL,
    [ftvalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[fincon] (
    [fccodigo] nvarchar(255) NULL,
    [fcnombre] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[hiscab] (
    [hcanyoliq] nvarchar(255) NULL,
    [hccatepuesto] nvarchar(255) NULL,
    [hccencli] nvarchar(255) NULL,
    [hccentro] nvarchar(255) NULL,
    [hccliente] nvarchar(255) NULL,
    [hccontrato] nvarchar(255) NULL,
    [hcconvenio] int NULL,
    [hcempresa] int NULL,
    [hcfechadesde] datetime NULL,
    [hcfechahasta] datetime NULL,
    [hcmesliq] nvarchar(255) NULL,
    [hcnumnom] nvarchar(255) NULL,
    [hcpagado] nvarchar(255) NULL,
    [hctiponom] nvarchar(255) NULL,
    [hctrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[hiscon] (
    [hnanyoliq] nvarchar(255) NULL,
    [hncentro] nvarchar(255) NULL,
    [hnconcepto] int NULL,
    [hncontrato] nvarchar(255) NULL,
    [hnempresa] int NULL,
    [hnimporte] decimal(18,4) NULL,
    [hnmesliq] int NULL,
    [hnnumero] nvarchar(255) NULL,
    [hnnumnom] nvarchar(255) NULL,
    [hnprecio] decimal(18,4) NULL,
    [hnsecuencia] nvarchar(255) NULL,
    [hntiponom] nvarchar(255) NULL,
    [hnunidades] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[histramo] (
    [htcentro] nvarchar(255) NULL,
    [htcontrato] nvarchar(255) NULL,
    [htempresa] nvarchar(255) NULL,
    [htfechadesde] datetime NULL,
    [htnumero] nvarchar(255) NULL,
    [htunir] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[movtos] (
    [mvcencli] nvarchar(255) NULL,
    [mvcentro] nvarchar(255) NULL,
    [mvcliente] nvarchar(255) NULL,
    [mvconcepto] nvarchar(255) NULL,
    [mvcpd] nvarchar(255) NULL,
    [mvdtofac] decimal(18,4) NULL,
    [mvempresa] nvarchar(255) NULL,
    [mvfacturada] nvarchar(255) NULL,
    [mvfecha] datetime NULL,
    [mvlinea] int NULL,
    [mvomitir] nvarchar(255) NULL,
    [mvorigen] nvarchar(255) NULL,
    [mvpordto] decimal(18,4) NULL,
    [mvprecio] decimal(18,4) NULL,
    [mvprefac] nvarchar(255) NULL,
    [mvtrabajador] nvarchar(255) NULL,
    [mvunidad] int NULL
)
GO

CREATE TABLE [dbo].[novacioncontra] (
    [nccatepuesto] nvarchar(255) NULL,
    [nccentro] nvarchar(255) NULL,
    [nccontrato] nvarchar(255) NULL,
    [ncempresa] nvarchar(255) NULL,
    [ncfechamod] datetime NULL,
    [ncnumrel] int NULL,
    [nctipcon] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[parametros] (
    [parcodigo] nvarchar(255) NULL,
    [parnombre] nvarchar(255) NULL,
    [parvalor] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[peticion] (
    [ptbilingue] nvarchar(255) NULL,
    [ptbilingue1] nvarchar(255) NULL,
    [ptcagc] nvarchar(255) NULL,
    [ptcasignaciones] nvarchar(255) NULL,
    [ptcbzsolicitud] nvarchar(255) NULL,
    [ptccatepuesto] int NULL,
    [ptccatesalario] int NULL,
    [ptccausacierre] nvarchar(255) NULL,
    [ptccencli] int NULL,
    [ptccentro] int NULL,
    [ptcclauscliente] nvarchar(255) NULL,
    [ptcclaustrabajador] nvarchar(255) NULL,
    [ptccliente] int NULL,
    [ptccno] nvarchar(255) NULL,
    [ptccodigo] int NULL,
    [ptccodigoepreselec] nvarchar(255) NULL,
    [ptccodigotc] nvarchar(255) NULL,
    [ptccodriesgo] nvarchar(255) NULL,
    [ptccodsupuesto] int NULL,
    [ptcconvenio] nvarchar(255) NULL,
    [ptccualificacion] nvarchar(255) NULL,
    [ptcdescripcionpuesto] nvarchar(max) NULL,
    [ptcempresa] int NULL,
    [ptcescse] nvarchar(255) NULL,
    [ptcestado] nvarchar(255) NULL,
    [ptcestadoepreselec] nvarchar(255) NULL,
    [ptcestadogoogle] nvarchar(255) NULL,
    [ptcestadopempleo] nvarchar(255) NULL,
    [ptcexperienciaminima] nvarchar(255) NULL,
    [ptcfechafinpeticion] datetime NULL,
    [ptcfechafinprev] datetime NULL,
    [ptcfechafinreal] datetime NULL,
    [ptcfechagoogle] datetime NULL,
    [ptcfechaini] datetime NULL,
    [ptcfechapempleo] datetime NULL,
    [ptcfechapeticion] datetime NULL,
    [ptcfechapubliepreselec] datetime NULL,
    [ptcfechapublitc] datetime NULL,
    [ptcfecharedes] datetime NULL,
    [ptcformacionprl] nvarchar(255) NULL,
    [ptcfuncion] nvarchar(255) NULL,
    [ptcgrutar] nvarchar(255) NULL,
    [ptchorario] nvarchar(255) NULL,
    [ptchordes1] nvarchar(255) NULL,
    [ptchordes2] nvarchar(255) NULL,
    [ptchordom] nvarchar(255) NULL,
    [ptchorhas1] nvarchar(255) NULL,
    [ptchorhas2] nvarchar(255) NULL,
    [ptchorjue] nvarchar(255) NULL,
    [ptchorlun] nvarchar(255) NULL,
    [ptchormar] nvarchar(255) NULL,
    [ptchormie] nvarchar(255) NULL,
    [ptchorsab] nvarchar(255) NULL,
    [ptchorvie] nvarchar(255) NULL,
    [ptcinstalacion] nvarchar(255) NULL,
    [ptcmunicipio] nvarchar(255) NULL,
    [ptcnomclautoriza] nvarchar(255) NULL,
    [ptcnomclpide] nvarchar(255) NULL,
    [ptcnumtrabajadores] int NULL,
    [ptcobservaciones] nvarchar(max) NULL,
    [ptcobservacionesepi] nvarchar(max) NULL,
    [ptcocupacion] nvarchar(255) NULL,
    [ptcoferta] nvarchar(255) NULL,
    [ptcpersonalcargo] nvarchar(255) NULL,
    [ptcpoblacion] nvarchar(255) NULL,
    [ptcproteccion] nvarchar(255) NULL,
    [ptcprovincia] nvarchar(255) NULL,
    [ptcpuestoweb] nvarchar(255) NULL,
    [ptcreclutador] nvarchar(255) NULL,
    [ptcrequisitosmin] nvarchar(max) NULL,
    [ptcrequisitostc] nvarchar(max) NULL,
    [ptcreviweb] nvarchar(255) NULL,
    [ptcsalariodesde] nvarchar(255) NULL,
    [ptcsalariohasta] nvarchar(255) NULL,
    [ptcsalariomoneda] nvarchar(255) NULL,
    [ptcsector] nvarchar(255) NULL,
    [ptctipcon] nvarchar(255) NULL,
    [ptctipcot] nvarchar(255) NULL,
    [ptctipsal] nvarchar(255) NULL,
    [ptctitulo] nvarchar(255) NULL,
    [ptcturno] nvarchar(255) NULL,
    [ptctxtriesgo] nvarchar(255) NULL,
    [ptctxtsupuesto] nvarchar(255) NULL,
    [ptcusuenviatc] nvarchar(255) NULL,
    [ptcvacantes] nvarchar(255) NULL,
    [ptcvendedor] int NULL,
    [ptcvestuariomaterial] nvarchar(255) NULL,
    [ptnativo] nvarchar(255) NULL,
    [ptnativo1] nvarchar(255) NULL,
    [ptobs] nvarchar(max) NULL,
    [ptresponsable] nvarchar(255) NULL,
    [ptselareafun] nvarchar(255) NULL,
    [ptselcarnet] nvarchar(255) NULL,
    [ptseleccion] nvarchar(255) NULL,
    [ptseledadmax] nvarchar(255) NULL,
    [ptseledadmin] nvarchar(255) NULL,
    [ptselestado] nvarchar(255) NULL,
    [ptselexareafun] nvarchar(255) NULL,
    [ptselexpuesto] nvarchar(255) NULL,
    [ptselexsector] nvarchar(255) NULL,
    [ptselidescribe] int NULL,
    [ptselidescribe1] int NULL,
    [ptselidhabla] int NULL,
    [ptselidhabla1] int NULL,
    [ptselididioma] nvarchar(255) NULL,
    [ptselididioma1] nvarchar(255) NULL,
    [ptselidlee] int NULL,
    [ptselidlee1] int NULL,
    [ptselidtraduce] int NULL,
    [ptselidtraduce1] int NULL,
    [ptselnivelestudios] nvarchar(255) NULL,
    [ptselnivelexpe] nvarchar(255) NULL,
    [ptselpais] nvarchar(255) NULL,
    [ptselpoblacion] nvarchar(255) NULL,
    [ptselprovincia] nvarchar(255) NULL,
    [ptselpuestopri] nvarchar(255) NULL,
    [ptselpuestosec] nvarchar(255) NULL,
    [ptselsector] nvarchar(255) NULL,
    [ptselsexo] nvarchar(255) NULL,
    [ptseltitulo] nvarchar(255) NULL,
    [ptselvehiculopropio] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[presen] (
    [prasociado] nvarchar(255) NULL,
    [prcantidad] nvarchar(255) NULL,
    [prcentro] nvarchar(255) NULL,
    [prconcepto] int NULL,
    [prcontrato] nvarchar(255) NULL,
    [prcpd] nvarchar(255) NULL,
    [prempresa] nvarchar(255) NULL,
    [prfacturada] nvarchar(255) NULL,
    [prfecha] datetime NULL,
    [prnumerofac] nvarchar(255) NULL,
    [prpunteada] nvarchar(255) NULL,
    [prtipo] nvarchar(255) NULL,
    [prtrabajador] nvarchar(255) NULL,
    [prtraspasada] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[produc] (
    [praceptafirmadigital] nvarchar(255) NULL,
    [prempresa] nvarchar(255) NULL,
    [prnombrecompleto] nvarchar(255) NULL,
    [productor] nvarchar(255) NULL,
    [prtelefmovil] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[prorro] (
    [rocentro] nvarchar(255) NULL,
    [rocontrato] nvarchar(255) NULL,
    [roempresa] nvarchar(255) NULL,
    [roffinal] datetime NULL,
    [rofinicio] datetime NULL,
    [ronumpro] int NULL
)
GO

CREATE TABLE [dbo].[prvcursosxtra] (
    [pctaccion] nvarchar(255) NULL,
    [pctcentro] nvarchar(255) NULL,
    [pctcertificadofirmado] nvarchar(255) NULL,
    [pctcontralab] nvarchar(255) NULL,
    [pctempresa] nvarchar(255) NULL,
    [pctnumimagen] nvarchar(255) NULL,
    [pcttienecertificado] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[reldocfol] (
    [rdaccion] int NULL,
    [rdcentro] nvarchar(255) NULL,
    [rdcontador] nvarchar(255) NULL,
    [rdcontrato] int NULL,
    [rddescrip] nvarchar(max) NULL,
    [rdempanex] nvarchar(255) NULL,
    [rdempresa] nvarchar(255) NULL,
    [rdentidad] nvarchar(255) NULL,
    [rdestado] nvarchar(255) NULL,
    [rdfechaestado] datetime NULL,
    [rdiddoc] nvarchar(255) NULL,
    [rdnumdoc] nvarchar(255) NULL,
    [rdsucanex] nvarchar(255) NULL,
    [rdtipodoc] nvarchar(255) NULL,
    [rdtipoentidad] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[remret] (
    [rranyoliq] nvarchar(255) NULL,
    [rrempresa] nvarchar(255) NULL,
    [rrimporte] decimal(18,4) NULL,
    [rrmesliq] nvarchar(255) NULL,
    [rrnumret] nvarchar(255) NULL,
    [rrretjud] nvarchar(255) NULL,
    [rrtrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[retjudtrab] (
    [rttempresa] nvarchar(255) NULL,
    [rttexpediente] nvarchar(255) NULL,
    [rttfechafin] datetime NULL,
    [rttfechaini] datetime NULL,
    [rttimporte] decimal(18,4) NULL,
    [rttnombretitular] nvarchar(255) NULL,
    [rttnumret] nvarchar(255) NULL,
    [rtttrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[riesgolab] (
    [ricodigo] nvarchar(255) NULL,
    [ritexto] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[servcontratos] (
    [scocencli] nvarchar(255) NULL,
    [scocentro] nvarchar(255) NULL,
    [scocliente] nvarchar(255) NULL,
    [scocodigo] nvarchar(255) NULL,
    [scoempresa] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[servlineas] (
    [slicencli] nvarchar(255) NULL,
    [slicentro] nvarchar(255) NULL,
    [slicliente] nvarchar(255) NULL,
    [sliempresa] nvarchar(255) NULL,
    [slifechafinprev] datetime NULL,
    [slifechaini] datetime NULL,
    [slilinea] int NULL,
    [sliobservaciones] nvarchar(max) NULL,
    [sliservcontra] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[servmovtos] (
    [smvcencli] nvarchar(255) NULL,
    [smvcentro] nvarchar(255) NULL,
    [smvcliente] nvarchar(255) NULL,
    [smvconcepto] nvarchar(255) NULL,
    [smvdtofac] decimal(18,4) NULL,
    [smvempresa] nvarchar(255) NULL,
    [smvfacturada] nvarchar(255) NULL,
    [smvfecha] datetime NULL,
    [smvhorasprodttc] decimal(18,4) NULL,
    [smvlinea] nvarchar(255) NULL,
    [smvomitir] nvarchar(255) NULL,
    [smvorigen] nvarchar(255) NULL,
    [smvpordto] decimal(18,4) NULL,
    [smvprecio] decimal(18,4) NULL,
    [smvprefac] nvarchar(255) NULL,
    [smvpuestoconcepto] nvarchar(255) NULL,
    [smvservcontra] nvarchar(255) NULL,
    [smvservlinea] nvarchar(255) NULL,
    [smvtrabajador] int NULL,
    [smvtrabajconcepto] int NULL,
    [smvunidad] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[servpreciosfac] (
    [spfcatepuesto] nvarchar(255) NULL,
    [spfcentro] nvarchar(255) NULL,
    [spfconcfact] nvarchar(255) NULL,
    [spfempresa] int NULL,
    [spflinea] nvarchar(255) NULL,
    [spfservcontra] nvarchar(255) NULL,
    [spfvalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[servpresencias] (
    [sprasociado] nvarchar(255) NULL,
    [sprcantidad] decimal(18,4) NULL,
    [sprcentrocontrato] nvarchar(255) NULL,
    [sprcentroservcontra] nvarchar(255) NULL,
    [sprconcepto] nvarchar(255) NULL,
    [sprcontrato] nvarchar(255) NULL,
    [sprempresa] nvarchar(255) NULL,
    [sprfacturada] nvarchar(255) NULL,
    [sprfecha] datetime NULL,
    [sprlinea] nvarchar(255) NULL,
    [sprlineattc] nvarchar(255) NULL,
    [sprnumerofac] nvarchar(255) NULL,
    [sprpunteada] nvarchar(255) NULL,
    [sprservcontra] nvarchar(255) NULL,
    [sprtipo] nvarchar(255) NULL,
    [sprtrabajador] nvarchar(255) NULL,
    [sprtraspasada] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[supuesto] (
    [sutexto] nvarchar(max) NULL,
    [sutipcon] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[suspension] (
    [suspcentro] nvarchar(255) NULL,
    [suspempresa] nvarchar(255) NULL,
    [susptrabajador] nvarchar(255) NULL,
    [sustipoinactividad] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tabcon] (
    [tccodigo] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tipoco] (
    [tocodigo] nvarchar(255) NULL,
    [tonombre] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[trabajador] (
    [ddomingo] nvarchar(255) NULL,
    [djueves] nvarchar(255) NULL,
    [dlunes] nvarchar(255) NULL,
    [dmartes] nvarchar(255) NULL,
    [dmiercoles] nvarchar(255) NULL,
    [dptocamman] nvarchar(255) NULL,
    [dptocamtar] nvarchar(255) NULL,
    [dptocarta] nvarchar(255) NULL,
    [dptocob] nvarchar(255) NULL,
    [dptoentre] nvarchar(255) NULL,
    [dptofrio] nvarchar(255) NULL,
    [dptolen] nvarchar(255) NULL,
    [dptomar] nvarchar(255) NULL,
    [dptomenu] nvarchar(255) NULL,
    [dptonoble] nvarchar(255) NULL,
    [dptooffice] nvarchar(255) NULL,
    [dptopastel] nvarchar(255) NULL,
    [dptopin] nvarchar(255) NULL,
    [dptoplata] nvarchar(255) NULL,
    [dptosalsa] nvarchar(255) NULL,
    [dsabado] nvarchar(255) NULL,
    [dtodos] nvarchar(255) NULL,
    [dviernes] nvarchar(255) NULL,
    [Entrevista2] nvarchar(255) NULL,
    [expcat] nvarchar(255) NULL,
    [expcole] nvarchar(255) NULL,
    [exphosp] nvarchar(255) NULL,
    [exphotel] nvarchar(255) NULL,
    [expresi] nvarchar(255) NULL,
    [exprest] nvarchar(255) NULL,
    [FECHAE2] datetime NULL,
    [imgbanco] nvarchar(255) NULL,
    [ObservaE2] nvarchar(max) NULL,
    [OKCONDICIONES] nvarchar(255) NULL,
    [pasado] nvarchar(255) NULL,
    [PASADOTTI] nvarchar(255) NULL,
    [preg1] nvarchar(255) NULL,
    [preg10] nvarchar(255) NULL,
    [preg11] nvarchar(255) NULL,
    [preg12] nvarchar(255) NULL,
    [preg2] nvarchar(255) NULL,
    [preg3] nvarchar(255) NULL,
    [preg4] nvarchar(255) NULL,
    [preg5] nvarchar(255) NULL,
    [preg6] nvarchar(255) NULL,
    [preg7] nvarchar(255) NULL,
    [preg8] nvarchar(255) NULL,
    [preg9] nvarchar(255) NULL,
    [QuienE2] nvarchar(255) NULL,
    [traccofertaswebpriv] nvarchar(255) NULL,
    [traceptacionfd] nvarchar(255) NULL,
    [traceptafirmadigital] nvarchar(255) NULL,
    [tractualizairpf] nvarchar(255) NULL,
    [tragencia] nvarchar(255) NULL,
    [tralerta] nvarchar(255) NULL,
    [tralimentos] nvarchar(255) NULL,
    [trapellido1] nvarchar(255) NULL,
    [trapellido2] nvarchar(255) NULL,
    [trareafun] nvarchar(255) NULL,
    [trautor] nvarchar(255) NULL,
    [travisolegal] nvarchar(255) NULL,
    [trbanco] nvarchar(255) NULL,
    [trbloque] nvarchar(255) NULL,
    [trbloqueado] nvarchar(255) NULL,
    [trbloqueolpd] nvarchar(255) NULL,
    [trbonifxprestacion] nvarchar(255) NULL,
    [trbsngjuvenil] nvarchar(255) NULL,
    [trcalidad] nvarchar(255) NULL,
    [trcalle] nvarchar(255) NULL,
    [trcarnetA] nvarchar(255) NULL,
    [trcarnetB] nvarchar(255) NULL,
    [trcarnetBTP] nvarchar(255) NULL,
    [trcarnetC] nvarchar(255) NULL,
    [trcarnetD] nvarchar(255) NULL,
    [trcarnetE] nvarchar(255) NULL,
    [trcarpetanomina] nvarchar(255) NULL,
    [trcedidoinem] nvarchar(255) NULL,
    [trcentro] nvarchar(255) NULL,
    [trceutameli] nvarchar(255) NULL,
    [trcno] nvarchar(255) NULL,
    [trcobraparo] nvarchar(255) NULL,
    [trcodigo] int NULL,
    [trcodpostal] nvarchar(255) NULL,
    [trcolocado] nvarchar(255) NULL,
    [trcuenta] nvarchar(255) NULL,
    [trcurricu] nvarchar(max) NULL,
    [trcursopresencial] nvarchar(255) NULL,
    [trcursopreventor] nvarchar(255) NULL,
    [trdg] nvarchar(255) NULL,
    [trdiscapacidad] nvarchar(255) NULL,
    [trdni] varbinary(max) NULL,
    [trdni2] varbinary(max) NULL,
    [trdnirepre] nvarchar(255) NULL,
    [trdocanexo] nvarchar(255) NULL,
    [tredadrepre] nvarchar(255) NULL,
    [tremail] nvarchar(255) NULL,
    [tremailverificado] nvarchar(255) NULL,
    [trempresa] nvarchar(255) NULL,
    [trempultcontra] nvarchar(255) NULL,
    [trentrevista] nvarchar(255) NULL,
    [trentrevistafecha] datetime NULL,
    [trentrevistainforme] nvarchar(255) NULL,
    [trentrevistapor] nvarchar(255) NULL,
    [trescalera] nvarchar(255) NULL,
    [trestado] nvarchar(255) NULL,
    [trestructura] nvarchar(255) NULL,
    [trestudios] nvarchar(255) NULL,
    [trexclsocial] nvarchar(255) NULL,
    [trexentodesempleoagraria] nvarchar(255) NULL,
    [trfecha] datetime NULL,
    [trfechafinbonifxprestacion] datetime NULL,
    [trfechafinestudios] datetime NULL,
    [trfechafinminus] datetime NULL,
    [trfechafinparo] datetime NULL,
    [trfechafintra] datetime NULL,
    [trfechainiminus] datetime NULL,
    [trfechanac] datetime NULL,
    [trfechareserva] datetime NULL,
    [trfechaultmodif] datetime NULL,
    [trfevalidez] nvarchar(255) NULL,
    [trfijodiscontinuo] nvarchar(255) NULL,
    [trfirmadigitalavanzada] nvarchar(255) NULL,
    [trfirmalopd] nvarchar(255) NULL,
    [trfoto] varbinary(max) NULL,
    [trfotoSS] varbinary(max) NULL,
    [triban] nvarchar(255) NULL,
    [tridepreselec] nvarchar(255) NULL,
    [tridexterno] nvarchar(255) NULL,
    [tridtalentclue] nvarchar(255) NULL,
    [trinforporacion] nvarchar(255) NULL,
    [trirpf] nvarchar(255) NULL,
    [trjcompleta] nvarchar(255) NULL,
    [trjdias] nvarchar(255) NULL,
    [trjfestivos] nvarchar(255) NULL,
    [trjfines] nvarchar(255) NULL,
    [trjimanana] nvarchar(255) NULL,
    [trjinoche] nvarchar(255) NULL,
    [trjitarde] nvarchar(255) NULL,
    [trjpmanana] nvarchar(255) NULL,
    [trjpnoche] nvarchar(255) NULL,
    [trjptarde] nvarchar(255) NULL,
    [trjturno] nvarchar(255) NULL,
    [trkmdes] nvarchar(255) NULL,
    [trllamado] nvarchar(255) NULL,
    [trlugarnacimiento] nvarchar(255) NULL,
    [trmanana] nvarchar(255) NULL,
    [trmujersubrepr] nvarchar(255) NULL,
    [trmunicipio] nvarchar(255) NULL,
    [trnacionalidad] nvarchar(255) NULL,
    [trnif] nvarchar(255) NULL,
    [trnifconyuge] nvarchar(255) NULL,
    [trnivelexpe] nvarchar(255) NULL,
    [trnivformativo] nvarchar(255) NULL,
    [trnoche] nvarchar(255) NULL,
    [trnombre] nvarchar(255) NULL,
    [trnombrecompleto] nvarchar(255) NULL,
    [trnumero] nvarchar(255) NULL,
    [trnumhijos] nvarchar(255) NULL,
    [trnumpermiso] nvarchar(255) NULL,
    [trnumss] nvarchar(255) NULL,
    [trnumtarjeta] nvarchar(255) NULL,
    [trobserva] nvarchar(max) NULL,
    [trobservadecartado] nvarchar(max) NULL,
    [trobservainterna] nvarchar(max) NULL,
    [trobservaweb] nvarchar(max) NULL,
    [trobsminus] nvarchar(255) NULL,
    [troficinemminus] nvarchar(255) NULL,
    [tropcionpuesto] nvarchar(255) NULL,
    [trorigen] nvarchar(255) NULL,
    [trpais] nvarchar(255) NULL,
    [trparado] nvarchar(255) NULL,
    [trpermisocon] nvarchar(255) NULL,
    [trplanta] nvarchar(255) NULL,
    [trplataformaorigen] nvarchar(255) NULL,
    [trpoblacion] nvarchar(255) NULL,
    [trporcendiscap] nvarchar(255) NULL,
    [trporcminus] nvarchar(255) NULL,
    [trportal] nvarchar(255) NULL,
    [trprestdesempleo] nvarchar(255) NULL,
    [trpretensiones] nvarchar(255) NULL,
    [trprovincia] nvarchar(255) NULL,
    [trproxrevmed] nvarchar(255) NULL,
    [trpruebaaptitud] nvarchar(255) NULL,
    [trpruebaperso] nvarchar(255) NULL,
    [trpruebavalora] nvarchar(255) NULL,
    [trpuerta] nvarchar(255) NULL,
    [trpuestopri] nvarchar(255) NULL,
    [trpuestosec] nvarchar(255) NULL,
    [trreferencias] nvarchar(255) NULL,
    [trrepresen] nvarchar(255) NULL,
    [trreservado] nvarchar(255) NULL,
    [trrevisado] nvarchar(255) NULL,
    [trsector] nvarchar(255) NULL,
    [trseleccion] nvarchar(255) NULL,
    [trsexo] nvarchar(255) NULL,
    [trsigla] nvarchar(255) NULL,
    [trsitfam] nvarchar(255) NULL,
    [trsitlaboral] nvarchar(255) NULL,
    [trsitua] nvarchar(255) NULL,
    [trss] nvarchar(255) NULL,
    [trsubvencion] nvarchar(255) NULL,
    [trswift] nvarchar(255) NULL,
    [trtacademico] nvarchar(255) NULL,
    [trtarde] nvarchar(255) NULL,
    [trtarjetanfc] nvarchar(255) NULL,
    [trtelefmovil] nvarchar(255) NULL,
    [trtelefono] nvarchar(255) NULL,
    [trtextocv] nvarchar(max) NULL,
    [trtipoidenconyuge] nvarchar(255) NULL,
    [trtipoident] nvarchar(255) NULL,
    [trtipoidentrepre] nvarchar(255) NULL,
    [trtipominus] nvarchar(255) NULL,
    [trtipovehiculo] nvarchar(255) NULL,
    [trtrabajador] int NULL,
    [trtransferencia] nvarchar(255) NULL,
    [trultimaempresa] nvarchar(255) NULL,
    [trultrevmed] nvarchar(255) NULL,
    [trusuarioreservado] nvarchar(255) NULL,
    [trvehiculopropio] nvarchar(255) NULL,
    [trvencinfmed] nvarchar(255) NULL,
    [ValoracionEstrellas] nvarchar(255) NULL,
    [ValorEstrella2] nvarchar(255) NULL,
    [vesbata] nvarchar(255) NULL,
    [vescambla] nvarchar(255) NULL,
    [vescamneg] nvarchar(255) NULL,
    [veschabla] nvarchar(255) NULL,
    [veschacoci] nvarchar(255) NULL,
    [veschaneg] nvarchar(255) NULL,
    [vesgorcoci] nvarchar(255) NULL,
    [vesguante] nvarchar(255) NULL,
    [vespaj] nvarchar(255) NULL,
    [vespant] nvarchar(255) NULL,
    [vespantcoci] nvarchar(255) NULL,
    [veszap] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[ucentr] (
    [utcategoria] nvarchar(255) NULL,
    [utcencli] nvarchar(255) NULL,
    [utcentro] int NULL,
    [utcliente] nvarchar(255) NULL,
    [utconcfact] nvarchar(255) NULL,
    [utempresa] int NULL,
    [utffinal] datetime NULL,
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

CREATE TABLE [dbo].[ucontra] (
    [uocentro] int NULL,
    [uocontrato] nvarchar(255) NULL,
    [uoempresa] int NULL,
    [uoffinal] datetime NULL,
    [uofinicio] datetime NULL,
    [uoimplab] nvarchar(255) NULL,
    [uopropio] nvarchar(255) NULL,
    [uounitario] decimal(18,4) NULL,
    [uovalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[uconve] (
    [uccategoria] nvarchar(255) NULL,
    [ucconcfact] nvarchar(255) NULL,
    [ucconvenio] int NULL,
    [ucffinal] datetime NULL,
    [ucfinicio] datetime NULL,
    [ucimpcpd] nvarchar(255) NULL,
    [ucimplab] nvarchar(255) NULL,
    [ucopcoferta] nvarchar(255) NULL,
    [ucporinc] decimal(18,4) NULL,
    [ucporindemn] decimal(18,4) NULL,
    [uctiposal] nvarchar(255) NULL,
    [ucunitario] decimal(18,4) NULL,
    [ucvalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[ucpd] (
    [ucpdcentro] nvarchar(255) NULL,
    [ucpdcodigo] nvarchar(255) NULL,
    [ucpdempresa] nvarchar(255) NULL,
    [ucpdunitario] decimal(18,4) NULL,
    [ucpdvalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[vacaciones] (
    [vacentro] nvarchar(255) NULL,
    [vacontrato] nvarchar(255) NULL,
    [vadiascomputables] int NULL,
    [vaejercicio] nvarchar(255) NULL,
    [vaempresa] nvarchar(255) NULL,
    [vafechafin] datetime NULL,
    [vafechainicio] datetime NULL,
    [vatrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[valuni] (
    [vucodigo] int NULL,
    [vunombre] nvarchar(255) NULL,
    [vutipo] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[varilt] (
    [vicentro] int NULL,
    [vicontrato] nvarchar(255) NULL,
    [viempresa] nvarchar(255) NULL,
    [viffinal] datetime NULL,
    [vifinicio] datetime NULL,
    [viobs] nvarchar(max) NULL,
    [vitipoco] nvarchar(255) NULL,
    [vitrabajador] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[varvar] (
    [vvcentro] nvarchar(255) NULL,
    [vvcodigo] int NULL,
    [vvcontrato] nvarchar(255) NULL,
    [vvempresa] nvarchar(255) NULL,
    [vvfecha] datetime NULL,
    [vvtipo] nvarchar(255) NULL,
    [vvtrabajador] nvarchar(255) NULL,
    [vvvalor] decimal(18,4) NULL
)
GO

CREATE TABLE [dbo].[wnivelexpe] (
    [nexdescri] nvarchar(255) NULL,
    [nexid] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[wpuestos] (
    [pudescri] nvarchar(255) NULL,
    [puid] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[wsectores] (
    [sedescri] nvarchar(255) NULL,
    [seid] nvarchar(255) NULL
)
GO
