Partial Class MDIMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents TrabajadoresToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GestiónToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerPeticionesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CuadranteToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents NuevasPeticionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ListadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RRHHToolStripMenuIregistro As ToolStripMenuItem
    Friend WithEvents PRLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PeticionesUsuarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConciliaciónYStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NuevaPeticionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PeticionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlConciliacionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlPorTrabajadoresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ConvenioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AtrasosPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AtrasosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlAtrasosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlAnticiposNYXToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlCursoPrlToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AñadirCursoTrabajadorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlCursosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrabajadoresDeBajaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlCursosToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ListadoTrabajadoresPorMesesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CuadranteAnualToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SubirPreciosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FacturaciónToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NóminasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlEntregasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AñadirAlAlmacénToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlUniformesEntregadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ActualizarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlRatiosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlTotalTrabajadorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel22 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabeledu As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabeleduc As ToolStripStatusLabel
    Friend WithEvents ExcepcionesPRLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasandoToolStripMenuItem As ToolStripMenuItem
End Class
