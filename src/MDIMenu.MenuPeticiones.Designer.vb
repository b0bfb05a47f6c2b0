Partial Class MDIMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents NuevaPeticionToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PresenciasSinCubrirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerPeticionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PeticionesDeLosClientesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LeyendaExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InformacionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CandidatosToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BuscarTrabajadorEnSYDANIAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GestiónComentríosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GestiónSEPEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisponibilidadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnvíoBajaVoluntariaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiasTrabajadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiasCotizadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrabajadorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EmpresaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdministraciónToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CerrarSolicitudesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CobrarUniformesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContratosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UsuariosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PedalesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InactividadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClientesObligadosFirmaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EmbargosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CuadrantesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ETTToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PorHorasToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ERTEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FicherosTC2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GestiónParcialidadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MandarRespuestraSEPEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiferenciasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PartesMovilidadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProcedimientosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PunteoHorasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PendientesDeCerrarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ETTToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PunteoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PunteoEspecial1995204022681000ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OutsourcingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
