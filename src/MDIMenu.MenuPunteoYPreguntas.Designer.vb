Partial Class MDIMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents PunteoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlPartesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OSLorleniaCastillaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoporteTrabajadorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlAntToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlDisponibilidadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlUniformesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreguntasToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreguntasToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RespuestasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgendaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgendaV2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuscarTrabajadoresConFiltroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlTabletsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncidenciasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MantenimitentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerUniformesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AñadirInactividadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AñadirAnexoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlUsuariosToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesarolloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartesLorleniaCastillaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PendientesCerrarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeerPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SqlbancosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiltrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnviarRechazoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeticionesFDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiltrosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrabajadoresFotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreguntasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CuadrantelibreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComercialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BaseClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevaEntradaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SGMToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
