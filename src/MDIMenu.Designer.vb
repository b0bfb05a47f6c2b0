Partial Class MDIMenu
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIMenu))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel32 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.nhTool = New System.Windows.Forms.ToolStripStatusLabel()
        Me.nhTool1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel35 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ppTool = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ppTool1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel29 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.adTool = New System.Windows.Forms.ToolStripStatusLabel()
        Me.adTool1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel22 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabeledu = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabeleduc = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel21 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel34 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatushoreca = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel37 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel23 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel24 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel25 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel15 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel16 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel26 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel17 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel18 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel27 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel28 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel30 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CantNotasDpto = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel31 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel13 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel14 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel19 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel20 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel33 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSConexion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewsc = New System.Windows.Forms.DataGridView()
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.FlowLayoutbotones = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelContenedor = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.RestauraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearMailParaElClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DallarenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NORVIVIAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadranteETTToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestionResponsablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevaUbicacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevaSolicitudToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeticionesClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearPeticionesClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistorialPeticionesClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresenciasSinContratoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepciónPeticionesDelClienteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrabajadoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarLibresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HorasTrabajadasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HorasRestantesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónPeticionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónDiaponibilidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutsourcingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConciliaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadrantesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPorTrabajadoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlRatiosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadranteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadranteAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónCorreosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónUsuarosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevaPeticionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresenciasSinCubrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerPeticionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeticionesDeLosClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeyendaExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UniformesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsignarUniformeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlEntregasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtrasosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandidatosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlCursosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiasCotizadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrabajadorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiasTrabajadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisponibilidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvioDocumentoLibreToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendienteDeFirmaOtrosDocumentosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendientesFirmaConContratoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerDocumentosEnviadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvíoBajaVoluntariaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónComentríosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónSEPEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarTrabajadorEnSYDANIAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrabajadoresDeBajaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Coordinador20ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurarClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlumnosDeCursosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdministraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CerrarSolicitudesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CobrarUniformesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContratosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PedalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InactividadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesObligadosFirmaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmbargosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DoblarHorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadrantesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ETTToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorHorasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ERTEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FicherosTC2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónParcialidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MandarRespuestraSEPEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiferenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartesMovilidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProcedimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PunteoHorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendientesDeCerrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ETTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PunteoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PunteoEspecial1995204022681000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PunteoETTDeOUTComidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutsourcingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PunteoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PunteoFacturaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPartesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OSLorleniaCastillaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoporteTrabajadorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlAntToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlDisponibilidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlUniformesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlAtrasosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlAnticiposNYXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlTotalTrabajadorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioContratoEnSGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvioDeNominasAShercontrolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreguntasToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreguntasToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RespuestasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoTrabajadoresPorMesesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuiditoriasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgendaV2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarTrabajadoresConFiltroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlTabletsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncidenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MantenimitentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerUniformesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AñadirInactividadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AñadirAnexoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlUsuariosToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesarolloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartesLorleniaCastillaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendientesCerrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeerPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SqlbancosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiltrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnviarRechazoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeticionesFDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiltrosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrabajadoresFotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreguntasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadrantelibreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvenioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtrasosPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlCursoPrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasandoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AñadirInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheklistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarChecklistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerChecklistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MandarSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresupuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartirPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComercialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaseClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevaEntradaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SGMToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlEntradasYSalidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlUsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlUsuariosSGMEmpresasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónPartesGSHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaestroToolStripMenuI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambiarBBDDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlContratosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlCoordinadoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlComentríosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlCumpleañosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlDiferenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlExcepcionesFirmaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlFaltaEnSYDANIAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlFirmaConImagenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlFestivosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlHorasDoblesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlDeModificacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlNocturnidadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlNotasDPTOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPlantillasDocLibreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPrendasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPreguntasToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreguntasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RespuestasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPresenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresenciasPorMesesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresenciasPorAñosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComparativaPorAñosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlTelefonosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsignarTelefonoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlUsuariosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiasCotizadosDesdeHastaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcepcionesPRLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FuncionesPorCategoríaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarHorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitarPrimasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RevisiónConceptosNóminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubirPreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NóminasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnirTramosDeSiltraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropagarUnitariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EDUCAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoCursoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestionarCursoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlTablasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlProfesoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPromocionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlTipoCursoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandidatosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrabajadoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerPeticionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadranteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevasPeticionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NataliaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RRHHToolStripMenuIregistro = New System.Windows.Forms.ToolStripMenuItem()
        Me.PRLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AñadirCursoTrabajadorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlCursosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlEntregasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AñadirAlAlmacénToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlUniformesEntregadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuadranteCursosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnviarDocumentoWordToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearDiplomasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MelmeniaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaltaEnSYDANIAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropagarUnitariosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurarDescansosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsignarCursosPorCategoríaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeticionesUsuarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConciliaciónYStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevaPeticionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeticionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlConciliacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlPorTrabajadoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlRatiosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBoxBusMenu = New System.Windows.Forms.TextBox()
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.StatusStrip.SuspendLayout()
        CType(Me.DataGridViewsc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelContenedor.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(27, Byte), Integer))
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel32, Me.nhTool, Me.nhTool1, Me.ToolStripStatusLabel35, Me.ppTool, Me.ppTool1, Me.ToolStripStatusLabel29, Me.adTool, Me.adTool1, Me.ToolStripStatusLabel22, Me.ToolStripStatusLabeledu, Me.ToolStripStatusLabeleduc, Me.ToolStripStatusLabel21, Me.ToolStripStatusLabel34, Me.ToolStripStatushoreca, Me.ToolStripStatusLabel37, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.ToolStripStatusLabel23, Me.ToolStripStatusLabel9, Me.ToolStripStatusLabel10, Me.ToolStripStatusLabel24, Me.ToolStripStatusLabel11, Me.ToolStripStatusLabel12, Me.ToolStripStatusLabel25, Me.ToolStripStatusLabel15, Me.ToolStripStatusLabel16, Me.ToolStripStatusLabel26, Me.ToolStripStatusLabel17, Me.ToolStripStatusLabel18, Me.ToolStripStatusLabel27, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel28, Me.ToolStripStatusLabel30, Me.CantNotasDpto, Me.ToolStripStatusLabel31, Me.ToolStripStatusLabel13, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel14, Me.ToolStripStatusLabel19, Me.ToolStripUsuario, Me.ToolStripProgressBar1, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel20, Me.ToolStripStatusLabel33, Me.TSConexion})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 7)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1713, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(20, 17)
        Me.ToolStripStatusLabel4.Text = "ET"
        Me.ToolStripStatusLabel4.Visible = False
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel5.Text = "0"
        Me.ToolStripStatusLabel5.Visible = False
        '
        'ToolStripStatusLabel32
        '
        Me.ToolStripStatusLabel32.Name = "ToolStripStatusLabel32"
        Me.ToolStripStatusLabel32.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel32.Text = " - "
        '
        'nhTool
        '
        Me.nhTool.Name = "nhTool"
        Me.nhTool.Size = New System.Drawing.Size(24, 17)
        Me.nhTool.Text = "OU"
        Me.nhTool.Visible = False
        '
        'nhTool1
        '
        Me.nhTool1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nhTool1.ForeColor = System.Drawing.Color.Firebrick
        Me.nhTool1.Name = "nhTool1"
        Me.nhTool1.Size = New System.Drawing.Size(15, 17)
        Me.nhTool1.Text = "0"
        Me.nhTool1.Visible = False
        '
        'ToolStripStatusLabel35
        '
        Me.ToolStripStatusLabel35.Name = "ToolStripStatusLabel35"
        Me.ToolStripStatusLabel35.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel35.Text = " - "
        '
        'ppTool
        '
        Me.ppTool.Name = "ppTool"
        Me.ppTool.Size = New System.Drawing.Size(21, 17)
        Me.ppTool.Text = "AL"
        Me.ppTool.Visible = False
        '
        'ppTool1
        '
        Me.ppTool1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ppTool1.ForeColor = System.Drawing.Color.Firebrick
        Me.ppTool1.Name = "ppTool1"
        Me.ppTool1.Size = New System.Drawing.Size(15, 17)
        Me.ppTool1.Text = "0"
        Me.ppTool1.Visible = False
        '
        'ToolStripStatusLabel29
        '
        Me.ToolStripStatusLabel29.Name = "ToolStripStatusLabel29"
        Me.ToolStripStatusLabel29.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel29.Text = " - "
        '
        'adTool
        '
        Me.adTool.Name = "adTool"
        Me.adTool.Size = New System.Drawing.Size(17, 17)
        Me.adTool.Text = "RI"
        Me.adTool.Visible = False
        '
        'adTool1
        '
        Me.adTool1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.adTool1.ForeColor = System.Drawing.Color.Firebrick
        Me.adTool1.Name = "adTool1"
        Me.adTool1.Size = New System.Drawing.Size(15, 17)
        Me.adTool1.Text = "0"
        Me.adTool1.Visible = False
        '
        'ToolStripStatusLabel22
        '
        Me.ToolStripStatusLabel22.Name = "ToolStripStatusLabel22"
        Me.ToolStripStatusLabel22.Size = New System.Drawing.Size(12, 17)
        Me.ToolStripStatusLabel22.Text = "-"
        '
        'ToolStripStatusLabeledu
        '
        Me.ToolStripStatusLabeledu.Name = "ToolStripStatusLabeledu"
        Me.ToolStripStatusLabeledu.Size = New System.Drawing.Size(21, 17)
        Me.ToolStripStatusLabeledu.Text = "ED"
        Me.ToolStripStatusLabeledu.Visible = False
        '
        'ToolStripStatusLabeleduc
        '
        Me.ToolStripStatusLabeleduc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabeleduc.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabeleduc.Name = "ToolStripStatusLabeleduc"
        Me.ToolStripStatusLabeleduc.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabeleduc.Text = "0"
        Me.ToolStripStatusLabeleduc.Visible = False
        '
        'ToolStripStatusLabel21
        '
        Me.ToolStripStatusLabel21.Name = "ToolStripStatusLabel21"
        Me.ToolStripStatusLabel21.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel21.Text = "- "
        '
        'ToolStripStatusLabel34
        '
        Me.ToolStripStatusLabel34.Name = "ToolStripStatusLabel34"
        Me.ToolStripStatusLabel34.Size = New System.Drawing.Size(25, 17)
        Me.ToolStripStatusLabel34.Text = "HO"
        Me.ToolStripStatusLabel34.Visible = False
        '
        'ToolStripStatushoreca
        '
        Me.ToolStripStatushoreca.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatushoreca.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatushoreca.Name = "ToolStripStatushoreca"
        Me.ToolStripStatushoreca.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatushoreca.Text = "0"
        Me.ToolStripStatushoreca.Visible = False
        '
        'ToolStripStatusLabel37
        '
        Me.ToolStripStatusLabel37.Name = "ToolStripStatusLabel37"
        Me.ToolStripStatusLabel37.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel37.Text = "- "
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(32, 17)
        Me.ToolStripStatusLabel7.Text = "Mod"
        Me.ToolStripStatusLabel7.Visible = False
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel8.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel8.Text = "0"
        Me.ToolStripStatusLabel8.Visible = False
        '
        'ToolStripStatusLabel23
        '
        Me.ToolStripStatusLabel23.Name = "ToolStripStatusLabel23"
        Me.ToolStripStatusLabel23.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel23.Text = " - "
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(28, 17)
        Me.ToolStripStatusLabel9.Text = "Can"
        Me.ToolStripStatusLabel9.Visible = False
        '
        'ToolStripStatusLabel10
        '
        Me.ToolStripStatusLabel10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel10.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabel10.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel10.Text = "0"
        Me.ToolStripStatusLabel10.Visible = False
        '
        'ToolStripStatusLabel24
        '
        Me.ToolStripStatusLabel24.Name = "ToolStripStatusLabel24"
        Me.ToolStripStatusLabel24.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel24.Text = " - "
        '
        'ToolStripStatusLabel11
        '
        Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
        Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(26, 17)
        Me.ToolStripStatusLabel11.Text = "Ant"
        '
        'ToolStripStatusLabel12
        '
        Me.ToolStripStatusLabel12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel12.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
        Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel12.Text = "0"
        '
        'ToolStripStatusLabel25
        '
        Me.ToolStripStatusLabel25.Name = "ToolStripStatusLabel25"
        Me.ToolStripStatusLabel25.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel25.Text = " - "
        '
        'ToolStripStatusLabel15
        '
        Me.ToolStripStatusLabel15.Name = "ToolStripStatusLabel15"
        Me.ToolStripStatusLabel15.Size = New System.Drawing.Size(44, 17)
        Me.ToolStripStatusLabel15.Text = "Pet. Cli"
        '
        'ToolStripStatusLabel16
        '
        Me.ToolStripStatusLabel16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel16.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel16.Name = "ToolStripStatusLabel16"
        Me.ToolStripStatusLabel16.Size = New System.Drawing.Size(14, 17)
        Me.ToolStripStatusLabel16.Text = "0"
        '
        'ToolStripStatusLabel26
        '
        Me.ToolStripStatusLabel26.Name = "ToolStripStatusLabel26"
        Me.ToolStripStatusLabel26.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel26.Text = " - "
        '
        'ToolStripStatusLabel17
        '
        Me.ToolStripStatusLabel17.Name = "ToolStripStatusLabel17"
        Me.ToolStripStatusLabel17.Size = New System.Drawing.Size(47, 17)
        Me.ToolStripStatusLabel17.Text = "Usuario"
        '
        'ToolStripStatusLabel18
        '
        Me.ToolStripStatusLabel18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel18.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel18.Name = "ToolStripStatusLabel18"
        Me.ToolStripStatusLabel18.Size = New System.Drawing.Size(14, 17)
        Me.ToolStripStatusLabel18.Text = "0"
        '
        'ToolStripStatusLabel27
        '
        Me.ToolStripStatusLabel27.Name = "ToolStripStatusLabel27"
        Me.ToolStripStatusLabel27.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel27.Text = " - "
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(60, 17)
        Me.ToolStripStatusLabel6.Text = "Mis Notas"
        '
        'ToolStripStatusLabel28
        '
        Me.ToolStripStatusLabel28.Name = "ToolStripStatusLabel28"
        Me.ToolStripStatusLabel28.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel28.Text = " - "
        '
        'ToolStripStatusLabel30
        '
        Me.ToolStripStatusLabel30.Name = "ToolStripStatusLabel30"
        Me.ToolStripStatusLabel30.Size = New System.Drawing.Size(67, 17)
        Me.ToolStripStatusLabel30.Text = "Notas Dpto"
        '
        'CantNotasDpto
        '
        Me.CantNotasDpto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CantNotasDpto.ForeColor = System.Drawing.Color.Firebrick
        Me.CantNotasDpto.Name = "CantNotasDpto"
        Me.CantNotasDpto.Size = New System.Drawing.Size(14, 17)
        Me.CantNotasDpto.Text = "0"
        '
        'ToolStripStatusLabel31
        '
        Me.ToolStripStatusLabel31.Name = "ToolStripStatusLabel31"
        Me.ToolStripStatusLabel31.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel31.Text = " - "
        '
        'ToolStripStatusLabel13
        '
        Me.ToolStripStatusLabel13.Name = "ToolStripStatusLabel13"
        Me.ToolStripStatusLabel13.Size = New System.Drawing.Size(40, 17)
        Me.ToolStripStatusLabel13.Text = "Tareas"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Firebrick
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(14, 17)
        Me.ToolStripStatusLabel2.Text = "0"
        '
        'ToolStripStatusLabel14
        '
        Me.ToolStripStatusLabel14.Name = "ToolStripStatusLabel14"
        Me.ToolStripStatusLabel14.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel14.Text = " - "
        '
        'ToolStripStatusLabel19
        '
        Me.ToolStripStatusLabel19.Name = "ToolStripStatusLabel19"
        Me.ToolStripStatusLabel19.Size = New System.Drawing.Size(53, 17)
        Me.ToolStripStatusLabel19.Text = "Usuario: "
        '
        'ToolStripUsuario
        '
        Me.ToolStripUsuario.ForeColor = System.Drawing.Color.Green
        Me.ToolStripUsuario.LinkColor = System.Drawing.Color.Green
        Me.ToolStripUsuario.Name = "ToolStripUsuario"
        Me.ToolStripUsuario.Size = New System.Drawing.Size(126, 17)
        Me.ToolStripUsuario.Text = "ToolStripStatusLabel19"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel3.Text = "Ratios"
        '
        'ToolStripStatusLabel20
        '
        Me.ToolStripStatusLabel20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel20.Name = "ToolStripStatusLabel20"
        Me.ToolStripStatusLabel20.Size = New System.Drawing.Size(14, 17)
        Me.ToolStripStatusLabel20.Text = "0"
        '
        'ToolStripStatusLabel33
        '
        Me.ToolStripStatusLabel33.Name = "ToolStripStatusLabel33"
        Me.ToolStripStatusLabel33.Size = New System.Drawing.Size(51, 17)
        Me.ToolStripStatusLabel33.Text = "Leyenda"
        Me.ToolStripStatusLabel33.Visible = False
        '
        'TSConexion
        '
        Me.TSConexion.Name = "TSConexion"
        Me.TSConexion.Size = New System.Drawing.Size(74, 17)
        Me.TSConexion.Text = "Sin conexion"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 90000
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(1114, 214)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker1.TabIndex = 9
        Me.DateTimePicker1.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 600000
        '
        'Timer3
        '
        Me.Timer3.Interval = 30000
        '
        'Timer4
        '
        Me.Timer4.Interval = 600000
        '
        'DataGridViewsc
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewsc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewsc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewsc.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewsc.Location = New System.Drawing.Point(1129, 340)
        Me.DataGridViewsc.Name = "DataGridViewsc"
        Me.DataGridViewsc.Size = New System.Drawing.Size(240, 150)
        Me.DataGridViewsc.TabIndex = 19
        Me.DataGridViewsc.Visible = False
        '
        'Timer5
        '
        Me.Timer5.Interval = 500
        '
        'FlowLayoutbotones
        '
        Me.FlowLayoutbotones.AutoSize = True
        Me.FlowLayoutbotones.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutbotones.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutbotones.Name = "FlowLayoutbotones"
        Me.FlowLayoutbotones.Size = New System.Drawing.Size(1713, 0)
        Me.FlowLayoutbotones.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.StatusStrip)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 841)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1713, 29)
        Me.Panel1.TabIndex = 25
        '
        'PanelContenedor
        '
        Me.PanelContenedor.BackColor = System.Drawing.SystemColors.Control
        Me.PanelContenedor.Controls.Add(Me.PictureBox5)
        Me.PanelContenedor.Controls.Add(Me.Panel2)
        Me.PanelContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContenedor.Location = New System.Drawing.Point(0, 0)
        Me.PanelContenedor.Name = "PanelContenedor"
        Me.PanelContenedor.Size = New System.Drawing.Size(1713, 841)
        Me.PanelContenedor.TabIndex = 26
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.logopegatina2dif
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox5.Location = New System.Drawing.Point(0, 30)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(1713, 811)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 2
        Me.PictureBox5.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.MenuStrip)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1713, 30)
        Me.Panel2.TabIndex = 1
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(27, Byte), Integer))
        Me.MenuStrip.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestauraciónToolStripMenuItem, Me.OutsourcingToolStripMenuItem, Me.InformacionToolStripMenuItem, Me.AdministraciónToolStripMenuItem, Me.AgendaToolStripMenuItem, Me.VariosToolStripMenuItem, Me.DesarolloToolStripMenuItem, Me.ComercialToolStripMenuItem, Me.SGMToolStripMenuItem1, Me.MaestroToolStripMenuI, Me.EDUCAToolStripMenuItem, Me.GestiónToolStripMenuItem, Me.ToolStripMenuItem3, Me.RRHHToolStripMenuIregistro, Me.PeticionesUsuarioToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1576, 25)
        Me.MenuStrip.TabIndex = 7
        Me.MenuStrip.Text = "MenuStrip"
        '
        'RestauraciónToolStripMenuItem
        '
        Me.RestauraciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearMailParaElClienteToolStripMenuItem, Me.CuadranteETTToolStripMenuItem1, Me.GestionResponsablesToolStripMenuItem, Me.NuevaUbicacionToolStripMenuItem, Me.NuevaSolicitudToolStripMenuItem, Me.ToolStripMenuItem1, Me.PeticionesClienteToolStripMenuItem, Me.TrabajadoresToolStripMenuItem, Me.GestiónPeticionesToolStripMenuItem, Me.GestiónDiaponibilidadToolStripMenuItem})
        Me.RestauraciónToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RestauraciónToolStripMenuItem.Name = "RestauraciónToolStripMenuItem"
        Me.RestauraciónToolStripMenuItem.Size = New System.Drawing.Size(41, 21)
        Me.RestauraciónToolStripMenuItem.Text = "ETT"
        '
        'CrearMailParaElClienteToolStripMenuItem
        '
        Me.CrearMailParaElClienteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalToolStripMenuItem, Me.DallarenToolStripMenuItem1, Me.NORVIVIAToolStripMenuItem})
        Me.CrearMailParaElClienteToolStripMenuItem.Name = "CrearMailParaElClienteToolStripMenuItem"
        Me.CrearMailParaElClienteToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.CrearMailParaElClienteToolStripMenuItem.Text = "Crear parte para el cliente"
        '
        'NormalToolStripMenuItem
        '
        Me.NormalToolStripMenuItem.Name = "NormalToolStripMenuItem"
        Me.NormalToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.NormalToolStripMenuItem.Text = "Normal"
        '
        'DallarenToolStripMenuItem1
        '
        Me.DallarenToolStripMenuItem1.Name = "DallarenToolStripMenuItem1"
        Me.DallarenToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.DallarenToolStripMenuItem1.Text = "Dallaren"
        '
        'NORVIVIAToolStripMenuItem
        '
        Me.NORVIVIAToolStripMenuItem.Name = "NORVIVIAToolStripMenuItem"
        Me.NORVIVIAToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.NORVIVIAToolStripMenuItem.Text = "NORVIVIA"
        '
        'CuadranteETTToolStripMenuItem1
        '
        Me.CuadranteETTToolStripMenuItem1.Name = "CuadranteETTToolStripMenuItem1"
        Me.CuadranteETTToolStripMenuItem1.Size = New System.Drawing.Size(229, 22)
        Me.CuadranteETTToolStripMenuItem1.Text = "Cuadrante ETT"
        '
        'GestionResponsablesToolStripMenuItem
        '
        Me.GestionResponsablesToolStripMenuItem.Name = "GestionResponsablesToolStripMenuItem"
        Me.GestionResponsablesToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.GestionResponsablesToolStripMenuItem.Text = "Gestion Responsables"
        '
        'NuevaUbicacionToolStripMenuItem
        '
        Me.NuevaUbicacionToolStripMenuItem.Name = "NuevaUbicacionToolStripMenuItem"
        Me.NuevaUbicacionToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.NuevaUbicacionToolStripMenuItem.Text = "Gestion ubicaciones"
        '
        'NuevaSolicitudToolStripMenuItem
        '
        Me.NuevaSolicitudToolStripMenuItem.Name = "NuevaSolicitudToolStripMenuItem"
        Me.NuevaSolicitudToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.NuevaSolicitudToolStripMenuItem.Text = "Nueva Petición"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(229, 22)
        Me.ToolStripMenuItem1.Text = "Peticiones"
        '
        'PeticionesClienteToolStripMenuItem
        '
        Me.PeticionesClienteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearPeticionesClienteToolStripMenuItem, Me.HistorialPeticionesClienteToolStripMenuItem, Me.PresenciasSinContratoToolStripMenuItem, Me.RecepciónPeticionesDelClienteToolStripMenuItem1})
        Me.PeticionesClienteToolStripMenuItem.Name = "PeticionesClienteToolStripMenuItem"
        Me.PeticionesClienteToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.PeticionesClienteToolStripMenuItem.Text = "Peticiones cliente"
        '
        'CrearPeticionesClienteToolStripMenuItem
        '
        Me.CrearPeticionesClienteToolStripMenuItem.Name = "CrearPeticionesClienteToolStripMenuItem"
        Me.CrearPeticionesClienteToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.CrearPeticionesClienteToolStripMenuItem.Text = "Crear peticiones cliente"
        '
        'HistorialPeticionesClienteToolStripMenuItem
        '
        Me.HistorialPeticionesClienteToolStripMenuItem.Name = "HistorialPeticionesClienteToolStripMenuItem"
        Me.HistorialPeticionesClienteToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.HistorialPeticionesClienteToolStripMenuItem.Text = "Historial peticiones cliente"
        '
        'PresenciasSinContratoToolStripMenuItem
        '
        Me.PresenciasSinContratoToolStripMenuItem.Name = "PresenciasSinContratoToolStripMenuItem"
        Me.PresenciasSinContratoToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.PresenciasSinContratoToolStripMenuItem.Text = "Presencias sin cubrir"
        '
        'RecepciónPeticionesDelClienteToolStripMenuItem1
        '
        Me.RecepciónPeticionesDelClienteToolStripMenuItem1.Name = "RecepciónPeticionesDelClienteToolStripMenuItem1"
        Me.RecepciónPeticionesDelClienteToolStripMenuItem1.Size = New System.Drawing.Size(262, 22)
        Me.RecepciónPeticionesDelClienteToolStripMenuItem1.Text = "Recepción peticiones del cliente"
        '
        'TrabajadoresToolStripMenuItem
        '
        Me.TrabajadoresToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarLibresToolStripMenuItem, Me.BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem, Me.HorasTrabajadasToolStripMenuItem1, Me.HorasRestantesToolStripMenuItem})
        Me.TrabajadoresToolStripMenuItem.Name = "TrabajadoresToolStripMenuItem"
        Me.TrabajadoresToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.TrabajadoresToolStripMenuItem.Text = "Trabajadores"
        '
        'BuscarLibresToolStripMenuItem
        '
        Me.BuscarLibresToolStripMenuItem.Name = "BuscarLibresToolStripMenuItem"
        Me.BuscarLibresToolStripMenuItem.Size = New System.Drawing.Size(401, 22)
        Me.BuscarLibresToolStripMenuItem.Text = "Buscar Libres"
        '
        'BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem
        '
        Me.BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem.Name = "BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem"
        Me.BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem.Size = New System.Drawing.Size(401, 22)
        Me.BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem.Text = "Buscar trabajadores con mensuales o fijos/discontinuos"
        '
        'HorasTrabajadasToolStripMenuItem1
        '
        Me.HorasTrabajadasToolStripMenuItem1.Name = "HorasTrabajadasToolStripMenuItem1"
        Me.HorasTrabajadasToolStripMenuItem1.Size = New System.Drawing.Size(401, 22)
        Me.HorasTrabajadasToolStripMenuItem1.Text = "Horas trabajadas"
        '
        'HorasRestantesToolStripMenuItem
        '
        Me.HorasRestantesToolStripMenuItem.Name = "HorasRestantesToolStripMenuItem"
        Me.HorasRestantesToolStripMenuItem.Size = New System.Drawing.Size(401, 22)
        Me.HorasRestantesToolStripMenuItem.Text = "Horas restantes"
        '
        'GestiónPeticionesToolStripMenuItem
        '
        Me.GestiónPeticionesToolStripMenuItem.Name = "GestiónPeticionesToolStripMenuItem"
        Me.GestiónPeticionesToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.GestiónPeticionesToolStripMenuItem.Text = "Gestión Peticiones"
        Me.GestiónPeticionesToolStripMenuItem.Visible = False
        '
        'GestiónDiaponibilidadToolStripMenuItem
        '
        Me.GestiónDiaponibilidadToolStripMenuItem.Name = "GestiónDiaponibilidadToolStripMenuItem"
        Me.GestiónDiaponibilidadToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.GestiónDiaponibilidadToolStripMenuItem.Text = "Gestión diaponibilidad"
        Me.GestiónDiaponibilidadToolStripMenuItem.Visible = False
        '
        'OutsourcingToolStripMenuItem
        '
        Me.OutsourcingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConciliaciónToolStripMenuItem, Me.CuadrantesToolStripMenuItem, Me.ControlPorTrabajadoresToolStripMenuItem1, Me.ControlRatiosToolStripMenuItem, Me.CuadranteToolStripMenuItem, Me.CuadranteAnualToolStripMenuItem, Me.GestiónCorreosToolStripMenuItem1, Me.GestiónUsuarosToolStripMenuItem, Me.NuevaPeticionToolStripMenuItem1, Me.PresenciasSinCubrirToolStripMenuItem, Me.VerPeticionesToolStripMenuItem, Me.PeticionesDeLosClientesToolStripMenuItem, Me.LeyendaExcelToolStripMenuItem, Me.UniformesToolStripMenuItem})
        Me.OutsourcingToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutsourcingToolStripMenuItem.Name = "OutsourcingToolStripMenuItem"
        Me.OutsourcingToolStripMenuItem.Size = New System.Drawing.Size(91, 21)
        Me.OutsourcingToolStripMenuItem.Text = "Outsourcing"
        '
        'ConciliaciónToolStripMenuItem
        '
        Me.ConciliaciónToolStripMenuItem.Name = "ConciliaciónToolStripMenuItem"
        Me.ConciliaciónToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ConciliaciónToolStripMenuItem.Text = "Conciliación y status"
        '
        'CuadrantesToolStripMenuItem
        '
        Me.CuadrantesToolStripMenuItem.Name = "CuadrantesToolStripMenuItem"
        Me.CuadrantesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CuadrantesToolStripMenuItem.Text = "Control concliliación"
        Me.CuadrantesToolStripMenuItem.Visible = False
        '
        'ControlPorTrabajadoresToolStripMenuItem1
        '
        Me.ControlPorTrabajadoresToolStripMenuItem1.Name = "ControlPorTrabajadoresToolStripMenuItem1"
        Me.ControlPorTrabajadoresToolStripMenuItem1.Size = New System.Drawing.Size(223, 22)
        Me.ControlPorTrabajadoresToolStripMenuItem1.Text = "Control por trabajadores"
        '
        'ControlRatiosToolStripMenuItem
        '
        Me.ControlRatiosToolStripMenuItem.Name = "ControlRatiosToolStripMenuItem"
        Me.ControlRatiosToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ControlRatiosToolStripMenuItem.Text = "Control ratios"
        '
        'CuadranteToolStripMenuItem
        '
        Me.CuadranteToolStripMenuItem.Name = "CuadranteToolStripMenuItem"
        Me.CuadranteToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CuadranteToolStripMenuItem.Text = "Cuadrante"
        '
        'CuadranteAnualToolStripMenuItem
        '
        Me.CuadranteAnualToolStripMenuItem.Name = "CuadranteAnualToolStripMenuItem"
        Me.CuadranteAnualToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CuadranteAnualToolStripMenuItem.Text = "Cuadrante anual"
        '
        'GestiónCorreosToolStripMenuItem1
        '
        Me.GestiónCorreosToolStripMenuItem1.Name = "GestiónCorreosToolStripMenuItem1"
        Me.GestiónCorreosToolStripMenuItem1.Size = New System.Drawing.Size(223, 22)
        Me.GestiónCorreosToolStripMenuItem1.Text = "Gestión correos"
        '
        'GestiónUsuarosToolStripMenuItem
        '
        Me.GestiónUsuarosToolStripMenuItem.Name = "GestiónUsuarosToolStripMenuItem"
        Me.GestiónUsuarosToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.GestiónUsuarosToolStripMenuItem.Text = "Gestión usuarios"
        Me.GestiónUsuarosToolStripMenuItem.Visible = False
        '
        'NuevaPeticionToolStripMenuItem1
        '
        Me.NuevaPeticionToolStripMenuItem1.Name = "NuevaPeticionToolStripMenuItem1"
        Me.NuevaPeticionToolStripMenuItem1.Size = New System.Drawing.Size(223, 22)
        Me.NuevaPeticionToolStripMenuItem1.Text = "Nueva peticion"
        '
        'PresenciasSinCubrirToolStripMenuItem
        '
        Me.PresenciasSinCubrirToolStripMenuItem.Name = "PresenciasSinCubrirToolStripMenuItem"
        Me.PresenciasSinCubrirToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.PresenciasSinCubrirToolStripMenuItem.Text = "Presencias sin cubrir"
        '
        'VerPeticionesToolStripMenuItem
        '
        Me.VerPeticionesToolStripMenuItem.Name = "VerPeticionesToolStripMenuItem"
        Me.VerPeticionesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.VerPeticionesToolStripMenuItem.Text = "Ver peticiones"
        '
        'PeticionesDeLosClientesToolStripMenuItem
        '
        Me.PeticionesDeLosClientesToolStripMenuItem.Name = "PeticionesDeLosClientesToolStripMenuItem"
        Me.PeticionesDeLosClientesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.PeticionesDeLosClientesToolStripMenuItem.Text = "Peticiones de los clientes"
        '
        'LeyendaExcelToolStripMenuItem
        '
        Me.LeyendaExcelToolStripMenuItem.Name = "LeyendaExcelToolStripMenuItem"
        Me.LeyendaExcelToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.LeyendaExcelToolStripMenuItem.Text = "Leyenda excel"
        '
        'UniformesToolStripMenuItem
        '
        Me.UniformesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AsignarUniformeToolStripMenuItem, Me.ControlEntregasToolStripMenuItem1})
        Me.UniformesToolStripMenuItem.Name = "UniformesToolStripMenuItem"
        Me.UniformesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.UniformesToolStripMenuItem.Text = "Uniformes"
        '
        'AsignarUniformeToolStripMenuItem
        '
        Me.AsignarUniformeToolStripMenuItem.Name = "AsignarUniformeToolStripMenuItem"
        Me.AsignarUniformeToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AsignarUniformeToolStripMenuItem.Text = "Asignar uniforme"
        '
        'ControlEntregasToolStripMenuItem1
        '
        Me.ControlEntregasToolStripMenuItem1.Name = "ControlEntregasToolStripMenuItem1"
        Me.ControlEntregasToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.ControlEntregasToolStripMenuItem1.Text = "Control entregas"
        '
        'InformacionToolStripMenuItem
        '
        Me.InformacionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AtrasosToolStripMenuItem, Me.CandidatosToolStripMenuItem1, Me.ControlCursosToolStripMenuItem1, Me.DiasCotizadosToolStripMenuItem, Me.DiasTrabajadosToolStripMenuItem, Me.DisponibilidadToolStripMenuItem, Me.DocumentosToolStripMenuItem, Me.EnvíoBajaVoluntariaToolStripMenuItem, Me.GestiónComentríosToolStripMenuItem, Me.GestiónSEPEToolStripMenuItem, Me.BuscarTrabajadorEnSYDANIAToolStripMenuItem, Me.TrabajadoresDeBajaToolStripMenuItem, Me.Coordinador20ToolStripMenuItem})
        Me.InformacionToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionToolStripMenuItem.Name = "InformacionToolStripMenuItem"
        Me.InformacionToolStripMenuItem.Size = New System.Drawing.Size(89, 21)
        Me.InformacionToolStripMenuItem.Text = "Información"
        '
        'AtrasosToolStripMenuItem
        '
        Me.AtrasosToolStripMenuItem.Name = "AtrasosToolStripMenuItem"
        Me.AtrasosToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AtrasosToolStripMenuItem.Text = "Atrasos"
        '
        'CandidatosToolStripMenuItem1
        '
        Me.CandidatosToolStripMenuItem1.Name = "CandidatosToolStripMenuItem1"
        Me.CandidatosToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.CandidatosToolStripMenuItem1.Text = "Candidatos"
        '
        'ControlCursosToolStripMenuItem1
        '
        Me.ControlCursosToolStripMenuItem1.Name = "ControlCursosToolStripMenuItem1"
        Me.ControlCursosToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.ControlCursosToolStripMenuItem1.Text = "Control cursos"
        Me.ControlCursosToolStripMenuItem1.Visible = False
        '
        'DiasCotizadosToolStripMenuItem
        '
        Me.DiasCotizadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrabajadorToolStripMenuItem, Me.EmpresaToolStripMenuItem})
        Me.DiasCotizadosToolStripMenuItem.Name = "DiasCotizadosToolStripMenuItem"
        Me.DiasCotizadosToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DiasCotizadosToolStripMenuItem.Text = "Dias Cotizados"
        '
        'TrabajadorToolStripMenuItem
        '
        Me.TrabajadorToolStripMenuItem.Name = "TrabajadorToolStripMenuItem"
        Me.TrabajadorToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.TrabajadorToolStripMenuItem.Text = "Trabajador"
        '
        'EmpresaToolStripMenuItem
        '
        Me.EmpresaToolStripMenuItem.Name = "EmpresaToolStripMenuItem"
        Me.EmpresaToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.EmpresaToolStripMenuItem.Text = "Empresa"
        Me.EmpresaToolStripMenuItem.Visible = False
        '
        'DiasTrabajadosToolStripMenuItem
        '
        Me.DiasTrabajadosToolStripMenuItem.Name = "DiasTrabajadosToolStripMenuItem"
        Me.DiasTrabajadosToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DiasTrabajadosToolStripMenuItem.Text = "Dias trabajados"
        '
        'DisponibilidadToolStripMenuItem
        '
        Me.DisponibilidadToolStripMenuItem.Name = "DisponibilidadToolStripMenuItem"
        Me.DisponibilidadToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DisponibilidadToolStripMenuItem.Text = "Disponibilidad"
        '
        'DocumentosToolStripMenuItem
        '
        Me.DocumentosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnvioDocumentoLibreToolStripMenuItem1, Me.PendienteDeFirmaOtrosDocumentosToolStripMenuItem1, Me.PendientesFirmaConContratoToolStripMenuItem, Me.VerDocumentosEnviadosToolStripMenuItem})
        Me.DocumentosToolStripMenuItem.Name = "DocumentosToolStripMenuItem"
        Me.DocumentosToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DocumentosToolStripMenuItem.Text = "Documentos"
        '
        'EnvioDocumentoLibreToolStripMenuItem1
        '
        Me.EnvioDocumentoLibreToolStripMenuItem1.Name = "EnvioDocumentoLibreToolStripMenuItem1"
        Me.EnvioDocumentoLibreToolStripMenuItem1.Size = New System.Drawing.Size(297, 22)
        Me.EnvioDocumentoLibreToolStripMenuItem1.Text = "Envio documento libre"
        '
        'PendienteDeFirmaOtrosDocumentosToolStripMenuItem1
        '
        Me.PendienteDeFirmaOtrosDocumentosToolStripMenuItem1.Name = "PendienteDeFirmaOtrosDocumentosToolStripMenuItem1"
        Me.PendienteDeFirmaOtrosDocumentosToolStripMenuItem1.Size = New System.Drawing.Size(297, 22)
        Me.PendienteDeFirmaOtrosDocumentosToolStripMenuItem1.Text = "Pendiente de firma otros documentos"
        '
        'PendientesFirmaConContratoToolStripMenuItem
        '
        Me.PendientesFirmaConContratoToolStripMenuItem.Name = "PendientesFirmaConContratoToolStripMenuItem"
        Me.PendientesFirmaConContratoToolStripMenuItem.Size = New System.Drawing.Size(297, 22)
        Me.PendientesFirmaConContratoToolStripMenuItem.Text = "Pendientes Firma con contrato"
        '
        'VerDocumentosEnviadosToolStripMenuItem
        '
        Me.VerDocumentosEnviadosToolStripMenuItem.Name = "VerDocumentosEnviadosToolStripMenuItem"
        Me.VerDocumentosEnviadosToolStripMenuItem.Size = New System.Drawing.Size(297, 22)
        Me.VerDocumentosEnviadosToolStripMenuItem.Text = "Ver documentos enviados"
        '
        'EnvíoBajaVoluntariaToolStripMenuItem
        '
        Me.EnvíoBajaVoluntariaToolStripMenuItem.Name = "EnvíoBajaVoluntariaToolStripMenuItem"
        Me.EnvíoBajaVoluntariaToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.EnvíoBajaVoluntariaToolStripMenuItem.Text = "Envío baja"
        '
        'GestiónComentríosToolStripMenuItem
        '
        Me.GestiónComentríosToolStripMenuItem.Name = "GestiónComentríosToolStripMenuItem"
        Me.GestiónComentríosToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.GestiónComentríosToolStripMenuItem.Text = "Gestión Comentarios"
        '
        'GestiónSEPEToolStripMenuItem
        '
        Me.GestiónSEPEToolStripMenuItem.Name = "GestiónSEPEToolStripMenuItem"
        Me.GestiónSEPEToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.GestiónSEPEToolStripMenuItem.Text = "Gestión SEPE"
        '
        'BuscarTrabajadorEnSYDANIAToolStripMenuItem
        '
        Me.BuscarTrabajadorEnSYDANIAToolStripMenuItem.Name = "BuscarTrabajadorEnSYDANIAToolStripMenuItem"
        Me.BuscarTrabajadorEnSYDANIAToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.BuscarTrabajadorEnSYDANIAToolStripMenuItem.Text = "Trabajadores"
        '
        'TrabajadoresDeBajaToolStripMenuItem
        '
        Me.TrabajadoresDeBajaToolStripMenuItem.Name = "TrabajadoresDeBajaToolStripMenuItem"
        Me.TrabajadoresDeBajaToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.TrabajadoresDeBajaToolStripMenuItem.Text = "Trabajadores de baja"
        '
        'Coordinador20ToolStripMenuItem
        '
        Me.Coordinador20ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurarClientesToolStripMenuItem, Me.AlumnosDeCursosToolStripMenuItem})
        Me.Coordinador20ToolStripMenuItem.Name = "Coordinador20ToolStripMenuItem"
        Me.Coordinador20ToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.Coordinador20ToolStripMenuItem.Text = "Coordinador 2.0"
        '
        'ConfigurarClientesToolStripMenuItem
        '
        Me.ConfigurarClientesToolStripMenuItem.Name = "ConfigurarClientesToolStripMenuItem"
        Me.ConfigurarClientesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ConfigurarClientesToolStripMenuItem.Text = "Configurar clientes"
        '
        'AlumnosDeCursosToolStripMenuItem
        '
        Me.AlumnosDeCursosToolStripMenuItem.Name = "AlumnosDeCursosToolStripMenuItem"
        Me.AlumnosDeCursosToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.AlumnosDeCursosToolStripMenuItem.Text = "Alumnos de cursos libres"
        '
        'AdministraciónToolStripMenuItem
        '
        Me.AdministraciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CerrarSolicitudesToolStripMenuItem, Me.CobrarUniformesToolStripMenuItem, Me.ControlToolStripMenuItem, Me.CuadrantesToolStripMenuItem1, Me.ERTEToolStripMenuItem, Me.FicherosTC2ToolStripMenuItem, Me.GestiónParcialidadToolStripMenuItem, Me.MandarRespuestraSEPEToolStripMenuItem, Me.DiferenciasToolStripMenuItem, Me.PartesMovilidadToolStripMenuItem, Me.ProcedimientosToolStripMenuItem, Me.PunteoHorasToolStripMenuItem, Me.ControlPartesToolStripMenuItem, Me.OSLorleniaCastillaToolStripMenuItem, Me.SoporteTrabajadorToolStripMenuItem, Me.PreguntasToolStripMenuItem2, Me.ListadoTrabajadoresPorMesesToolStripMenuItem, Me.AuiditoriasToolStripMenuItem})
        Me.AdministraciónToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdministraciónToolStripMenuItem.Name = "AdministraciónToolStripMenuItem"
        Me.AdministraciónToolStripMenuItem.Size = New System.Drawing.Size(106, 21)
        Me.AdministraciónToolStripMenuItem.Text = "Administración"
        Me.AdministraciónToolStripMenuItem.Visible = False
        '
        'CerrarSolicitudesToolStripMenuItem
        '
        Me.CerrarSolicitudesToolStripMenuItem.Name = "CerrarSolicitudesToolStripMenuItem"
        Me.CerrarSolicitudesToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.CerrarSolicitudesToolStripMenuItem.Text = "Cerrar Peticiones"
        '
        'CobrarUniformesToolStripMenuItem
        '
        Me.CobrarUniformesToolStripMenuItem.Name = "CobrarUniformesToolStripMenuItem"
        Me.CobrarUniformesToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.CobrarUniformesToolStripMenuItem.Text = "Cobrar Uniformes"
        '
        'ControlToolStripMenuItem
        '
        Me.ControlToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContratosToolStripMenuItem, Me.UsuariosToolStripMenuItem, Me.PedalesToolStripMenuItem, Me.InactividadToolStripMenuItem, Me.ClientesObligadosFirmaToolStripMenuItem, Me.EmbargosToolStripMenuItem, Me.DoblarHorasToolStripMenuItem})
        Me.ControlToolStripMenuItem.Name = "ControlToolStripMenuItem"
        Me.ControlToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ControlToolStripMenuItem.Text = "Control"
        '
        'ContratosToolStripMenuItem
        '
        Me.ContratosToolStripMenuItem.Name = "ContratosToolStripMenuItem"
        Me.ContratosToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ContratosToolStripMenuItem.Text = "Contratos"
        '
        'UsuariosToolStripMenuItem
        '
        Me.UsuariosToolStripMenuItem.Name = "UsuariosToolStripMenuItem"
        Me.UsuariosToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.UsuariosToolStripMenuItem.Text = "Usuarios"
        '
        'PedalesToolStripMenuItem
        '
        Me.PedalesToolStripMenuItem.Name = "PedalesToolStripMenuItem"
        Me.PedalesToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.PedalesToolStripMenuItem.Text = "Pedales"
        '
        'InactividadToolStripMenuItem
        '
        Me.InactividadToolStripMenuItem.Name = "InactividadToolStripMenuItem"
        Me.InactividadToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.InactividadToolStripMenuItem.Text = "Activos/inactivos"
        '
        'ClientesObligadosFirmaToolStripMenuItem
        '
        Me.ClientesObligadosFirmaToolStripMenuItem.Name = "ClientesObligadosFirmaToolStripMenuItem"
        Me.ClientesObligadosFirmaToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ClientesObligadosFirmaToolStripMenuItem.Text = "Clientes obligados firma"
        '
        'EmbargosToolStripMenuItem
        '
        Me.EmbargosToolStripMenuItem.Name = "EmbargosToolStripMenuItem"
        Me.EmbargosToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.EmbargosToolStripMenuItem.Text = "Embargos"
        '
        'DoblarHorasToolStripMenuItem
        '
        Me.DoblarHorasToolStripMenuItem.Name = "DoblarHorasToolStripMenuItem"
        Me.DoblarHorasToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.DoblarHorasToolStripMenuItem.Text = "Doblar horas"
        '
        'CuadrantesToolStripMenuItem1
        '
        Me.CuadrantesToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ETTToolStripMenuItem1, Me.PorHorasToolStripMenuItem1})
        Me.CuadrantesToolStripMenuItem1.Name = "CuadrantesToolStripMenuItem1"
        Me.CuadrantesToolStripMenuItem1.Size = New System.Drawing.Size(263, 22)
        Me.CuadrantesToolStripMenuItem1.Text = "Cuadrantes"
        '
        'ETTToolStripMenuItem1
        '
        Me.ETTToolStripMenuItem1.Name = "ETTToolStripMenuItem1"
        Me.ETTToolStripMenuItem1.Size = New System.Drawing.Size(135, 22)
        Me.ETTToolStripMenuItem1.Text = "ETT"
        '
        'PorHorasToolStripMenuItem1
        '
        Me.PorHorasToolStripMenuItem1.Name = "PorHorasToolStripMenuItem1"
        Me.PorHorasToolStripMenuItem1.Size = New System.Drawing.Size(135, 22)
        Me.PorHorasToolStripMenuItem1.Text = "Por Horas"
        '
        'ERTEToolStripMenuItem
        '
        Me.ERTEToolStripMenuItem.Name = "ERTEToolStripMenuItem"
        Me.ERTEToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ERTEToolStripMenuItem.Text = "ERTE"
        '
        'FicherosTC2ToolStripMenuItem
        '
        Me.FicherosTC2ToolStripMenuItem.Name = "FicherosTC2ToolStripMenuItem"
        Me.FicherosTC2ToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.FicherosTC2ToolStripMenuItem.Text = "Ficheros TC2"
        '
        'GestiónParcialidadToolStripMenuItem
        '
        Me.GestiónParcialidadToolStripMenuItem.Name = "GestiónParcialidadToolStripMenuItem"
        Me.GestiónParcialidadToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.GestiónParcialidadToolStripMenuItem.Text = "Gestión parcialidad"
        '
        'MandarRespuestraSEPEToolStripMenuItem
        '
        Me.MandarRespuestraSEPEToolStripMenuItem.Name = "MandarRespuestraSEPEToolStripMenuItem"
        Me.MandarRespuestraSEPEToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.MandarRespuestraSEPEToolStripMenuItem.Text = "Gestión SEPE"
        '
        'DiferenciasToolStripMenuItem
        '
        Me.DiferenciasToolStripMenuItem.Name = "DiferenciasToolStripMenuItem"
        Me.DiferenciasToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.DiferenciasToolStripMenuItem.Text = "Modificaciones detectadas"
        '
        'PartesMovilidadToolStripMenuItem
        '
        Me.PartesMovilidadToolStripMenuItem.Name = "PartesMovilidadToolStripMenuItem"
        Me.PartesMovilidadToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.PartesMovilidadToolStripMenuItem.Text = "Partes movilidad"
        '
        'ProcedimientosToolStripMenuItem
        '
        Me.ProcedimientosToolStripMenuItem.Name = "ProcedimientosToolStripMenuItem"
        Me.ProcedimientosToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ProcedimientosToolStripMenuItem.Text = "Procedimientos"
        '
        'PunteoHorasToolStripMenuItem
        '
        Me.PunteoHorasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PendientesDeCerrarToolStripMenuItem, Me.ETTToolStripMenuItem, Me.OutsourcingToolStripMenuItem1, Me.PunteoFacturaciónToolStripMenuItem})
        Me.PunteoHorasToolStripMenuItem.Name = "PunteoHorasToolStripMenuItem"
        Me.PunteoHorasToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.PunteoHorasToolStripMenuItem.Text = "Punteo"
        '
        'PendientesDeCerrarToolStripMenuItem
        '
        Me.PendientesDeCerrarToolStripMenuItem.Name = "PendientesDeCerrarToolStripMenuItem"
        Me.PendientesDeCerrarToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PendientesDeCerrarToolStripMenuItem.Text = "Pendientes de Facturar"
        '
        'ETTToolStripMenuItem
        '
        Me.ETTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PunteoToolStripMenuItem, Me.PunteoEspecial1995204022681000ToolStripMenuItem, Me.PunteoETTDeOUTComidasToolStripMenuItem})
        Me.ETTToolStripMenuItem.Name = "ETTToolStripMenuItem"
        Me.ETTToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ETTToolStripMenuItem.Text = "ETT"
        '
        'PunteoToolStripMenuItem
        '
        Me.PunteoToolStripMenuItem.Name = "PunteoToolStripMenuItem"
        Me.PunteoToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.PunteoToolStripMenuItem.Text = "Punteo"
        '
        'PunteoEspecial1995204022681000ToolStripMenuItem
        '
        Me.PunteoEspecial1995204022681000ToolStripMenuItem.Name = "PunteoEspecial1995204022681000ToolStripMenuItem"
        Me.PunteoEspecial1995204022681000ToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.PunteoEspecial1995204022681000ToolStripMenuItem.Text = "Punteo ETT de OUT (199,520,402,268,1000)"
        '
        'PunteoETTDeOUTComidasToolStripMenuItem
        '
        Me.PunteoETTDeOUTComidasToolStripMenuItem.Name = "PunteoETTDeOUTComidasToolStripMenuItem"
        Me.PunteoETTDeOUTComidasToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.PunteoETTDeOUTComidasToolStripMenuItem.Text = "Punteo ETT de OUT comidas"
        '
        'OutsourcingToolStripMenuItem1
        '
        Me.OutsourcingToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PunteoToolStripMenuItem1})
        Me.OutsourcingToolStripMenuItem1.Name = "OutsourcingToolStripMenuItem1"
        Me.OutsourcingToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.OutsourcingToolStripMenuItem1.Text = "Outsourcing"
        '
        'PunteoToolStripMenuItem1
        '
        Me.PunteoToolStripMenuItem1.Name = "PunteoToolStripMenuItem1"
        Me.PunteoToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.PunteoToolStripMenuItem1.Text = "Punteo"
        '
        'PunteoFacturaciónToolStripMenuItem
        '
        Me.PunteoFacturaciónToolStripMenuItem.Name = "PunteoFacturaciónToolStripMenuItem"
        Me.PunteoFacturaciónToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PunteoFacturaciónToolStripMenuItem.Text = "Punteo facturación"
        '
        'ControlPartesToolStripMenuItem
        '
        Me.ControlPartesToolStripMenuItem.Name = "ControlPartesToolStripMenuItem"
        Me.ControlPartesToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ControlPartesToolStripMenuItem.Text = "Verificar Partes"
        '
        'OSLorleniaCastillaToolStripMenuItem
        '
        Me.OSLorleniaCastillaToolStripMenuItem.Name = "OSLorleniaCastillaToolStripMenuItem"
        Me.OSLorleniaCastillaToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.OSLorleniaCastillaToolStripMenuItem.Text = "OS Lorlenia Castilla"
        '
        'SoporteTrabajadorToolStripMenuItem
        '
        Me.SoporteTrabajadorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ControlAntToolStripMenuItem, Me.ControlDisponibilidadToolStripMenuItem, Me.ControlUniformesToolStripMenuItem, Me.ControlAtrasosToolStripMenuItem, Me.ControlAnticiposNYXToolStripMenuItem, Me.ControlTotalTrabajadorToolStripMenuItem, Me.CambioContratoEnSGToolStripMenuItem1, Me.EnvioDeNominasAShercontrolToolStripMenuItem})
        Me.SoporteTrabajadorToolStripMenuItem.Name = "SoporteTrabajadorToolStripMenuItem"
        Me.SoporteTrabajadorToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.SoporteTrabajadorToolStripMenuItem.Text = "Soporte trabajador"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(261, 22)
        Me.ToolStripMenuItem4.Text = "Agenda citas"
        '
        'ControlAntToolStripMenuItem
        '
        Me.ControlAntToolStripMenuItem.Name = "ControlAntToolStripMenuItem"
        Me.ControlAntToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ControlAntToolStripMenuItem.Text = "Control anticipos"
        '
        'ControlDisponibilidadToolStripMenuItem
        '
        Me.ControlDisponibilidadToolStripMenuItem.Name = "ControlDisponibilidadToolStripMenuItem"
        Me.ControlDisponibilidadToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ControlDisponibilidadToolStripMenuItem.Text = "Control Disponibilidad"
        '
        'ControlUniformesToolStripMenuItem
        '
        Me.ControlUniformesToolStripMenuItem.Name = "ControlUniformesToolStripMenuItem"
        Me.ControlUniformesToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ControlUniformesToolStripMenuItem.Text = "Control Uniformes"
        '
        'ControlAtrasosToolStripMenuItem
        '
        Me.ControlAtrasosToolStripMenuItem.Name = "ControlAtrasosToolStripMenuItem"
        Me.ControlAtrasosToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ControlAtrasosToolStripMenuItem.Text = "Control atrasos"
        '
        'ControlAnticiposNYXToolStripMenuItem
        '
        Me.ControlAnticiposNYXToolStripMenuItem.Name = "ControlAnticiposNYXToolStripMenuItem"
        Me.ControlAnticiposNYXToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ControlAnticiposNYXToolStripMenuItem.Text = "Control anticipos N y X"
        '
        'ControlTotalTrabajadorToolStripMenuItem
        '
        Me.ControlTotalTrabajadorToolStripMenuItem.Name = "ControlTotalTrabajadorToolStripMenuItem"
        Me.ControlTotalTrabajadorToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ControlTotalTrabajadorToolStripMenuItem.Text = "Control total trabajador"
        '
        'CambioContratoEnSGToolStripMenuItem1
        '
        Me.CambioContratoEnSGToolStripMenuItem1.Name = "CambioContratoEnSGToolStripMenuItem1"
        Me.CambioContratoEnSGToolStripMenuItem1.Size = New System.Drawing.Size(261, 22)
        Me.CambioContratoEnSGToolStripMenuItem1.Text = "Cambio contrato en SG"
        '
        'EnvioDeNominasAShercontrolToolStripMenuItem
        '
        Me.EnvioDeNominasAShercontrolToolStripMenuItem.Name = "EnvioDeNominasAShercontrolToolStripMenuItem"
        Me.EnvioDeNominasAShercontrolToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.EnvioDeNominasAShercontrolToolStripMenuItem.Text = "Envio de nominas a Shercontrol"
        '
        'PreguntasToolStripMenuItem2
        '
        Me.PreguntasToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreguntasToolStripMenuItem3, Me.RespuestasToolStripMenuItem1, Me.DiasToolStripMenuItem1})
        Me.PreguntasToolStripMenuItem2.Name = "PreguntasToolStripMenuItem2"
        Me.PreguntasToolStripMenuItem2.Size = New System.Drawing.Size(263, 22)
        Me.PreguntasToolStripMenuItem2.Text = "Preguntas"
        Me.PreguntasToolStripMenuItem2.Visible = False
        '
        'PreguntasToolStripMenuItem3
        '
        Me.PreguntasToolStripMenuItem3.Name = "PreguntasToolStripMenuItem3"
        Me.PreguntasToolStripMenuItem3.Size = New System.Drawing.Size(142, 22)
        Me.PreguntasToolStripMenuItem3.Text = "Preguntas"
        '
        'RespuestasToolStripMenuItem1
        '
        Me.RespuestasToolStripMenuItem1.Name = "RespuestasToolStripMenuItem1"
        Me.RespuestasToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.RespuestasToolStripMenuItem1.Text = "Respuestas"
        '
        'DiasToolStripMenuItem1
        '
        Me.DiasToolStripMenuItem1.Name = "DiasToolStripMenuItem1"
        Me.DiasToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.DiasToolStripMenuItem1.Text = "Dias"
        '
        'ListadoTrabajadoresPorMesesToolStripMenuItem
        '
        Me.ListadoTrabajadoresPorMesesToolStripMenuItem.Name = "ListadoTrabajadoresPorMesesToolStripMenuItem"
        Me.ListadoTrabajadoresPorMesesToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ListadoTrabajadoresPorMesesToolStripMenuItem.Text = "Listado trabajadores por meses"
        '
        'AuiditoriasToolStripMenuItem
        '
        Me.AuiditoriasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListadosToolStripMenuItem1})
        Me.AuiditoriasToolStripMenuItem.Name = "AuiditoriasToolStripMenuItem"
        Me.AuiditoriasToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.AuiditoriasToolStripMenuItem.Text = "Auditorias"
        Me.AuiditoriasToolStripMenuItem.Visible = False
        '
        'ListadosToolStripMenuItem1
        '
        Me.ListadosToolStripMenuItem1.Name = "ListadosToolStripMenuItem1"
        Me.ListadosToolStripMenuItem1.Size = New System.Drawing.Size(124, 22)
        Me.ListadosToolStripMenuItem1.Text = "Listados"
        '
        'AgendaToolStripMenuItem
        '
        Me.AgendaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgendaV2ToolStripMenuItem})
        Me.AgendaToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AgendaToolStripMenuItem.Name = "AgendaToolStripMenuItem"
        Me.AgendaToolStripMenuItem.Size = New System.Drawing.Size(65, 21)
        Me.AgendaToolStripMenuItem.Text = "Agenda"
        '
        'AgendaV2ToolStripMenuItem
        '
        Me.AgendaV2ToolStripMenuItem.Name = "AgendaV2ToolStripMenuItem"
        Me.AgendaV2ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AgendaV2ToolStripMenuItem.Text = "Gestor de Tareas"
        '
        'VariosToolStripMenuItem
        '
        Me.VariosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarTrabajadoresConFiltroToolStripMenuItem, Me.ControlTabletsToolStripMenuItem, Me.IncidenciasToolStripMenuItem, Me.MantenimitentoToolStripMenuItem, Me.VerUniformesToolStripMenuItem, Me.AñadirInactividadToolStripMenuItem, Me.AñadirAnexoToolStripMenuItem, Me.ControlUsuariosToolStripMenuItem2})
        Me.VariosToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VariosToolStripMenuItem.Name = "VariosToolStripMenuItem"
        Me.VariosToolStripMenuItem.Size = New System.Drawing.Size(56, 21)
        Me.VariosToolStripMenuItem.Text = "Varios"
        '
        'BuscarTrabajadoresConFiltroToolStripMenuItem
        '
        Me.BuscarTrabajadoresConFiltroToolStripMenuItem.Name = "BuscarTrabajadoresConFiltroToolStripMenuItem"
        Me.BuscarTrabajadoresConFiltroToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.BuscarTrabajadoresConFiltroToolStripMenuItem.Text = "Buscar Trabajadores con filtro"
        '
        'ControlTabletsToolStripMenuItem
        '
        Me.ControlTabletsToolStripMenuItem.Name = "ControlTabletsToolStripMenuItem"
        Me.ControlTabletsToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ControlTabletsToolStripMenuItem.Text = "Control Tablets"
        '
        'IncidenciasToolStripMenuItem
        '
        Me.IncidenciasToolStripMenuItem.Name = "IncidenciasToolStripMenuItem"
        Me.IncidenciasToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.IncidenciasToolStripMenuItem.Text = "Incidencias"
        '
        'MantenimitentoToolStripMenuItem
        '
        Me.MantenimitentoToolStripMenuItem.Name = "MantenimitentoToolStripMenuItem"
        Me.MantenimitentoToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.MantenimitentoToolStripMenuItem.Text = "Mantenimitento"
        '
        'VerUniformesToolStripMenuItem
        '
        Me.VerUniformesToolStripMenuItem.Name = "VerUniformesToolStripMenuItem"
        Me.VerUniformesToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.VerUniformesToolStripMenuItem.Text = "Ver uniformes"
        '
        'AñadirInactividadToolStripMenuItem
        '
        Me.AñadirInactividadToolStripMenuItem.Name = "AñadirInactividadToolStripMenuItem"
        Me.AñadirInactividadToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.AñadirInactividadToolStripMenuItem.Text = "Añadir Inactividad"
        '
        'AñadirAnexoToolStripMenuItem
        '
        Me.AñadirAnexoToolStripMenuItem.Name = "AñadirAnexoToolStripMenuItem"
        Me.AñadirAnexoToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.AñadirAnexoToolStripMenuItem.Text = "Añadir anexo"
        '
        'ControlUsuariosToolStripMenuItem2
        '
        Me.ControlUsuariosToolStripMenuItem2.Name = "ControlUsuariosToolStripMenuItem2"
        Me.ControlUsuariosToolStripMenuItem2.Size = New System.Drawing.Size(251, 22)
        Me.ControlUsuariosToolStripMenuItem2.Text = "Control usuarios"
        '
        'DesarolloToolStripMenuItem
        '
        Me.DesarolloToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PartesLorleniaCastillaToolStripMenuItem, Me.PendientesCerrarToolStripMenuItem, Me.LeerPDFToolStripMenuItem, Me.SqlbancosToolStripMenuItem, Me.FiltrosToolStripMenuItem, Me.EnviarRechazoToolStripMenuItem, Me.PeticionesFDToolStripMenuItem, Me.ToolStripMenuItem5, Me.FiltrosToolStripMenuItem1, Me.TrabajadoresFotoToolStripMenuItem, Me.ChatToolStripMenuItem, Me.PreguntasToolStripMenuItem, Me.CuadrantelibreToolStripMenuItem, Me.ConvenioToolStripMenuItem, Me.AtrasosPDFToolStripMenuItem, Me.ControlCursoPrlToolStripMenuItem, Me.ActualizarToolStripMenuItem, Me.PasandoToolStripMenuItem, Me.InventarioToolStripMenuItem, Me.CheklistToolStripMenuItem, Me.MandarSMSToolStripMenuItem, Me.PresupuestosToolStripMenuItem, Me.PartirPDFToolStripMenuItem})
        Me.DesarolloToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesarolloToolStripMenuItem.Name = "DesarolloToolStripMenuItem"
        Me.DesarolloToolStripMenuItem.Size = New System.Drawing.Size(80, 21)
        Me.DesarolloToolStripMenuItem.Text = "desarrollo"
        Me.DesarolloToolStripMenuItem.Visible = False
        '
        'PartesLorleniaCastillaToolStripMenuItem
        '
        Me.PartesLorleniaCastillaToolStripMenuItem.Name = "PartesLorleniaCastillaToolStripMenuItem"
        Me.PartesLorleniaCastillaToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PartesLorleniaCastillaToolStripMenuItem.Text = "ENVIA DIPLOMA"
        '
        'PendientesCerrarToolStripMenuItem
        '
        Me.PendientesCerrarToolStripMenuItem.Name = "PendientesCerrarToolStripMenuItem"
        Me.PendientesCerrarToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PendientesCerrarToolStripMenuItem.Text = "Pendientes cerrar"
        '
        'LeerPDFToolStripMenuItem
        '
        Me.LeerPDFToolStripMenuItem.Name = "LeerPDFToolStripMenuItem"
        Me.LeerPDFToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.LeerPDFToolStripMenuItem.Text = "leer PDF"
        '
        'SqlbancosToolStripMenuItem
        '
        Me.SqlbancosToolStripMenuItem.Name = "SqlbancosToolStripMenuItem"
        Me.SqlbancosToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SqlbancosToolStripMenuItem.Text = "sqlbancos"
        '
        'FiltrosToolStripMenuItem
        '
        Me.FiltrosToolStripMenuItem.Name = "FiltrosToolStripMenuItem"
        Me.FiltrosToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.FiltrosToolStripMenuItem.Text = "filtros"
        '
        'EnviarRechazoToolStripMenuItem
        '
        Me.EnviarRechazoToolStripMenuItem.Name = "EnviarRechazoToolStripMenuItem"
        Me.EnviarRechazoToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.EnviarRechazoToolStripMenuItem.Text = "Enviar rechazo"
        '
        'PeticionesFDToolStripMenuItem
        '
        Me.PeticionesFDToolStripMenuItem.Name = "PeticionesFDToolStripMenuItem"
        Me.PeticionesFDToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PeticionesFDToolStripMenuItem.Text = "peticiones FD"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem5.Text = "200"
        '
        'FiltrosToolStripMenuItem1
        '
        Me.FiltrosToolStripMenuItem1.Name = "FiltrosToolStripMenuItem1"
        Me.FiltrosToolStripMenuItem1.Size = New System.Drawing.Size(179, 22)
        Me.FiltrosToolStripMenuItem1.Text = "filtros"
        '
        'TrabajadoresFotoToolStripMenuItem
        '
        Me.TrabajadoresFotoToolStripMenuItem.Name = "TrabajadoresFotoToolStripMenuItem"
        Me.TrabajadoresFotoToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.TrabajadoresFotoToolStripMenuItem.Text = "trabajadores foto"
        '
        'ChatToolStripMenuItem
        '
        Me.ChatToolStripMenuItem.Name = "ChatToolStripMenuItem"
        Me.ChatToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ChatToolStripMenuItem.Text = "chat"
        '
        'PreguntasToolStripMenuItem
        '
        Me.PreguntasToolStripMenuItem.Name = "PreguntasToolStripMenuItem"
        Me.PreguntasToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PreguntasToolStripMenuItem.Text = "preguntas"
        '
        'CuadrantelibreToolStripMenuItem
        '
        Me.CuadrantelibreToolStripMenuItem.Name = "CuadrantelibreToolStripMenuItem"
        Me.CuadrantelibreToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CuadrantelibreToolStripMenuItem.Text = "cuadrantelibre"
        '
        'ConvenioToolStripMenuItem
        '
        Me.ConvenioToolStripMenuItem.Name = "ConvenioToolStripMenuItem"
        Me.ConvenioToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ConvenioToolStripMenuItem.Text = "Convenio"
        '
        'AtrasosPDFToolStripMenuItem
        '
        Me.AtrasosPDFToolStripMenuItem.Name = "AtrasosPDFToolStripMenuItem"
        Me.AtrasosPDFToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AtrasosPDFToolStripMenuItem.Text = "Atrasos PDF"
        '
        'ControlCursoPrlToolStripMenuItem
        '
        Me.ControlCursoPrlToolStripMenuItem.Name = "ControlCursoPrlToolStripMenuItem"
        Me.ControlCursoPrlToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ControlCursoPrlToolStripMenuItem.Text = "Control curso prl"
        '
        'ActualizarToolStripMenuItem
        '
        Me.ActualizarToolStripMenuItem.Name = "ActualizarToolStripMenuItem"
        Me.ActualizarToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ActualizarToolStripMenuItem.Text = "Actualizar"
        '
        'PasandoToolStripMenuItem
        '
        Me.PasandoToolStripMenuItem.Name = "PasandoToolStripMenuItem"
        Me.PasandoToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PasandoToolStripMenuItem.Text = "pasando"
        '
        'InventarioToolStripMenuItem
        '
        Me.InventarioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerInventarioToolStripMenuItem, Me.AñadirInventarioToolStripMenuItem})
        Me.InventarioToolStripMenuItem.Name = "InventarioToolStripMenuItem"
        Me.InventarioToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.InventarioToolStripMenuItem.Text = "Inventario"
        '
        'VerInventarioToolStripMenuItem
        '
        Me.VerInventarioToolStripMenuItem.Name = "VerInventarioToolStripMenuItem"
        Me.VerInventarioToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.VerInventarioToolStripMenuItem.Text = "Ver Inventario"
        '
        'AñadirInventarioToolStripMenuItem
        '
        Me.AñadirInventarioToolStripMenuItem.Name = "AñadirInventarioToolStripMenuItem"
        Me.AñadirInventarioToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AñadirInventarioToolStripMenuItem.Text = "Añadir inventario"
        '
        'CheklistToolStripMenuItem
        '
        Me.CheklistToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarChecklistToolStripMenuItem, Me.VerChecklistToolStripMenuItem})
        Me.CheklistToolStripMenuItem.Name = "CheklistToolStripMenuItem"
        Me.CheklistToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CheklistToolStripMenuItem.Text = "Cheklist"
        '
        'AgregarChecklistToolStripMenuItem
        '
        Me.AgregarChecklistToolStripMenuItem.Name = "AgregarChecklistToolStripMenuItem"
        Me.AgregarChecklistToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.AgregarChecklistToolStripMenuItem.Text = "Agregar Checklist"
        '
        'VerChecklistToolStripMenuItem
        '
        Me.VerChecklistToolStripMenuItem.Name = "VerChecklistToolStripMenuItem"
        Me.VerChecklistToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.VerChecklistToolStripMenuItem.Text = "Ver Checklist"
        '
        'MandarSMSToolStripMenuItem
        '
        Me.MandarSMSToolStripMenuItem.Name = "MandarSMSToolStripMenuItem"
        Me.MandarSMSToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.MandarSMSToolStripMenuItem.Text = "Mandar SMS"
        '
        'PresupuestosToolStripMenuItem
        '
        Me.PresupuestosToolStripMenuItem.Name = "PresupuestosToolStripMenuItem"
        Me.PresupuestosToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PresupuestosToolStripMenuItem.Text = "Presupuestos"
        '
        'PartirPDFToolStripMenuItem
        '
        Me.PartirPDFToolStripMenuItem.Name = "PartirPDFToolStripMenuItem"
        Me.PartirPDFToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PartirPDFToolStripMenuItem.Text = "partir PDF"
        '
        'ComercialToolStripMenuItem
        '
        Me.ComercialToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BaseClientesToolStripMenuItem, Me.NuevaEntradaToolStripMenuItem})
        Me.ComercialToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComercialToolStripMenuItem.Name = "ComercialToolStripMenuItem"
        Me.ComercialToolStripMenuItem.Size = New System.Drawing.Size(78, 21)
        Me.ComercialToolStripMenuItem.Text = "Comercial"
        Me.ComercialToolStripMenuItem.Visible = False
        '
        'BaseClientesToolStripMenuItem
        '
        Me.BaseClientesToolStripMenuItem.Name = "BaseClientesToolStripMenuItem"
        Me.BaseClientesToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.BaseClientesToolStripMenuItem.Text = "Base clientes"
        '
        'NuevaEntradaToolStripMenuItem
        '
        Me.NuevaEntradaToolStripMenuItem.Name = "NuevaEntradaToolStripMenuItem"
        Me.NuevaEntradaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.NuevaEntradaToolStripMenuItem.Text = "Nueva entrada"
        '
        'SGMToolStripMenuItem1
        '
        Me.SGMToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaClientesToolStripMenuItem, Me.ControlEntradasYSalidasToolStripMenuItem, Me.ControlUsuariosToolStripMenuItem, Me.ControlUsuariosSGMEmpresasToolStripMenuItem, Me.GestiónPartesGSHToolStripMenuItem})
        Me.SGMToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGMToolStripMenuItem1.Name = "SGMToolStripMenuItem1"
        Me.SGMToolStripMenuItem1.Size = New System.Drawing.Size(48, 21)
        Me.SGMToolStripMenuItem1.Text = "SGM"
        Me.SGMToolStripMenuItem1.Visible = False
        '
        'AltaClientesToolStripMenuItem
        '
        Me.AltaClientesToolStripMenuItem.Name = "AltaClientesToolStripMenuItem"
        Me.AltaClientesToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.AltaClientesToolStripMenuItem.Text = "Alta Clientes"
        '
        'ControlEntradasYSalidasToolStripMenuItem
        '
        Me.ControlEntradasYSalidasToolStripMenuItem.Name = "ControlEntradasYSalidasToolStripMenuItem"
        Me.ControlEntradasYSalidasToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ControlEntradasYSalidasToolStripMenuItem.Text = "Control entradas y salidas"
        '
        'ControlUsuariosToolStripMenuItem
        '
        Me.ControlUsuariosToolStripMenuItem.Name = "ControlUsuariosToolStripMenuItem"
        Me.ControlUsuariosToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ControlUsuariosToolStripMenuItem.Text = "Control usuarios"
        '
        'ControlUsuariosSGMEmpresasToolStripMenuItem
        '
        Me.ControlUsuariosSGMEmpresasToolStripMenuItem.Name = "ControlUsuariosSGMEmpresasToolStripMenuItem"
        Me.ControlUsuariosSGMEmpresasToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ControlUsuariosSGMEmpresasToolStripMenuItem.Text = "Control usuarios SGM Empresas"
        '
        'GestiónPartesGSHToolStripMenuItem
        '
        Me.GestiónPartesGSHToolStripMenuItem.Name = "GestiónPartesGSHToolStripMenuItem"
        Me.GestiónPartesGSHToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.GestiónPartesGSHToolStripMenuItem.Text = "Gestión partes GSH"
        '
        'MaestroToolStripMenuI
        '
        Me.MaestroToolStripMenuI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambiarBBDDToolStripMenuItem, Me.ControlContratosToolStripMenuItem, Me.ControlCoordinadoresToolStripMenuItem, Me.ControlComentríosToolStripMenuItem, Me.ControlCumpleañosToolStripMenuItem, Me.ControlDiferenciasToolStripMenuItem, Me.ControlExcepcionesFirmaToolStripMenuItem, Me.ControlFaltaEnSYDANIAToolStripMenuItem, Me.ControlFirmaConImagenToolStripMenuItem, Me.ControlFestivosToolStripMenuItem, Me.ControlHorasDoblesToolStripMenuItem, Me.ControlDeModificacionesToolStripMenuItem1, Me.ControlNocturnidadesToolStripMenuItem, Me.ControlNotasDPTOToolStripMenuItem, Me.ControlPlantillasDocLibreToolStripMenuItem, Me.ControlPrendasToolStripMenuItem, Me.ControlPreguntasToolStripMenuItem2, Me.ControlPresenciasToolStripMenuItem, Me.ControlTelefonosToolStripMenuItem, Me.ControlUsuariosToolStripMenuItem1, Me.DiasCotizadosDesdeHastaToolStripMenuItem, Me.ExcepcionesPRLToolStripMenuItem, Me.FuncionesPorCategoríaToolStripMenuItem, Me.ModificarHorasToolStripMenuItem, Me.QuitarPrimasToolStripMenuItem, Me.RevisiónConceptosNóminaToolStripMenuItem, Me.SubirPreciosToolStripMenuItem, Me.UnirTramosDeSiltraToolStripMenuItem, Me.PropagarUnitariosToolStripMenuItem, Me.CopiarUnitariosDeOUTAETTToolStripMenuItem})
        Me.MaestroToolStripMenuI.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaestroToolStripMenuI.Name = "MaestroToolStripMenuI"
        Me.MaestroToolStripMenuI.Size = New System.Drawing.Size(115, 21)
        Me.MaestroToolStripMenuI.Text = "Control maestro"
        Me.MaestroToolStripMenuI.Visible = False
        '
        'CambiarBBDDToolStripMenuItem
        '
        Me.CambiarBBDDToolStripMenuItem.Name = "CambiarBBDDToolStripMenuItem"
        Me.CambiarBBDDToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.CambiarBBDDToolStripMenuItem.Text = "Cambiar BBDD"
        '
        'ControlContratosToolStripMenuItem
        '
        Me.ControlContratosToolStripMenuItem.Name = "ControlContratosToolStripMenuItem"
        Me.ControlContratosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlContratosToolStripMenuItem.Text = "Control Contratos"
        '
        'ControlCoordinadoresToolStripMenuItem
        '
        Me.ControlCoordinadoresToolStripMenuItem.Name = "ControlCoordinadoresToolStripMenuItem"
        Me.ControlCoordinadoresToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlCoordinadoresToolStripMenuItem.Text = "Control Coordinadores"
        '
        'ControlComentríosToolStripMenuItem
        '
        Me.ControlComentríosToolStripMenuItem.Name = "ControlComentríosToolStripMenuItem"
        Me.ControlComentríosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlComentríosToolStripMenuItem.Text = "Control Comentríos"
        '
        'ControlCumpleañosToolStripMenuItem
        '
        Me.ControlCumpleañosToolStripMenuItem.Name = "ControlCumpleañosToolStripMenuItem"
        Me.ControlCumpleañosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlCumpleañosToolStripMenuItem.Text = "Control Cumpleaños"
        '
        'ControlDiferenciasToolStripMenuItem
        '
        Me.ControlDiferenciasToolStripMenuItem.Name = "ControlDiferenciasToolStripMenuItem"
        Me.ControlDiferenciasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlDiferenciasToolStripMenuItem.Text = "Control Diferencias"
        '
        'ControlExcepcionesFirmaToolStripMenuItem
        '
        Me.ControlExcepcionesFirmaToolStripMenuItem.Name = "ControlExcepcionesFirmaToolStripMenuItem"
        Me.ControlExcepcionesFirmaToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlExcepcionesFirmaToolStripMenuItem.Text = "Control Excepciones firma"
        '
        'ControlFaltaEnSYDANIAToolStripMenuItem
        '
        Me.ControlFaltaEnSYDANIAToolStripMenuItem.Name = "ControlFaltaEnSYDANIAToolStripMenuItem"
        Me.ControlFaltaEnSYDANIAToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlFaltaEnSYDANIAToolStripMenuItem.Text = "Control Falta en SYDANIA"
        '
        'ControlFirmaConImagenToolStripMenuItem
        '
        Me.ControlFirmaConImagenToolStripMenuItem.Name = "ControlFirmaConImagenToolStripMenuItem"
        Me.ControlFirmaConImagenToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlFirmaConImagenToolStripMenuItem.Text = "Control firma con imagen"
        '
        'ControlFestivosToolStripMenuItem
        '
        Me.ControlFestivosToolStripMenuItem.Name = "ControlFestivosToolStripMenuItem"
        Me.ControlFestivosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlFestivosToolStripMenuItem.Text = "Control festivos"
        '
        'ControlHorasDoblesToolStripMenuItem
        '
        Me.ControlHorasDoblesToolStripMenuItem.Name = "ControlHorasDoblesToolStripMenuItem"
        Me.ControlHorasDoblesToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlHorasDoblesToolStripMenuItem.Text = "Control horas dobles"
        '
        'ControlDeModificacionesToolStripMenuItem1
        '
        Me.ControlDeModificacionesToolStripMenuItem1.Name = "ControlDeModificacionesToolStripMenuItem1"
        Me.ControlDeModificacionesToolStripMenuItem1.Size = New System.Drawing.Size(254, 22)
        Me.ControlDeModificacionesToolStripMenuItem1.Text = "Control Modificaciones"
        '
        'ControlNocturnidadesToolStripMenuItem
        '
        Me.ControlNocturnidadesToolStripMenuItem.Name = "ControlNocturnidadesToolStripMenuItem"
        Me.ControlNocturnidadesToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlNocturnidadesToolStripMenuItem.Text = "Control Nocturnidades"
        '
        'ControlNotasDPTOToolStripMenuItem
        '
        Me.ControlNotasDPTOToolStripMenuItem.Name = "ControlNotasDPTOToolStripMenuItem"
        Me.ControlNotasDPTOToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlNotasDPTOToolStripMenuItem.Text = "Control Notas DPTO"
        '
        'ControlPlantillasDocLibreToolStripMenuItem
        '
        Me.ControlPlantillasDocLibreToolStripMenuItem.Name = "ControlPlantillasDocLibreToolStripMenuItem"
        Me.ControlPlantillasDocLibreToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlPlantillasDocLibreToolStripMenuItem.Text = "Control plantillas doc libre"
        '
        'ControlPrendasToolStripMenuItem
        '
        Me.ControlPrendasToolStripMenuItem.Name = "ControlPrendasToolStripMenuItem"
        Me.ControlPrendasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlPrendasToolStripMenuItem.Text = "Control Prendas"
        '
        'ControlPreguntasToolStripMenuItem2
        '
        Me.ControlPreguntasToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreguntasToolStripMenuItem1, Me.RespuestasToolStripMenuItem, Me.DiasToolStripMenuItem})
        Me.ControlPreguntasToolStripMenuItem2.Name = "ControlPreguntasToolStripMenuItem2"
        Me.ControlPreguntasToolStripMenuItem2.Size = New System.Drawing.Size(254, 22)
        Me.ControlPreguntasToolStripMenuItem2.Text = "Control Preguntas"
        '
        'PreguntasToolStripMenuItem1
        '
        Me.PreguntasToolStripMenuItem1.Name = "PreguntasToolStripMenuItem1"
        Me.PreguntasToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.PreguntasToolStripMenuItem1.Text = "Preguntas"
        '
        'RespuestasToolStripMenuItem
        '
        Me.RespuestasToolStripMenuItem.Name = "RespuestasToolStripMenuItem"
        Me.RespuestasToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.RespuestasToolStripMenuItem.Text = "Respuestas"
        '
        'DiasToolStripMenuItem
        '
        Me.DiasToolStripMenuItem.Name = "DiasToolStripMenuItem"
        Me.DiasToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.DiasToolStripMenuItem.Text = "Dias"
        '
        'ControlPresenciasToolStripMenuItem
        '
        Me.ControlPresenciasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PresenciasPorMesesToolStripMenuItem, Me.PresenciasPorAñosToolStripMenuItem, Me.ComparativaPorAñosToolStripMenuItem})
        Me.ControlPresenciasToolStripMenuItem.Name = "ControlPresenciasToolStripMenuItem"
        Me.ControlPresenciasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlPresenciasToolStripMenuItem.Text = "Control presencias"
        '
        'PresenciasPorMesesToolStripMenuItem
        '
        Me.PresenciasPorMesesToolStripMenuItem.Name = "PresenciasPorMesesToolStripMenuItem"
        Me.PresenciasPorMesesToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.PresenciasPorMesesToolStripMenuItem.Text = "Presencias por mes"
        '
        'PresenciasPorAñosToolStripMenuItem
        '
        Me.PresenciasPorAñosToolStripMenuItem.Name = "PresenciasPorAñosToolStripMenuItem"
        Me.PresenciasPorAñosToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.PresenciasPorAñosToolStripMenuItem.Text = "Presencias por año"
        '
        'ComparativaPorAñosToolStripMenuItem
        '
        Me.ComparativaPorAñosToolStripMenuItem.Name = "ComparativaPorAñosToolStripMenuItem"
        Me.ComparativaPorAñosToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ComparativaPorAñosToolStripMenuItem.Text = "Comparativa por años"
        '
        'ControlTelefonosToolStripMenuItem
        '
        Me.ControlTelefonosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AsignarTelefonoToolStripMenuItem1})
        Me.ControlTelefonosToolStripMenuItem.Name = "ControlTelefonosToolStripMenuItem"
        Me.ControlTelefonosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlTelefonosToolStripMenuItem.Text = "Control Telefonos"
        '
        'AsignarTelefonoToolStripMenuItem1
        '
        Me.AsignarTelefonoToolStripMenuItem1.Name = "AsignarTelefonoToolStripMenuItem1"
        Me.AsignarTelefonoToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.AsignarTelefonoToolStripMenuItem1.Text = "Asignar telefono"
        '
        'ControlUsuariosToolStripMenuItem1
        '
        Me.ControlUsuariosToolStripMenuItem1.Name = "ControlUsuariosToolStripMenuItem1"
        Me.ControlUsuariosToolStripMenuItem1.Size = New System.Drawing.Size(254, 22)
        Me.ControlUsuariosToolStripMenuItem1.Text = "Control Usuarios"
        '
        'DiasCotizadosDesdeHastaToolStripMenuItem
        '
        Me.DiasCotizadosDesdeHastaToolStripMenuItem.Name = "DiasCotizadosDesdeHastaToolStripMenuItem"
        Me.DiasCotizadosDesdeHastaToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.DiasCotizadosDesdeHastaToolStripMenuItem.Text = "Dias Cotizados Desde/Hasta"
        '
        'ExcepcionesPRLToolStripMenuItem
        '
        Me.ExcepcionesPRLToolStripMenuItem.Name = "ExcepcionesPRLToolStripMenuItem"
        Me.ExcepcionesPRLToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ExcepcionesPRLToolStripMenuItem.Text = "Excepciones PRL"
        '
        'FuncionesPorCategoríaToolStripMenuItem
        '
        Me.FuncionesPorCategoríaToolStripMenuItem.Name = "FuncionesPorCategoríaToolStripMenuItem"
        Me.FuncionesPorCategoríaToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.FuncionesPorCategoríaToolStripMenuItem.Text = "Funciones por categoría"
        '
        'ModificarHorasToolStripMenuItem
        '
        Me.ModificarHorasToolStripMenuItem.Name = "ModificarHorasToolStripMenuItem"
        Me.ModificarHorasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ModificarHorasToolStripMenuItem.Text = "Modificar horas"
        '
        'QuitarPrimasToolStripMenuItem
        '
        Me.QuitarPrimasToolStripMenuItem.Name = "QuitarPrimasToolStripMenuItem"
        Me.QuitarPrimasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.QuitarPrimasToolStripMenuItem.Text = "Quitar Primas"
        '
        'RevisiónConceptosNóminaToolStripMenuItem
        '
        Me.RevisiónConceptosNóminaToolStripMenuItem.Name = "RevisiónConceptosNóminaToolStripMenuItem"
        Me.RevisiónConceptosNóminaToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.RevisiónConceptosNóminaToolStripMenuItem.Text = "Revisión Conceptos Nómina"
        '
        'SubirPreciosToolStripMenuItem
        '
        Me.SubirPreciosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturaciónToolStripMenuItem, Me.NóminasToolStripMenuItem})
        Me.SubirPreciosToolStripMenuItem.Name = "SubirPreciosToolStripMenuItem"
        Me.SubirPreciosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SubirPreciosToolStripMenuItem.Text = "Subir precios"
        '
        'FacturaciónToolStripMenuItem
        '
        Me.FacturaciónToolStripMenuItem.Name = "FacturaciónToolStripMenuItem"
        Me.FacturaciónToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.FacturaciónToolStripMenuItem.Text = "Facturación"
        '
        'NóminasToolStripMenuItem
        '
        Me.NóminasToolStripMenuItem.Name = "NóminasToolStripMenuItem"
        Me.NóminasToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.NóminasToolStripMenuItem.Text = "Nóminas"
        '
        'UnirTramosDeSiltraToolStripMenuItem
        '
        Me.UnirTramosDeSiltraToolStripMenuItem.Name = "UnirTramosDeSiltraToolStripMenuItem"
        Me.UnirTramosDeSiltraToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.UnirTramosDeSiltraToolStripMenuItem.Text = "Unir tramos de Siltra"
        '
        'PropagarUnitariosToolStripMenuItem
        '
        Me.PropagarUnitariosToolStripMenuItem.Name = "PropagarUnitariosToolStripMenuItem"
        Me.PropagarUnitariosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.PropagarUnitariosToolStripMenuItem.Text = "Propagar unitarios"
        '
        'CopiarUnitariosDeOUTAETTToolStripMenuItem
        '
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem.Name = "CopiarUnitariosDeOUTAETTToolStripMenuItem"
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem.Text = "Copiar unitarios de OUT a ETT"
        '
        'EDUCAToolStripMenuItem
        '
        Me.EDUCAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormaciónToolStripMenuItem, Me.ControlTablasToolStripMenuItem, Me.CandidatosToolStripMenuItem, Me.TrabajadoresToolStripMenuItem1})
        Me.EDUCAToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EDUCAToolStripMenuItem.Name = "EDUCAToolStripMenuItem"
        Me.EDUCAToolStripMenuItem.Size = New System.Drawing.Size(61, 21)
        Me.EDUCAToolStripMenuItem.Text = "EDUCA"
        Me.EDUCAToolStripMenuItem.Visible = False
        '
        'FormaciónToolStripMenuItem
        '
        Me.FormaciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoCursoToolStripMenuItem1, Me.GestionarCursoToolStripMenuItem})
        Me.FormaciónToolStripMenuItem.Name = "FormaciónToolStripMenuItem"
        Me.FormaciónToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.FormaciónToolStripMenuItem.Text = "Formación"
        '
        'NuevoCursoToolStripMenuItem1
        '
        Me.NuevoCursoToolStripMenuItem1.Name = "NuevoCursoToolStripMenuItem1"
        Me.NuevoCursoToolStripMenuItem1.Size = New System.Drawing.Size(163, 22)
        Me.NuevoCursoToolStripMenuItem1.Text = "Nuevo Curso"
        '
        'GestionarCursoToolStripMenuItem
        '
        Me.GestionarCursoToolStripMenuItem.Name = "GestionarCursoToolStripMenuItem"
        Me.GestionarCursoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.GestionarCursoToolStripMenuItem.Text = "Control Cursos"
        '
        'ControlTablasToolStripMenuItem
        '
        Me.ControlTablasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ControlProfesoresToolStripMenuItem, Me.ControlPromocionesToolStripMenuItem, Me.ControlTipoCursoToolStripMenuItem})
        Me.ControlTablasToolStripMenuItem.Name = "ControlTablasToolStripMenuItem"
        Me.ControlTablasToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ControlTablasToolStripMenuItem.Text = "Control Tablas"
        '
        'ControlProfesoresToolStripMenuItem
        '
        Me.ControlProfesoresToolStripMenuItem.Name = "ControlProfesoresToolStripMenuItem"
        Me.ControlProfesoresToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ControlProfesoresToolStripMenuItem.Text = "Control Profesores"
        '
        'ControlPromocionesToolStripMenuItem
        '
        Me.ControlPromocionesToolStripMenuItem.Name = "ControlPromocionesToolStripMenuItem"
        Me.ControlPromocionesToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ControlPromocionesToolStripMenuItem.Text = "Control Promociones"
        '
        'ControlTipoCursoToolStripMenuItem
        '
        Me.ControlTipoCursoToolStripMenuItem.Name = "ControlTipoCursoToolStripMenuItem"
        Me.ControlTipoCursoToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ControlTipoCursoToolStripMenuItem.Text = "Control Tipo Curso"
        '
        'CandidatosToolStripMenuItem
        '
        Me.CandidatosToolStripMenuItem.Name = "CandidatosToolStripMenuItem"
        Me.CandidatosToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.CandidatosToolStripMenuItem.Text = "Candidatos"
        '
        'TrabajadoresToolStripMenuItem1
        '
        Me.TrabajadoresToolStripMenuItem1.Name = "TrabajadoresToolStripMenuItem1"
        Me.TrabajadoresToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.TrabajadoresToolStripMenuItem1.Text = "Trabajadores"
        '
        'GestiónToolStripMenuItem
        '
        Me.GestiónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerPeticionesToolStripMenuItem1, Me.CuadranteToolStripMenuItem1, Me.NuevasPeticionesToolStripMenuItem})
        Me.GestiónToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GestiónToolStripMenuItem.Name = "GestiónToolStripMenuItem"
        Me.GestiónToolStripMenuItem.Size = New System.Drawing.Size(125, 21)
        Me.GestiónToolStripMenuItem.Text = "Control Operativo"
        Me.GestiónToolStripMenuItem.Visible = False
        '
        'VerPeticionesToolStripMenuItem1
        '
        Me.VerPeticionesToolStripMenuItem1.Name = "VerPeticionesToolStripMenuItem1"
        Me.VerPeticionesToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.VerPeticionesToolStripMenuItem1.Text = "Control Peticiones"
        '
        'CuadranteToolStripMenuItem1
        '
        Me.CuadranteToolStripMenuItem1.Name = "CuadranteToolStripMenuItem1"
        Me.CuadranteToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.CuadranteToolStripMenuItem1.Text = "Cuadrante"
        '
        'NuevasPeticionesToolStripMenuItem
        '
        Me.NuevasPeticionesToolStripMenuItem.Name = "NuevasPeticionesToolStripMenuItem"
        Me.NuevasPeticionesToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.NuevasPeticionesToolStripMenuItem.Text = "Nuevas Peticiones"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListadosToolStripMenuItem})
        Me.ToolStripMenuItem3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(68, 21)
        Me.ToolStripMenuItem3.Text = "Listados"
        Me.ToolStripMenuItem3.Visible = False
        '
        'ListadosToolStripMenuItem
        '
        Me.ListadosToolStripMenuItem.Name = "ListadosToolStripMenuItem"
        Me.ListadosToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ListadosToolStripMenuItem.Text = "Listado de Personal"
        '
        'RRHHToolStripMenuIregistro
        '
        Me.RRHHToolStripMenuIregistro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PRLToolStripMenuItem, Me.AñadirCursoTrabajadorToolStripMenuItem, Me.ControlCursosToolStripMenuItem, Me.ControlEntregasToolStripMenuItem, Me.AñadirAlAlmacénToolStripMenuItem, Me.ControlUniformesEntregadosToolStripMenuItem, Me.CuadranteCursosToolStripMenuItem, Me.EnviarDocumentoWordToolStripMenuItem1, Me.CrearDiplomasToolStripMenuItem, Me.MelmeniaToolStripMenuItem})
        Me.RRHHToolStripMenuIregistro.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.RRHHToolStripMenuIregistro.Name = "RRHHToolStripMenuIregistro"
        Me.RRHHToolStripMenuIregistro.Size = New System.Drawing.Size(54, 21)
        Me.RRHHToolStripMenuIregistro.Text = "RRHH"
        Me.RRHHToolStripMenuIregistro.Visible = False
        '
        'PRLToolStripMenuItem
        '
        Me.PRLToolStripMenuItem.Name = "PRLToolStripMenuItem"
        Me.PRLToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.PRLToolStripMenuItem.Text = "Pendientes de firma PRL"
        '
        'AñadirCursoTrabajadorToolStripMenuItem
        '
        Me.AñadirCursoTrabajadorToolStripMenuItem.Name = "AñadirCursoTrabajadorToolStripMenuItem"
        Me.AñadirCursoTrabajadorToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.AñadirCursoTrabajadorToolStripMenuItem.Text = "Asignar cursos"
        Me.AñadirCursoTrabajadorToolStripMenuItem.Visible = False
        '
        'ControlCursosToolStripMenuItem
        '
        Me.ControlCursosToolStripMenuItem.Name = "ControlCursosToolStripMenuItem"
        Me.ControlCursosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlCursosToolStripMenuItem.Text = "Control cursos"
        Me.ControlCursosToolStripMenuItem.Visible = False
        '
        'ControlEntregasToolStripMenuItem
        '
        Me.ControlEntregasToolStripMenuItem.Name = "ControlEntregasToolStripMenuItem"
        Me.ControlEntregasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlEntregasToolStripMenuItem.Text = "entregar uniforme"
        '
        'AñadirAlAlmacénToolStripMenuItem
        '
        Me.AñadirAlAlmacénToolStripMenuItem.Name = "AñadirAlAlmacénToolStripMenuItem"
        Me.AñadirAlAlmacénToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.AñadirAlAlmacénToolStripMenuItem.Text = "Añadir al almacén"
        '
        'ControlUniformesEntregadosToolStripMenuItem
        '
        Me.ControlUniformesEntregadosToolStripMenuItem.Name = "ControlUniformesEntregadosToolStripMenuItem"
        Me.ControlUniformesEntregadosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ControlUniformesEntregadosToolStripMenuItem.Text = "Control Uniformes entregados"
        '
        'CuadranteCursosToolStripMenuItem
        '
        Me.CuadranteCursosToolStripMenuItem.Name = "CuadranteCursosToolStripMenuItem"
        Me.CuadranteCursosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.CuadranteCursosToolStripMenuItem.Text = "Cuadrante cursos"
        Me.CuadranteCursosToolStripMenuItem.Visible = False
        '
        'EnviarDocumentoWordToolStripMenuItem1
        '
        Me.EnviarDocumentoWordToolStripMenuItem1.Name = "EnviarDocumentoWordToolStripMenuItem1"
        Me.EnviarDocumentoWordToolStripMenuItem1.Size = New System.Drawing.Size(254, 22)
        Me.EnviarDocumentoWordToolStripMenuItem1.Text = "Enviar documento word"
        '
        'CrearDiplomasToolStripMenuItem
        '
        Me.CrearDiplomasToolStripMenuItem.Name = "CrearDiplomasToolStripMenuItem"
        Me.CrearDiplomasToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.CrearDiplomasToolStripMenuItem.Text = "Crear diplomas"
        '
        'MelmeniaToolStripMenuItem
        '
        Me.MelmeniaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FaltaEnSYDANIAToolStripMenuItem1, Me.PropagarUnitariosToolStripMenuItem1, Me.ConfigurarDescansosToolStripMenuItem, Me.AsignarCursosPorCategoríaToolStripMenuItem, Me.CopiarUnitariosDeOUTAETTToolStripMenuItem1})
        Me.MelmeniaToolStripMenuItem.Name = "MelmeniaToolStripMenuItem"
        Me.MelmeniaToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.MelmeniaToolStripMenuItem.Text = "Melmenia"
        Me.MelmeniaToolStripMenuItem.Visible = False
        '
        'FaltaEnSYDANIAToolStripMenuItem1
        '
        Me.FaltaEnSYDANIAToolStripMenuItem1.Name = "FaltaEnSYDANIAToolStripMenuItem1"
        Me.FaltaEnSYDANIAToolStripMenuItem1.Size = New System.Drawing.Size(254, 22)
        Me.FaltaEnSYDANIAToolStripMenuItem1.Text = "Falta en SYDANIA"
        '
        'PropagarUnitariosToolStripMenuItem1
        '
        Me.PropagarUnitariosToolStripMenuItem1.Name = "PropagarUnitariosToolStripMenuItem1"
        Me.PropagarUnitariosToolStripMenuItem1.Size = New System.Drawing.Size(254, 22)
        Me.PropagarUnitariosToolStripMenuItem1.Text = "Propagar unitarios"
        '
        'ConfigurarDescansosToolStripMenuItem
        '
        Me.ConfigurarDescansosToolStripMenuItem.Name = "ConfigurarDescansosToolStripMenuItem"
        Me.ConfigurarDescansosToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ConfigurarDescansosToolStripMenuItem.Text = "Configurar descansos"
        '
        'AsignarCursosPorCategoríaToolStripMenuItem
        '
        Me.AsignarCursosPorCategoríaToolStripMenuItem.Name = "AsignarCursosPorCategoríaToolStripMenuItem"
        Me.AsignarCursosPorCategoríaToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.AsignarCursosPorCategoríaToolStripMenuItem.Text = "Asignar cursos por categoría"
        '
        'CopiarUnitariosDeOUTAETTToolStripMenuItem1
        '
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem1.Name = "CopiarUnitariosDeOUTAETTToolStripMenuItem1"
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem1.Size = New System.Drawing.Size(254, 22)
        Me.CopiarUnitariosDeOUTAETTToolStripMenuItem1.Text = "Copiar unitarios de OUT a ETT"
        '
        'PeticionesUsuarioToolStripMenuItem
        '
        Me.PeticionesUsuarioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConciliaciónYStatusToolStripMenuItem, Me.NuevaPeticionToolStripMenuItem, Me.PeticionesToolStripMenuItem, Me.ControlConciliacionesToolStripMenuItem, Me.ControlPorTrabajadoresToolStripMenuItem, Me.ControlRatiosToolStripMenuItem1})
        Me.PeticionesUsuarioToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PeticionesUsuarioToolStripMenuItem.Name = "PeticionesUsuarioToolStripMenuItem"
        Me.PeticionesUsuarioToolStripMenuItem.Size = New System.Drawing.Size(127, 21)
        Me.PeticionesUsuarioToolStripMenuItem.Text = "Peticiones Usuario"
        Me.PeticionesUsuarioToolStripMenuItem.Visible = False
        '
        'ConciliaciónYStatusToolStripMenuItem
        '
        Me.ConciliaciónYStatusToolStripMenuItem.Name = "ConciliaciónYStatusToolStripMenuItem"
        Me.ConciliaciónYStatusToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ConciliaciónYStatusToolStripMenuItem.Text = "Conciliación y status"
        '
        'NuevaPeticionToolStripMenuItem
        '
        Me.NuevaPeticionToolStripMenuItem.Name = "NuevaPeticionToolStripMenuItem"
        Me.NuevaPeticionToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.NuevaPeticionToolStripMenuItem.Text = "Nueva Peticion"
        '
        'PeticionesToolStripMenuItem
        '
        Me.PeticionesToolStripMenuItem.Name = "PeticionesToolStripMenuItem"
        Me.PeticionesToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PeticionesToolStripMenuItem.Text = "Ver Peticiones"
        '
        'ControlConciliacionesToolStripMenuItem
        '
        Me.ControlConciliacionesToolStripMenuItem.Name = "ControlConciliacionesToolStripMenuItem"
        Me.ControlConciliacionesToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ControlConciliacionesToolStripMenuItem.Text = "Cuadrante"
        '
        'ControlPorTrabajadoresToolStripMenuItem
        '
        Me.ControlPorTrabajadoresToolStripMenuItem.Name = "ControlPorTrabajadoresToolStripMenuItem"
        Me.ControlPorTrabajadoresToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ControlPorTrabajadoresToolStripMenuItem.Text = "Control por Trabajadores"
        Me.ControlPorTrabajadoresToolStripMenuItem.Visible = False
        '
        'ControlRatiosToolStripMenuItem1
        '
        Me.ControlRatiosToolStripMenuItem1.Name = "ControlRatiosToolStripMenuItem1"
        Me.ControlRatiosToolStripMenuItem1.Size = New System.Drawing.Size(225, 22)
        Me.ControlRatiosToolStripMenuItem1.Text = "Control ratios"
        Me.ControlRatiosToolStripMenuItem1.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TextBoxBusMenu)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1576, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(137, 30)
        Me.Panel3.TabIndex = 1
        '
        'TextBoxBusMenu
        '
        Me.TextBoxBusMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxBusMenu.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.TextBoxBusMenu.Location = New System.Drawing.Point(3, 4)
        Me.TextBoxBusMenu.Name = "TextBoxBusMenu"
        Me.TextBoxBusMenu.Size = New System.Drawing.Size(132, 22)
        Me.TextBoxBusMenu.TabIndex = 0
        '
        'Timer6
        '
        Me.Timer6.Interval = 60000
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox4.Image = My.Resources.Resources.cancelar
        Me.PictureBox4.InitialImage = My.Resources.Resources.cancelar
        Me.PictureBox4.Location = New System.Drawing.Point(1293, 373)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(19, 18)
        Me.PictureBox4.TabIndex = 14
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox3.Image = My.Resources.Resources.OK2
        Me.PictureBox3.InitialImage = My.Resources.Resources.OK2
        Me.PictureBox3.Location = New System.Drawing.Point(1268, 373)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(19, 18)
        Me.PictureBox3.TabIndex = 13
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(1279, 269)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox2.TabIndex = 11
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'MDIMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1713, 870)
        Me.Controls.Add(Me.PanelContenedor)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.FlowLayoutbotones)
        Me.Controls.Add(Me.DataGridViewsc)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "MDIMenu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.DataGridViewsc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelContenedor.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AsignarCursosPorCategoríaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsignarUniformeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarDescansosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlEntregasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlRatiosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiarUnitariosDeOUTAETTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiarUnitariosDeOUTAETTToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoblarHorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MelmeniaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PunteoETTDeOUTComidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UniformesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
