Partial Class MDIMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripStatusLabel33 As ToolStripStatusLabel
    Friend WithEvents InventarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AñadirInventarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheklistToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AgregarChecklistToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerInventarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerChecklistToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AuiditoriasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListadosToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DocumentosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnvioDocumentoLibreToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents VerDocumentosEnviadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PendientesFirmaConContratoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PendienteDeFirmaOtrosDocumentosToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PunteoFacturaciónToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel34 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatushoreca As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel37 As ToolStripStatusLabel
    Friend WithEvents CambioContratoEnSGToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CuadranteCursosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ControlPlantillasDocLibreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnviarDocumentoWordToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents QuitarPrimasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CrearDiplomasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MandarSMSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer6 As Timer
    Friend WithEvents Coordinador20ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConfigurarClientesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlumnosDeCursosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PresenciasPorMesesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PresenciasPorAñosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComparativaPorAñosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FuncionesPorCategoríaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PresupuestosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PartirPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnvioDeNominasAShercontrolToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificarHorasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PropagarUnitariosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NataliaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FaltaEnSYDANIAToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PropagarUnitariosToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents TSConexion As ToolStripStatusLabel
End Class
