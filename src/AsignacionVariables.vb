' Values shared by the screens of the program: each is set in one screen (or at sign-in) and
' read in others, unqualified or as AsignacionVariables.X / va.X.
Public Module AsignacionVariables

    ' Connection strings, database mode (ModoSG/ModoSG2, switched in CambiarBBDD) and program-wide settings
    Public CadenaConexionPrivavia As String = ""
    ''' <summary>
    ''' Each field here exists once for the whole process, with no locking. A value written by one
    ''' screen stays until the next write, so a reader sees whatever the last screen left, even if
    ''' it came from an earlier record.
    ''' </summary>
    Public CadenaConexionPrivaviaH As String = ""
    Public CadenaConexionSYDANIA As String = ""
    Public DatosSMS As String = ""
    ''' <summary>
    ''' ModoSG starts as "001" rather than empty, so code that reads it before CambiarBBDD runs
    ''' already gets that mode.
    ''' </summary>
    Public ModoSG As String = "001"
    Public ModoSG2 As String = ""
    Public VERSIONsgt As String = ""
    Public VarBBDD As String = ""
    Public rutacapIP As String = ""
    Public CadenaConexionSMS As String = ""
    Public TipoConexion As String = ""
    Public rutaCompartida As String = ""

    ' Signed-in user and the company/centre chosen at the menu
    Public CierreChat As Integer = 0
    Public Dpto As String = ""
    Public EMPRESA As String = ""
    Public IDDPTO As String = ""
    ''' <summary>
    ''' The un-assign handler of AsignarCursos writes IDEmpleado into TRAZAS as TRZIDEMPLEADO, so it
    ''' must hold the signed-in employee before courses are removed.
    ''' </summary>
    Public IDEmpleado As String = ""
    Public NOMBREACCESO As String = ""
    Public VarAcceso As String = ""
    Public VarGrado As Integer = 0
    Public VarIDDPTO As String = ""
    Public VarIDDPTOUsuario As String = ""
    ''' <summary>
    ''' emp is an Object that starts as the String "". Under late binding its runtime type is
    ''' whatever was last assigned, and comparisons or conversions work on that type.
    ''' </summary>
    Public emp As Object = ""
    Public v2iddpto As String = ""
    Public valorCentro As String = ""
    Public valorEmpresa As String = ""
    Public varAutorizado As String = ""
    Public CorreoUsuario As String = ""
    Public valorpass As String = ""
    Public laspendientes As Integer = 0

    ' Filters and SQL fragments handed between screens
    Public Cadena1 As String = ""
    Public CadenaOrden As String = ""
    Public CadenaSublientes As String = ""
    Public FECHAMAIL As String = ""
    Public FECHAMAIL2 As String = ""
    ''' <summary>
    ''' FechaCopContFIN and FechaCopContINI have no initializer, so until a screen sets them they
    ''' hold Date.MinValue, not an empty value. FiltroAdminData1 and FiltroAdminData2 below behave
    ''' the same way.
    ''' </summary>
    Public FechaCopContFIN As Date
    Public FechaCopContINI As Date
    Public FiltroAdminCli As String = ""
    Public FiltroAdminData1 As Date
    Public FiltroAdminData2 As Date
    Public FiltroAdminIdCli As String = ""
    Public FiltroAdminSYDANIA As String = ""
    Public USUARIOTXT As String = ""
    Public USUARIOTXT2 As String = ""
    Public cADENAsiNcATE As String = ""
    Public cadenaUbicaciones As String = ""
    Public FiltroAdminCat As String = ""
    Public FiltroAdminNom As String = ""

    ' Values of DatosContrato (suffix DC)
    Public CATDC As String = ""
    ''' <summary>
    ''' Each suffix group is a separate set of fields. Assigning CliDC changes neither Cli nor
    ''' CLIVPE, so a screen must read the suffix its writer used.
    ''' </summary>
    Public CATEDC As String = ""
    Public CLIE2DC As String = ""
    Public Cli2DC As String = ""
    Public CliDC As String = ""
    Public CliEDC As String = ""
    Public ContratoDC As String = ""
    Public FechainicioDC As String = ""
    Public FechainicioDC2 As String = ""
    Public NEXODC As String = ""
    Public ResIDPadreDC As String = ""
    Public ResTrabajadorDC As String = ""
    Public ResTrabajadorTTIDC As String = ""
    Public VarContraServDC As String = ""
    Public VarLineaDC As String = ""
    Public valorCentroDC As String = ""
    Public valorEmpresaDC As String = ""

    ' Values of VerPeticionesETT (suffix VPE)
    Public CLI2VPE As String = ""
    Public CLIVPE As String = ""
    Public NEXOVPE As String = ""
    Public ResIDVPE As String = ""
    Public ResTipoContratoVPE As String = ""
    Public ResTrabajadorTTIVPE As String = ""
    Public ResTrabajadorVPE As String = ""
    Public RessubclienteVPE As String = ""
    Public valorCentroVPE As String = ""
    Public valorEmpresaVPE As String = ""
    Public CATVPE As String = ""
    Public CLIEVPE As String = ""

    ' Values of VerPeticionesPisos and PresenciasPisos (suffix VPP/PP)
    Public CLIVPP As String = ""
    Public valorCentroVPP As String = ""
    Public valorEmpresaVPP As String = ""
    Public CLI2VPP As String = ""
    Public NEXOVPP As String = ""
    Public ResIDPadrePP As String = ""
    Public ResIDVPP As String = ""
    Public ResTipoContratoVPP As String = ""
    Public ResTrabajadorTTIVPP As String = ""
    Public ResTrabajadorVPP As String = ""
    Public VarConciliadoVPP As String = ""

    ' Values of NuevaPeticion (suffix NP)
    Public CliNP As String = ""
    Public ValorEmpresaNP As String = ""
    Public valorCentroNP As String = ""
    Public ResTipoContratoNP As String = ""
    Public ResTrabajadorNP As String = ""
    Public ResTrabajadorTTINP As String = ""

    ' Request (peticion) picked in a grid and handed to the detail screens
    Public CAT As String = ""
    Public CATE As String = ""
    Public CLI2 As String = ""
    Public CLIE2 As String = ""
    ''' <summary>
    ''' These Double fields convert a String assigned under late binding with the current culture's
    ''' decimal separator.
    ''' </summary>
    Public CONTAA As Double = 0
    Public CONTAA2 As Double = 0
    Public CONTAA3 As Double = 0
    Public CONTAA4 As Double = 0
    Public CONTAA5 As Double = 0
    Public CONTROLPARTE As String = ""
    Public COntratoReal As Double = 0
    Public Can As Integer = 0
    Public Cli As String = ""
    Public CliE As String = ""
    Public ClienteRes As String = ""
    Public Contabilizada As String = ""
    Public DNI As String = ""
    Public DiasSemanal As Integer = 0
    Public ESTADO As String = ""
    Public FORMAPEDIDO As String = ""
    ''' <summary>
    ''' HorasContrato starts at "0" rather than "", so CDbl on it gives 0 before any screen sets it.
    ''' CDbl("") would throw InvalidCastException.
    ''' </summary>
    Public HorasContrato As String = "0"
    Public HorasDia As Double = 0
    Public HorasDia2 As String = ""
    Public IDPEDAL As String = ""
    Public IDRatio As String = ""
    Public IDRatio2 As String = ""
    Public NEXO As String = ""
    Public NumSS As String = ""
    Public Observa As String = ""
    Public ObservaDescuento As String = ""
    Public POSICION As Integer = 0
    Public PedidoPor As String = ""
    Public ResCONF As String = ""
    Public ResGrupo As String = ""
    Public ResID As String = ""
    Public ResIDPadre As String = ""
    Public ResIdTraPeticion As String = ""
    Public ResSalon As String = ""
    Public ResTipoContrato As String = ""
    Public ResTraPeticion As String = ""
    Public ResTrabajador As String = ""
    Public ResTrabajadorSYDANIA As String = ""
    Public Rescategoria As String = ""
    Public Rescliente As String = ""
    ''' <summary>
    ''' Resfechafin and Resfechaini are Object and start as the String "". They hold either that
    ''' String or whatever a screen assigned, such as a Date, so code that formats or compares them
    ''' must cope with both.
    ''' </summary>
    Public Resfechafin As Object = ""
    Public Resfechaini As Object = ""
    Public Reshorafin As String = ""
    Public Reshorafin2 As String = ""
    Public Reshoraini As String = ""
    Public Resobservaciones As String = ""
    Public Ressubcliente As String = ""
    Public TELEFONO As String = ""
    Public TIPONOC As String = ""
    Public TRABAJADOR As String = ""
    Public TextoNO As String = ""
    Public Turnos As String = ""
    Public VarAntiguedad As String = ""
    Public VarConciliado As String = ""
    Public VarContraServ As String = ""
    Public VarDeVuelta As Integer = 0
    Public VarHabitaoHoras As String = ""
    Public VarIDMULTIPLE As String = ""
    Public VarLinea As String = ""
    Public VarProyecto As String = ""
    Public VarRatioCartel As String = ""
    Public VarRatioCartel2 As String = ""
    Public VarTelefMovil As String = ""
    Public VarZona As String = ""
    Public Varzonafax As String = ""
    Public categoRes As String = ""
    Public contar As Integer = 0
    Public contrato As String = ""
    Public contratomp As String = ""
    Public cpd As Object = ""
    Public cpdmp As String = ""
    Public parteOK As String = ""
    Public residcategoria As String = ""
    Public residsubcliente As String = ""
    ''' <summary>
    ''' valor3 has no initializer, so it starts at 0, which is none of the named MsgBoxResult values
    ''' (Ok is 1, Yes 6, No 7). A test such as valor3 = MsgBoxResult.Yes is False until a dialog
    ''' result is stored.
    ''' </summary>
    Public valor3 As MsgBoxResult
    Public ResTipoContrato2 As String = ""
    Public VarOKEntrada As String = ""

    ' Monthly assignment, presences without contract and worker selection
    Public CatTraMensual As String = ""
    Public CatTraMensual2 As String = ""
    Public CliTraMensual As String = ""
    Public CliTraMensual2 As String = ""
    Public CodigoSYDANIA As String = ""
    Public HoraNuevPet As Integer = 0
    Public MiRuta1 As String = ""
    Public SelecTipoContrato As String = ""
    Public SubCliTraMensual As String = ""
    Public SubTraMensual As String = ""
    Public TTIALD As String = ""
    Public TTIETT As String = ""
    Public VarNumOrden As String = ""
    Public Varcodigonum As String = ""
    Public VatIDPC As String = ""
    Public cuentalasfechas As Integer = 0
    Public ffinTraMensual As Object = ""
    Public finiTraMensual As Object = ""
    ' One slot per selected row or day (0 to 1000)
    Public lasfechaspc(1000) As String
    ''' <summary>
    ''' Writing index 1001 throws IndexOutOfRangeException. Unset slots are Nothing, not "". Nothing
    ''' here clears the arrays, so slots from an earlier selection keep their values until
    ''' overwritten.
    ''' </summary>
    Public lashoras(1000) As String
    Public stcodigoNFC As String = ""
    Public stfechainicio As String = ""
    Public stidcliente As String = ""
    ''' <summary>
    ''' varnomtraID and varnomtraNom are paired only by using the same index in both; nothing here
    ''' keeps them in step.
    ''' </summary>
    Public varnomtraID(1000) As String
    Public varnomtraNom(1000) As String
    Public valorCentroPS As String = ""
    Public valorEmpresaPS As String = ""
    Public NomSelecPSC As String = ""
    Public IDSelecPSC As String = ""
    Public NomTraPC As String = ""
    Public SYDANIATraPC As String = ""
    Public TTIOUT As String = ""
    Public IDAgendaCitas As Integer = 0
    Public stfechafin As String = ""
    Public stiddpto As String = ""
    Public stidsubcliente As String = ""
    Public tcdnisus As String = ""
    Public tcmotivosus As String = ""
    Public tcnomsus As String = ""
    Public tcsssus As String = ""

    ' Stock and uniforms (AsignarStock)
    Public skcentro As String = ""
    Public skempresa As String = ""
    Public skempresaTra As String = ""
    Public skidcliente As String = ""
    Public skidtrabador As String = ""
    Public sktrabador As String = ""

    ' Roster (CrearCuadranteLibre, gridlibre): month and year start at this month, as
    ' VerPeticionesPisos' Turnos sets them, so the menu opens gridlibre on it
    Public ppturañoc As String = Format(Now, "yyyy")
    Public ppturcentc As String = ""
    Public ppturclic As String = ""
    Public ppturempc As String = ""
    ''' <summary>
    ''' Format pads the month to two digits, so March gives "03", and "yyyy" gives four digits. Both
    ''' are evaluated once per run, so a session left open past a month end keeps the earlier month
    ''' until a screen assigns them.
    ''' </summary>
    Public ppturmesc As String = Format(Now, "MM")
    Public ppturnomclic As String = ""

    ' Imported orders (ImortarPedido, EspecialHK)
    Public NOVOCANTIDAD As Integer = 0
    Public NOVODIMENSION As String = ""
    Public NOVOENTRADA As String = ""
    Public NOVOENTRADA2 As String = ""
    Public NOVOESTIMADAS As String = ""
    Public NOVOESTIMADAS2 As Double = 0
    Public NOVOEVENTO As String = ""
    Public NOVOFACTURAR As String = ""
    Public NOVOFUNCIONES As String = ""
    Public NOVOSALIDA As String = ""
    Public NOVOSALON As String = ""
    Public NOVOSERVICIO As String = ""
    ''' <summary>
    ''' NOVOFECHA has no initializer, so unlike the other Object fields it starts as Nothing rather
    ''' than "".
    ''' </summary>
    Public NOVOFECHA As Object

    ' PDF documents and signatures
    Public FECHADL As String = ""
    Public NoNONotrabajador As String = ""
    Public NumDocPdfPH As String = ""
    Public PDFCIF As String = ""
    Public PDFCliente As String = ""
    Public PDFClienteF As String = ""
    Public PDFControlenvio As String = ""
    Public PDFEmpresa As String = ""
    Public PDFIDDPTOF As String = ""
    Public PDFPorra As String = ""
    Public PDFSUbcliente As String = ""
    Public PDFSUbclienteF As String = ""
    Public PDFnumenvioF As Integer = 0
    Public PorraDoc As String = ""
    Public TotalPaginas As Integer = 0
    Public contapag As Integer = 0
    Public letraE As String = ""
    ''' <summary>
    ''' quelogousar starts as the text "0", not "", so a string comparison with "0" is true before
    ''' any screen sets it.
    ''' </summary>
    Public quelogousar As String = "0"
    Public tituloDL As String = ""
    Public valorEmpresaVCOn As String = ""
    Public valoremprVFPDF As String = ""
    Public valorCentroDL As String = ""

    ' Courses, candidates and diplomas
    Public CodigoCandidato As String = ""
    ''' <summary>
    ''' DescuentoCurso and PrecioCurso are Integer, so a fractional amount assigned under implicit
    ''' conversion is rounded half to even: 12.5 becomes 12 and 13.5 becomes 14.
    ''' </summary>
    Public DescuentoCurso As Integer = 0
    Public HorasCurso As String = ""
    Public IDCurso As String = ""
    Public NifTrabCu As String = ""
    Public NomCandidato As String = ""
    Public NomTrabCu As String = ""
    Public PrecioCurso As Integer = 0
    Public TEXTO1 As String = ""
    Public TEXTO2 As String = ""
    Public TEXTO3 As String = ""
    Public datolistcur1 As String = ""
    Public datolistcur10 As String = ""
    Public datolistcur11 As String = ""
    Public datolistcur2 As String = ""
    Public datolistcur3 As String = ""
    Public datolistcur4 As String = ""
    Public datolistcur5 As String = ""
    Public datolistcur6 As String = ""
    Public datolistcur7 As String = ""
    Public datolistcur8 As String = ""
    Public datolistcur9 As String = ""
    Public fechaLarga As String = ""
    Public idprof As String = ""
    Public CentroEntCurso As String = ""
    Public NombreCurso As String = ""

    ' Conciliation questions (Preguntas)
    Public pregFECHACONCI As String = ""
    Public pregcen As String = ""
    Public pregcli As String = ""
    Public pregemp As String = ""

    ' Other values handed from one screen to another
    Public Fichero As String = ""
    Public VarEmpresa As String = ""
    Public VerBuscarPT As Integer = 0
    Public CheckPrev As Integer = 0
    Public CantiDataPC As Integer = 0
    Public valorEmpresaR As String = ""
    Public PDFClienteR As String = ""
    Public PDFSUbclienteR As String = ""
    Public PDFEmpresar As String = ""
    Public PDFCIFr As String = ""
    Public ElValorEmpresa As String = ""
    Public IDParaImagenAg2 As String = ""
    Public NombreTrabIncid As String = ""
    Public VarServicioOEtt As String = ""
    Public tEXcOP As String = ""
    Public tEXcOPTexto As String = ""
    Public varidstatus As String = ""
    Public visor As String = ""
    Public IDParaImagenAg As String = ""

    ''' <summary>
    ''' Writes a trace row in TRAZAS (type, action, text, date, employee, worker, candidate or request,
    ''' company and centre), as the screens that insert into TRAZAS themselves do.
    ''' </summary>
    Public Sub GuardaTraza(Tipo, TipoAccion, Observacion, Fecha, IdEmpleado, IdTrabajador, IdCandidato, Otro, Empresa, Centro)
        ' CadenaConexionPrivavia is read at the moment of the call, so it must already hold the
        ' connection string set at sign-in. The Using block disposes the connection on every exit,
        ' including after the Catch.
        Using conexion As New System.Data.SqlClient.SqlConnection(CadenaConexionPrivavia)
            ' Every value reaches SQL Server as a parameter, so quotes in Observacion cannot alter
            ' the statement.
            Dim comando As New System.Data.SqlClient.SqlCommand("INSERT INTO PRIVAVIA.dbo.TRAZAS (TRZTIPO,TRZTIPOACCION,TRZOBSERVACION,TRZFECHA,TRZIDEMPLEADO,TRZIDTRABAJADOR,TRZIDCANDIDATO,TRZEMPRESA,TRZCENTRO) 
                VALUES(@tipo,@accion,@observacion,@fecha,@empleado,@trabajador,@candidato,@empresa,@centro)", conexion)
            ' CStr turns Nothing into "" but throws InvalidCastException on DBNull.Value. These
            ' conversions run before the Try, so that exception goes to the caller instead of the
            ' message box.
            comando.Parameters.AddWithValue("@tipo", CStr(Tipo))
            ' AddWithValue infers nvarchar from each String, so every column receives text. Any
            ' conversion to a column's own type happens on the server, and a failure there is
            ' caught below.
            comando.Parameters.AddWithValue("@accion", CStr(TipoAccion))
            comando.Parameters.AddWithValue("@observacion", CStr(Observacion))
            ' Fecha is sent as its CStr text, so a Date argument arrives in the current culture's
            ' date and time format rather than as a typed date.
            comando.Parameters.AddWithValue("@fecha", CStr(Fecha))
            comando.Parameters.AddWithValue("@empleado", CStr(IdEmpleado))
            comando.Parameters.AddWithValue("@trabajador", CStr(IdTrabajador))
            comando.Parameters.AddWithValue("@candidato", CStr(IdCandidato))
            ' Convert.ToString returns "" for both Nothing and DBNull.Value. Empresa and Centro,
            ' unlike the other arguments, therefore accept a null read straight from a DataRow.
            comando.Parameters.AddWithValue("@empresa", Convert.ToString(Empresa))
            comando.Parameters.AddWithValue("@centro", Convert.ToString(Centro))
            Try
                ' Only Open and ExecuteNonQuery sit inside the Try, so a connection or SQL failure
                ' shows the message and returns normally. The caller cannot tell that no row was
                ' written.
                conexion.Open()
                comando.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("No se ha podido meter la traza" & vbLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End Using
    End Sub

End Module
