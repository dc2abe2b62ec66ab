Partial Class frmPresTent
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmrMessages As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InformeParaCobrosHastaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CobrableEnCarteraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents infoCobrosHastaComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents RelaciónDePerfilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaldosProyectadosPorPagosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaldosAcumuladosAlCorteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntegrarPagosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdquirirLicenciaGratisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerDistribuidorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator56 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator57 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QPLayoutSistemaNominasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelaciónDePerfilesYCapitalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformesNóminasHastaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NóminasPorCarterasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nominasCarterasComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator58 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormularioDeSolicitudToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaldosCorrientesHastaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator59 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IniciarSesiónDeAsistenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator60 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformeDeCuotasVencidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecalcularMorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AplicarParcheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarServicioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator66 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExtenderSoporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarRespaldosRemotosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarHospedajeDeDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IngresarPagoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromocionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramarSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProcesarSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
