Partial Class frmPresTent
    Inherits System.Windows.Forms.Form

    Friend WithEvents SeguimeintosPorWhatsAppEnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SegWhatsAppToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents InformeDeCobrosPotencialesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesgloseDeCostosYGastosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelaciónDeValoresDeCuotasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TiposDeCobrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformeDeCobrosDetalladosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiosDeMonedasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecapitulationOfContractsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesgloseCambioDeMonedaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorSucursalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorEmpleadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActivarEquipoRemotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetirarEquipoRemotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator62 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExtenderCapacidadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActivarSoporteEquiposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarSoporteAPIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents txtStatusLog As System.Windows.Forms.TextBox
    Public WithEvents txtStatusLog2 As System.Windows.Forms.TextBox
    Public WithEvents txtStatusLog3 As System.Windows.Forms.TextBox
    Public WithEvents txtStatusLog4 As System.Windows.Forms.TextBox
    Public WithEvents txtStatusLog5 As System.Windows.Forms.TextBox
    Public WithEvents txtStatusLog6 As System.Windows.Forms.TextBox
    Friend WithEvents RegistrarOtrosIngresosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TipoDePréstamosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModoDeGestiónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtrosIngresosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpleadosBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabInicio As System.Windows.Forms.TabPage
    Friend WithEvents lblHistorialAlertasInformativas As Label
    Friend WithEvents oInicioControl As CoreBase.InicioControl
    Friend WithEvents logoPictureBox As PictureBox
    Friend WithEvents ReportesFiscalesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReporteTrimestralSARToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReporteSARToolStripMenuItem As ToolStripMenuItem
End Class
