Partial Class MDIMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents ControlEntradasYSalidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlUsuariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlUsuariosSGMEmpresasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestiónPartesGSHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaestroToolStripMenuI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiarBBDDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlContratosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlCoordinadoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlComentríosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlCumpleañosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlDiferenciasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlExcepcionesFirmaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlFaltaEnSYDANIAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlFirmaConImagenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlFestivosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlHorasDoblesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlDeModificacionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlNocturnidadesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlNotasDPTOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlPrendasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlPreguntasToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreguntasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RespuestasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlPresenciasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlTelefonosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsignarTelefonoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlUsuariosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnirTramosDeSiltraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RevisiónConceptosNóminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiasCotizadosDesdeHastaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EDUCAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoCursoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestionarCursoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlTablasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlProfesoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlPromocionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlTipoCursoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CandidatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
