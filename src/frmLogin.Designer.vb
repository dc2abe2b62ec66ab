Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    Friend PTent As frmPresTent
    Friend PTentEncap As frmPrestentMDI
    Friend WithEvents tmrRestore As System.Windows.Forms.Timer
    Friend WithEvents lnkGuardarEmpresa As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCargarEmpresa As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents tmrSplash As System.Windows.Forms.Timer
    Friend WithEvents tmrAutoClose As System.Windows.Forms.Timer
    Friend WithEvents lnkAsistencia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDemo As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tmrShow As System.Windows.Forms.Timer
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ServerContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SQLServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrLoading As System.Windows.Forms.Timer
    Friend WithEvents txtTarget As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuAyuda As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lnkMultiEmpresas As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdEntrar As System.Windows.Forms.Button
    Friend WithEvents RecuperarClaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsandoUsuarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsandoEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdquirisSistemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SistemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EntrenamientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParticiparEnMejorarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprarConTarjetaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprarSinPagarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdquirirLicenciaGratisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EntrenamientoGratisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideosDeEntrenamientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeUsoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactarnosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IniciarSesiónDeAsistenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrepararToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServidorIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EncapsularToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TamañoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AsistenciaRemotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActualizarConParcheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picRemoteServer As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPreparar As System.Windows.Forms.Button
    Friend WithEvents cmdFix As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdFix2 As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReiniciarContabiliadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarHospedajeDeDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents topProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdFix3 As System.Windows.Forms.Button
    Friend WithEvents cmdFix4 As System.Windows.Forms.Button
    Friend WithEvents txtTest As System.Windows.Forms.TextBox
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents credencialBox As System.Windows.Forms.GroupBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents cbxAcceso As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdAddUser As System.Windows.Forms.Button
    Friend WithEvents addUserBox As System.Windows.Forms.GroupBox
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend tempDebugRow As CoreDB.PresTentDS.spDebugRow
    Private activateThread As System.Threading.Thread
    Private refreshTread As System.Threading.Thread
    Private refreshBarThread As System.Threading.Thread
    Public CuentaSQLDB As String
    Public curPais As String
    Private oModoDeUso As frmModoInicial
    Private virtualFileText As String
    Private splashThread As System.Threading.Thread
    Public Event doRefresh As doRefreshEventHandler
    Public Event PrepareConnections As PrepareConnectionsEventHandler
    Private threadLoadConnections As System.Threading.Thread
    Private installServerThread As System.Threading.Thread
    Private procesarListaDeRecibosThread As System.Threading.Thread
    Public Event doUpdateRegs As doUpdateRegsEventHandler
    Public Event updateInfo As updateInfoEventHandler
    Private runRepairThread As System.Threading.Thread
    Public curSelectedCorp As String
    Private oContainer As System.ComponentModel.Container
    Private curComponents As System.ComponentModel.ComponentCollection
    Private progPro As System.Diagnostics.Process
    Private curComponent As System.ComponentModel.Component
End Class
