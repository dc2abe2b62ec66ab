Imports CoreDB.clsConstant
Imports Config
Imports Debug

Partial Public Class frmLogin
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPassWord = New System.Windows.Forms.TextBox()
        Me.credencialBox = New System.Windows.Forms.GroupBox()
        Me.topProgressBar = New System.Windows.Forms.ProgressBar()
        Me.cmdEntrar = New System.Windows.Forms.Button()
        Me.lnkUpdate = New System.Windows.Forms.LinkLabel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lnkDemo = New System.Windows.Forms.LinkLabel()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lnkAsistencia = New System.Windows.Forms.LinkLabel()
        Me.lnkMultiEmpresas = New System.Windows.Forms.LinkLabel()
        Me.lnkGuardarEmpresa = New System.Windows.Forms.LinkLabel()
        Me.lnkCargarEmpresa = New System.Windows.Forms.LinkLabel()
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox()
        Me.cbxAcceso = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdAddUser = New System.Windows.Forms.Button()
        Me.addUserBox = New System.Windows.Forms.GroupBox()
        Me.txtTarget = New System.Windows.Forms.TextBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.tmrRestore = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.tmrSplash = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoClose = New System.Windows.Forms.Timer(Me.components)
        Me.tmrShow = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ServerContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SQLServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrLoading = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuAyuda = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdquirisSistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprarConTarjetaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprarSinPagarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdquirirLicenciaGratisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrepararToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServidorIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.EncapsularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TamañoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActualizarConParcheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReiniciarContabiliadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivarHospedajeDeDatosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecuperarClaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsandoUsuarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.UsandoEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EntrenamientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideosDeEntrenamientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EntrenamientoGratisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManualDeUsoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IniciarSesiónDeAsistenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsistenciaRemotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContactarnosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParticiparEnMejorarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ACercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.picRemoteServer = New System.Windows.Forms.PictureBox()
        Me.cmdPreparar = New System.Windows.Forms.Button()
        Me.cmdFix = New System.Windows.Forms.Button()
        Me.btnProgressBar = New System.Windows.Forms.ProgressBar()
        Me.cmdFix2 = New System.Windows.Forms.Button()
        Me.cmdFix3 = New System.Windows.Forms.Button()
        Me.cmdFix4 = New System.Windows.Forms.Button()
        Me.txtTest = New System.Windows.Forms.TextBox()
        Me.credencialBox.SuspendLayout()
        Me.addUserBox.SuspendLayout()
        Me.ServerContextMenu.SuspendLayout()
        Me.ContextMenuAyuda.SuspendLayout()
        CType(Me.picRemoteServer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtPassWord
        '
        Me.txtPassWord.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtPassWord, "txtPassWord")
        Me.txtPassWord.Name = "txtPassWord"
        Me.ToolTip1.SetToolTip(Me.txtPassWord, resources.GetString("txtPassWord.ToolTip"))
        '
        'credencialBox
        '
        Me.credencialBox.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.credencialBox.Controls.Add(Me.txtTest)
        Me.credencialBox.Controls.Add(Me.topProgressBar)
        Me.credencialBox.Controls.Add(Me.cmdEntrar)
        Me.credencialBox.Controls.Add(Me.lnkUpdate)
        Me.credencialBox.Controls.Add(Me.lblStatus)
        Me.credencialBox.Controls.Add(Me.GroupBox1)
        Me.credencialBox.Controls.Add(Me.lnkDemo)
        Me.credencialBox.Controls.Add(Me.txtUserName)
        Me.credencialBox.Controls.Add(Me.txtPassWord)
        Me.credencialBox.Controls.Add(Me.Label1)
        Me.credencialBox.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.credencialBox, "credencialBox")
        Me.credencialBox.Name = "credencialBox"
        Me.credencialBox.TabStop = False
        '
        'topProgressBar
        '
        resources.ApplyResources(Me.topProgressBar, "topProgressBar")
        Me.topProgressBar.Name = "topProgressBar"
        '
        'cmdEntrar
        '
        resources.ApplyResources(Me.cmdEntrar, "cmdEntrar")
        Me.cmdEntrar.Image = My.Resources.Resources.yellow_door
        Me.cmdEntrar.Name = "cmdEntrar"
        Me.cmdEntrar.UseVisualStyleBackColor = True
        '
        'lnkUpdate
        '
        resources.ApplyResources(Me.lnkUpdate, "lnkUpdate")
        Me.lnkUpdate.Name = "lnkUpdate"
        Me.lnkUpdate.TabStop = True
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lnkDemo
        '
        resources.ApplyResources(Me.lnkDemo, "lnkDemo")
        Me.lnkDemo.Name = "lnkDemo"
        Me.lnkDemo.TabStop = True
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtUserName, "txtUserName")
        Me.txtUserName.Name = "txtUserName"
        Me.ToolTip1.SetToolTip(Me.txtUserName, resources.GetString("txtUserName.ToolTip"))
        '
        'lnkAsistencia
        '
        resources.ApplyResources(Me.lnkAsistencia, "lnkAsistencia")
        Me.lnkAsistencia.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAsistencia.Name = "lnkAsistencia"
        Me.lnkAsistencia.TabStop = True
        '
        'lnkMultiEmpresas
        '
        resources.ApplyResources(Me.lnkMultiEmpresas, "lnkMultiEmpresas")
        Me.lnkMultiEmpresas.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkMultiEmpresas.Name = "lnkMultiEmpresas"
        Me.lnkMultiEmpresas.TabStop = True
        '
        'lnkGuardarEmpresa
        '
        resources.ApplyResources(Me.lnkGuardarEmpresa, "lnkGuardarEmpresa")
        Me.lnkGuardarEmpresa.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkGuardarEmpresa.Name = "lnkGuardarEmpresa"
        Me.lnkGuardarEmpresa.TabStop = True
        '
        'lnkCargarEmpresa
        '
        resources.ApplyResources(Me.lnkCargarEmpresa, "lnkCargarEmpresa")
        Me.lnkCargarEmpresa.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCargarEmpresa.Name = "lnkCargarEmpresa"
        Me.lnkCargarEmpresa.TabStop = True
        '
        'chkAutoUpdate
        '
        resources.ApplyResources(Me.chkAutoUpdate, "chkAutoUpdate")
        Me.chkAutoUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoUpdate.Image = My.Resources.Resources._327
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.ToolTip1.SetToolTip(Me.chkAutoUpdate, resources.GetString("chkAutoUpdate.ToolTip"))
        Me.chkAutoUpdate.UseVisualStyleBackColor = True
        '
        'cbxAcceso
        '
        Me.cbxAcceso.FormattingEnabled = True
        Me.cbxAcceso.Items.AddRange(New Object() {resources.GetString("cbxAcceso.Items"), resources.GetString("cbxAcceso.Items1"), resources.GetString("cbxAcceso.Items2"), resources.GetString("cbxAcceso.Items3"), resources.GetString("cbxAcceso.Items4"), resources.GetString("cbxAcceso.Items5"), resources.GetString("cbxAcceso.Items6"), resources.GetString("cbxAcceso.Items7"), resources.GetString("cbxAcceso.Items8")})
        resources.ApplyResources(Me.cbxAcceso, "cbxAcceso")
        Me.cbxAcceso.Name = "cbxAcceso"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmdAddUser
        '
        resources.ApplyResources(Me.cmdAddUser, "cmdAddUser")
        Me.cmdAddUser.Name = "cmdAddUser"
        '
        'addUserBox
        '
        Me.addUserBox.Controls.Add(Me.txtTarget)
        Me.addUserBox.Controls.Add(Me.cmdAddUser)
        Me.addUserBox.Controls.Add(Me.cbxAcceso)
        Me.addUserBox.Controls.Add(Me.Label4)
        Me.addUserBox.Controls.Add(Me.txtNombre)
        resources.ApplyResources(Me.addUserBox, "addUserBox")
        Me.addUserBox.Name = "addUserBox"
        Me.addUserBox.TabStop = False
        '
        'txtTarget
        '
        resources.ApplyResources(Me.txtTarget, "txtTarget")
        Me.txtTarget.Name = "txtTarget"
        '
        'txtNombre
        '
        resources.ApplyResources(Me.txtNombre, "txtNombre")
        Me.txtNombre.Name = "txtNombre"
        '
        'tmrRestore
        '
        Me.tmrRestore.Interval = 200
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'tmrSplash
        '
        Me.tmrSplash.Interval = 10000
        '
        'tmrAutoClose
        '
        Me.tmrAutoClose.Interval = 50
        '
        'ServerContextMenu
        '
        Me.ServerContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SQLServerToolStripMenuItem})
        Me.ServerContextMenu.Name = "ServerContextMenu"
        resources.ApplyResources(Me.ServerContextMenu, "ServerContextMenu")
        '
        'SQLServerToolStripMenuItem
        '
        Me.SQLServerToolStripMenuItem.Name = "SQLServerToolStripMenuItem"
        resources.ApplyResources(Me.SQLServerToolStripMenuItem, "SQLServerToolStripMenuItem")
        '
        'ContextMenuAyuda
        '
        Me.ContextMenuAyuda.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.AdquirisSistemaToolStripMenuItem, Me.ToolStripSeparator3, Me.SistemaToolStripMenuItem, Me.ToolStripSeparator4, Me.RecuperarClaveToolStripMenuItem, Me.ToolStripSeparator2, Me.EntrenamientoToolStripMenuItem, Me.AyudaToolStripMenuItem, Me.ToolStripSeparator1})
        Me.ContextMenuAyuda.Name = "ContextMenuAyuda"
        resources.ApplyResources(Me.ContextMenuAyuda, "ContextMenuAyuda")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'AdquirisSistemaToolStripMenuItem
        '
        Me.AdquirisSistemaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComprarConTarjetaToolStripMenuItem, Me.ComprarSinPagarToolStripMenuItem, Me.ToolStripSeparator15, Me.AdquirirLicenciaGratisToolStripMenuItem})
        Me.AdquirisSistemaToolStripMenuItem.Name = "AdquirisSistemaToolStripMenuItem"
        resources.ApplyResources(Me.AdquirisSistemaToolStripMenuItem, "AdquirisSistemaToolStripMenuItem")
        '
        'ComprarConTarjetaToolStripMenuItem
        '
        Me.ComprarConTarjetaToolStripMenuItem.Name = "ComprarConTarjetaToolStripMenuItem"
        resources.ApplyResources(Me.ComprarConTarjetaToolStripMenuItem, "ComprarConTarjetaToolStripMenuItem")
        '
        'ComprarSinPagarToolStripMenuItem
        '
        Me.ComprarSinPagarToolStripMenuItem.Name = "ComprarSinPagarToolStripMenuItem"
        resources.ApplyResources(Me.ComprarSinPagarToolStripMenuItem, "ComprarSinPagarToolStripMenuItem")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'AdquirirLicenciaGratisToolStripMenuItem
        '
        Me.AdquirirLicenciaGratisToolStripMenuItem.Name = "AdquirirLicenciaGratisToolStripMenuItem"
        resources.ApplyResources(Me.AdquirirLicenciaGratisToolStripMenuItem, "AdquirirLicenciaGratisToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'SistemaToolStripMenuItem
        '
        Me.SistemaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrepararToolStripMenuItem, Me.ServidorIPToolStripMenuItem, Me.ToolStripSeparator14, Me.EncapsularToolStripMenuItem, Me.TamañoToolStripMenuItem, Me.ToolStripSeparator13, Me.ActualizarConParcheToolStripMenuItem, Me.ToolStripSeparator16, Me.ReiniciarContabiliadToolStripMenuItem, Me.ActivarHospedajeDeDatosToolStripMenuItem})
        Me.SistemaToolStripMenuItem.Name = "SistemaToolStripMenuItem"
        resources.ApplyResources(Me.SistemaToolStripMenuItem, "SistemaToolStripMenuItem")
        '
        'PrepararToolStripMenuItem
        '
        Me.PrepararToolStripMenuItem.Name = "PrepararToolStripMenuItem"
        resources.ApplyResources(Me.PrepararToolStripMenuItem, "PrepararToolStripMenuItem")
        '
        'ServidorIPToolStripMenuItem
        '
        Me.ServidorIPToolStripMenuItem.Name = "ServidorIPToolStripMenuItem"
        resources.ApplyResources(Me.ServidorIPToolStripMenuItem, "ServidorIPToolStripMenuItem")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'EncapsularToolStripMenuItem
        '
        Me.EncapsularToolStripMenuItem.Name = "EncapsularToolStripMenuItem"
        resources.ApplyResources(Me.EncapsularToolStripMenuItem, "EncapsularToolStripMenuItem")
        '
        'TamañoToolStripMenuItem
        '
        Me.TamañoToolStripMenuItem.Name = "TamañoToolStripMenuItem"
        resources.ApplyResources(Me.TamañoToolStripMenuItem, "TamañoToolStripMenuItem")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'ActualizarConParcheToolStripMenuItem
        '
        Me.ActualizarConParcheToolStripMenuItem.Name = "ActualizarConParcheToolStripMenuItem"
        resources.ApplyResources(Me.ActualizarConParcheToolStripMenuItem, "ActualizarConParcheToolStripMenuItem")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'ReiniciarContabiliadToolStripMenuItem
        '
        Me.ReiniciarContabiliadToolStripMenuItem.Name = "ReiniciarContabiliadToolStripMenuItem"
        resources.ApplyResources(Me.ReiniciarContabiliadToolStripMenuItem, "ReiniciarContabiliadToolStripMenuItem")
        '
        'ActivarHospedajeDeDatosToolStripMenuItem
        '
        Me.ActivarHospedajeDeDatosToolStripMenuItem.Name = "ActivarHospedajeDeDatosToolStripMenuItem"
        resources.ApplyResources(Me.ActivarHospedajeDeDatosToolStripMenuItem, "ActivarHospedajeDeDatosToolStripMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'RecuperarClaveToolStripMenuItem
        '
        Me.RecuperarClaveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UsandoUsuarioToolStripMenuItem, Me.ToolStripSeparator12, Me.UsandoEmailToolStripMenuItem, Me.ToolStripSeparator11})
        Me.RecuperarClaveToolStripMenuItem.Name = "RecuperarClaveToolStripMenuItem"
        resources.ApplyResources(Me.RecuperarClaveToolStripMenuItem, "RecuperarClaveToolStripMenuItem")
        '
        'UsandoUsuarioToolStripMenuItem
        '
        Me.UsandoUsuarioToolStripMenuItem.Name = "UsandoUsuarioToolStripMenuItem"
        resources.ApplyResources(Me.UsandoUsuarioToolStripMenuItem, "UsandoUsuarioToolStripMenuItem")
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'UsandoEmailToolStripMenuItem
        '
        Me.UsandoEmailToolStripMenuItem.Name = "UsandoEmailToolStripMenuItem"
        resources.ApplyResources(Me.UsandoEmailToolStripMenuItem, "UsandoEmailToolStripMenuItem")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'EntrenamientoToolStripMenuItem
        '
        Me.EntrenamientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VideosDeEntrenamientosToolStripMenuItem, Me.EntrenamientoGratisToolStripMenuItem, Me.ToolStripSeparator10, Me.ManualDeUsoToolStripMenuItem, Me.ToolStripSeparator9})
        Me.EntrenamientoToolStripMenuItem.Name = "EntrenamientoToolStripMenuItem"
        resources.ApplyResources(Me.EntrenamientoToolStripMenuItem, "EntrenamientoToolStripMenuItem")
        '
        'VideosDeEntrenamientosToolStripMenuItem
        '
        Me.VideosDeEntrenamientosToolStripMenuItem.Name = "VideosDeEntrenamientosToolStripMenuItem"
        resources.ApplyResources(Me.VideosDeEntrenamientosToolStripMenuItem, "VideosDeEntrenamientosToolStripMenuItem")
        '
        'EntrenamientoGratisToolStripMenuItem
        '
        Me.EntrenamientoGratisToolStripMenuItem.Name = "EntrenamientoGratisToolStripMenuItem"
        resources.ApplyResources(Me.EntrenamientoGratisToolStripMenuItem, "EntrenamientoGratisToolStripMenuItem")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'ManualDeUsoToolStripMenuItem
        '
        Me.ManualDeUsoToolStripMenuItem.Name = "ManualDeUsoToolStripMenuItem"
        resources.ApplyResources(Me.ManualDeUsoToolStripMenuItem, "ManualDeUsoToolStripMenuItem")
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IniciarSesiónDeAsistenciaToolStripMenuItem, Me.AsistenciaRemotaToolStripMenuItem, Me.ToolStripSeparator7, Me.ContactarnosToolStripMenuItem, Me.ToolStripSeparator8, Me.ParticiparEnMejorarToolStripMenuItem, Me.ACercaDeToolStripMenuItem, Me.ToolStripSeparator6})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        resources.ApplyResources(Me.AyudaToolStripMenuItem, "AyudaToolStripMenuItem")
        '
        'IniciarSesiónDeAsistenciaToolStripMenuItem
        '
        Me.IniciarSesiónDeAsistenciaToolStripMenuItem.Name = "IniciarSesiónDeAsistenciaToolStripMenuItem"
        resources.ApplyResources(Me.IniciarSesiónDeAsistenciaToolStripMenuItem, "IniciarSesiónDeAsistenciaToolStripMenuItem")
        '
        'AsistenciaRemotaToolStripMenuItem
        '
        Me.AsistenciaRemotaToolStripMenuItem.Name = "AsistenciaRemotaToolStripMenuItem"
        resources.ApplyResources(Me.AsistenciaRemotaToolStripMenuItem, "AsistenciaRemotaToolStripMenuItem")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'ContactarnosToolStripMenuItem
        '
        Me.ContactarnosToolStripMenuItem.Name = "ContactarnosToolStripMenuItem"
        resources.ApplyResources(Me.ContactarnosToolStripMenuItem, "ContactarnosToolStripMenuItem")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'ParticiparEnMejorarToolStripMenuItem
        '
        Me.ParticiparEnMejorarToolStripMenuItem.Name = "ParticiparEnMejorarToolStripMenuItem"
        resources.ApplyResources(Me.ParticiparEnMejorarToolStripMenuItem, "ParticiparEnMejorarToolStripMenuItem")
        '
        'ACercaDeToolStripMenuItem
        '
        Me.ACercaDeToolStripMenuItem.Name = "ACercaDeToolStripMenuItem"
        resources.ApplyResources(Me.ACercaDeToolStripMenuItem, "ACercaDeToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'picRemoteServer
        '
        Me.picRemoteServer.Image = My.Resources.Resources._3Towers
        resources.ApplyResources(Me.picRemoteServer, "picRemoteServer")
        Me.picRemoteServer.Name = "picRemoteServer"
        Me.picRemoteServer.TabStop = False
        '
        'cmdPreparar
        '
        Me.cmdPreparar.Image = My.Resources.Resources.settings25x25
        resources.ApplyResources(Me.cmdPreparar, "cmdPreparar")
        Me.cmdPreparar.Name = "cmdPreparar"
        Me.cmdPreparar.UseVisualStyleBackColor = True
        '
        'cmdFix
        '
        Me.cmdFix.Image = My.Resources.Resources.settings25x25
        resources.ApplyResources(Me.cmdFix, "cmdFix")
        Me.cmdFix.Name = "cmdFix"
        Me.cmdFix.UseVisualStyleBackColor = True
        '
        'btnProgressBar
        '
        resources.ApplyResources(Me.btnProgressBar, "btnProgressBar")
        Me.btnProgressBar.Name = "btnProgressBar"
        '
        'cmdFix2
        '
        Me.cmdFix2.Image = My.Resources.Resources.settings25x25
        resources.ApplyResources(Me.cmdFix2, "cmdFix2")
        Me.cmdFix2.Name = "cmdFix2"
        Me.cmdFix2.UseVisualStyleBackColor = True
        '
        'cmdFix3
        '
        Me.cmdFix3.Image = My.Resources.Resources.settings25x25
        resources.ApplyResources(Me.cmdFix3, "cmdFix3")
        Me.cmdFix3.Name = "cmdFix3"
        Me.cmdFix3.UseVisualStyleBackColor = True
        '
        'cmdFix4
        '
        Me.cmdFix4.Image = My.Resources.Resources.settings25x25
        resources.ApplyResources(Me.cmdFix4, "cmdFix4")
        Me.cmdFix4.Name = "cmdFix4"
        Me.cmdFix4.UseVisualStyleBackColor = True
        '
        'txtTest
        '
        resources.ApplyResources(Me.txtTest, "txtTest")
        Me.txtTest.Name = "txtTest"
        '
        'frmLogin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Controls.Add(Me.cmdFix4)
        Me.Controls.Add(Me.cmdFix3)
        Me.Controls.Add(Me.cmdFix2)
        Me.Controls.Add(Me.btnProgressBar)
        Me.Controls.Add(Me.cmdFix)
        Me.Controls.Add(Me.cmdPreparar)
        Me.Controls.Add(Me.picRemoteServer)
        Me.Controls.Add(Me.lnkMultiEmpresas)
        Me.Controls.Add(Me.chkAutoUpdate)
        Me.Controls.Add(Me.lnkAsistencia)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lnkGuardarEmpresa)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lnkCargarEmpresa)
        Me.Controls.Add(Me.addUserBox)
        Me.Controls.Add(Me.credencialBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.Opacity = 0.8R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        Me.credencialBox.ResumeLayout(False)
        Me.credencialBox.PerformLayout()
        Me.addUserBox.ResumeLayout(False)
        Me.addUserBox.PerformLayout()
        Me.ServerContextMenu.ResumeLayout(False)
        Me.ContextMenuAyuda.ResumeLayout(False)
        CType(Me.picRemoteServer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region "Declarations"

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Any exception thrown by authenticate is caught below, so it does not escape this key
    ''' handler.
    ''' </summary>
    Private Sub txtPassWord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassWord.KeyDown
        Try
            ' Enter signs in only from the password box; Enter in the user name box does nothing
            ' here.
            If e.KeyCode = Keys.Enter Then authenticate()
        Catch ex As Exception
            ' On a machine flagged as developing, the exception object goes to
            ' debugg.handleMessage with that flag passed twice; elsewhere only its text goes to
            ' handleException.
            If curConf.developingMachine Then debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine) Else handleException(ex.ToString)
        End Try
    End Sub


#End Region

#Region "Eventos"

    ''' <summary>
    ''' Runs whenever oDataBase raises hideSplash, so the database object decides when the splash
    ''' goes away.
    ''' </summary>
    Private Sub doSplashHiding() Handles oDataBase.hideSplash
        Try
            ' Hide only makes nextSplash invisible; it does not close or dispose it.
            nextSplash.Hide()
        Catch ex As Exception
            ' Errors are routed the same way as in the password key handler.
            If curConf.developingMachine Then debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine) Else handleException(ex.ToString)
        End Try
    End Sub

#End Region

End Class
