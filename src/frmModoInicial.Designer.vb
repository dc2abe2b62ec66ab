<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModoInicial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModoInicial))
        Me.grpModo = New System.Windows.Forms.GroupBox()
        Me.optDemoLicenciaG = New System.Windows.Forms.RadioButton()
        Me.optDemo = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAgregarEmpresa = New System.Windows.Forms.RadioButton()
        Me.optServidor = New System.Windows.Forms.RadioButton()
        Me.optHospedaje = New System.Windows.Forms.RadioButton()
        Me.optTransfeirEmpresa = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optExtraerConfiguracion = New System.Windows.Forms.RadioButton()
        Me.optAgregarTerminar = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.curProgressBar = New System.Windows.Forms.ProgressBar()
        Me.gbxAsistencia = New System.Windows.Forms.GroupBox()
        Me.lnkWhatsUpNumber = New System.Windows.Forms.LinkLabel()
        Me.PicWhatsAppQRCode = New System.Windows.Forms.PictureBox()
        Me.cmdWhatsApp = New System.Windows.Forms.Button()
        Me.lnkAsistenciaRemota = New System.Windows.Forms.LinkLabel()
        Me.marqueProgressBar = New System.Windows.Forms.ProgressBar()
        Me.grpModo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbxAsistencia.SuspendLayout()
        CType(Me.PicWhatsAppQRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpModo
        '
        Me.grpModo.Controls.Add(Me.optDemoLicenciaG)
        Me.grpModo.Controls.Add(Me.optDemo)
        Me.grpModo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpModo.Location = New System.Drawing.Point(12, 12)
        Me.grpModo.Name = "grpModo"
        Me.grpModo.Size = New System.Drawing.Size(280, 264)
        Me.grpModo.TabIndex = 0
        Me.grpModo.TabStop = False
        Me.grpModo.Text = "DEMOS Y EMPRESA"
        '
        'optDemoLicenciaG
        '
        Me.optDemoLicenciaG.Appearance = System.Windows.Forms.Appearance.Button
        Me.optDemoLicenciaG.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDemoLicenciaG.Location = New System.Drawing.Point(14, 137)
        Me.optDemoLicenciaG.Name = "optDemoLicenciaG"
        Me.optDemoLicenciaG.Size = New System.Drawing.Size(250, 108)
        Me.optDemoLicenciaG.TabIndex = 5
        Me.optDemoLicenciaG.Text = "DEMO PERSONALIZADO " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Demo con datos de su empresa/negocio"
        Me.ToolTip1.SetToolTip(Me.optDemoLicenciaG, "Para una empresa de prueba se requiere que ingreses sus datos como nombre de empr" &
        "esa, dirección, emails y otros.  Si no  los desea ingresar, use el DEMO Automati" &
        "zado")
        Me.optDemoLicenciaG.UseVisualStyleBackColor = True
        '
        'optDemo
        '
        Me.optDemo.Appearance = System.Windows.Forms.Appearance.Button
        Me.optDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDemo.Location = New System.Drawing.Point(14, 25)
        Me.optDemo.Name = "optDemo"
        Me.optDemo.Size = New System.Drawing.Size(250, 106)
        Me.optDemo.TabIndex = 0
        Me.optDemo.Text = "            DEMO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "10 clientes, 5 préstamos.  Usuario: undemo    Clave: undemo"
        Me.ToolTip1.SetToolTip(Me.optDemo, "Este DEMO no requiere que ingrese sus datos personales o de su negocio para pode" &
        "r usarlo")
        Me.optDemo.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAgregarEmpresa)
        Me.GroupBox1.Controls.Add(Me.optServidor)
        Me.GroupBox1.Controls.Add(Me.optHospedaje)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(311, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 264)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PC Principal / Servidor"
        '
        'optAgregarEmpresa
        '
        Me.optAgregarEmpresa.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAgregarEmpresa.Enabled = False
        Me.optAgregarEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAgregarEmpresa.Location = New System.Drawing.Point(18, 186)
        Me.optAgregarEmpresa.Name = "optAgregarEmpresa"
        Me.optAgregarEmpresa.Size = New System.Drawing.Size(250, 69)
        Me.optAgregarEmpresa.TabIndex = 4
        Me.optAgregarEmpresa.Text = "Agregar otra Empresa en su Sistema Principal o Cargar otra Empresa"
        Me.ToolTip1.SetToolTip(Me.optAgregarEmpresa, "Revise que tenga instalado por lo menos el Windows 7 SP1 como Sistema Operativao" &
        " y que haya reiniciado este equipo recientemente.")
        Me.optAgregarEmpresa.UseVisualStyleBackColor = True
        '
        'optServidor
        '
        Me.optServidor.Appearance = System.Windows.Forms.Appearance.Button
        Me.optServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optServidor.Location = New System.Drawing.Point(18, 28)
        Me.optServidor.Name = "optServidor"
        Me.optServidor.Size = New System.Drawing.Size(250, 78)
        Me.optServidor.TabIndex = 1
        Me.optServidor.Text = "Instalar Servidor para una licencia adquirida."
        Me.ToolTip1.SetToolTip(Me.optServidor, "Revise que tenga instalado por lo menos el Windows 7 SP1 como Sistema Operativao" &
        " y que haya reiniciado este equipo recientemente.")
        Me.optServidor.UseVisualStyleBackColor = True
        '
        'optHospedaje
        '
        Me.optHospedaje.Appearance = System.Windows.Forms.Appearance.Button
        Me.optHospedaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHospedaje.Location = New System.Drawing.Point(19, 111)
        Me.optHospedaje.Name = "optHospedaje"
        Me.optHospedaje.Size = New System.Drawing.Size(250, 68)
        Me.optHospedaje.TabIndex = 3
        Me.optHospedaje.Text = "Licencia adquirida junto al servicio de hospedaje de Evrifen."
        Me.optHospedaje.UseVisualStyleBackColor = True
        '
        'optTransfeirEmpresa
        '
        Me.optTransfeirEmpresa.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTransfeirEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTransfeirEmpresa.Location = New System.Drawing.Point(14, 125)
        Me.optTransfeirEmpresa.Name = "optTransfeirEmpresa"
        Me.optTransfeirEmpresa.Size = New System.Drawing.Size(250, 77)
        Me.optTransfeirEmpresa.TabIndex = 4
        Me.optTransfeirEmpresa.Text = "Importar Empresa desde otra PC."
        Me.optTransfeirEmpresa.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optExtraerConfiguracion)
        Me.GroupBox2.Controls.Add(Me.optAgregarTerminar)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(311, 282)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 206)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Terminal/PC satélite para usuarios"
        '
        'optExtraerConfiguracion
        '
        Me.optExtraerConfiguracion.Appearance = System.Windows.Forms.Appearance.Button
        Me.optExtraerConfiguracion.Enabled = False
        Me.optExtraerConfiguracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExtraerConfiguracion.Location = New System.Drawing.Point(18, 123)
        Me.optExtraerConfiguracion.Name = "optExtraerConfiguracion"
        Me.optExtraerConfiguracion.Size = New System.Drawing.Size(250, 77)
        Me.optExtraerConfiguracion.TabIndex = 4
        Me.optExtraerConfiguracion.Text = "Exportar archivo de conexión para agregar otras PCs."
        Me.optExtraerConfiguracion.UseVisualStyleBackColor = True
        '
        'optAgregarTerminar
        '
        Me.optAgregarTerminar.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAgregarTerminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAgregarTerminar.Location = New System.Drawing.Point(19, 20)
        Me.optAgregarTerminar.Name = "optAgregarTerminar"
        Me.optAgregarTerminar.Size = New System.Drawing.Size(250, 90)
        Me.optAgregarTerminar.TabIndex = 2
        Me.optAgregarTerminar.Text = "Cargar archivo de conexión para agregar esta PC a un servidor"
        Me.optAgregarTerminar.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.optTransfeirEmpresa)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 280)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 208)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Restaurar / Transferir Empresa"
        '
        'RadioButton1
        '
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.Enabled = False
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(14, 22)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(250, 90)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.Text = "Transferir PC pricipal hacia otra PC."
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'curProgressBar
        '
        Me.curProgressBar.Location = New System.Drawing.Point(12, 642)
        Me.curProgressBar.Name = "curProgressBar"
        Me.curProgressBar.Size = New System.Drawing.Size(579, 8)
        Me.curProgressBar.TabIndex = 6
        Me.curProgressBar.Visible = False
        '
        'gbxAsistencia
        '
        Me.gbxAsistencia.Controls.Add(Me.lnkWhatsUpNumber)
        Me.gbxAsistencia.Controls.Add(Me.PicWhatsAppQRCode)
        Me.gbxAsistencia.Controls.Add(Me.cmdWhatsApp)
        Me.gbxAsistencia.Controls.Add(Me.lnkAsistenciaRemota)
        Me.gbxAsistencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxAsistencia.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gbxAsistencia.Location = New System.Drawing.Point(12, 488)
        Me.gbxAsistencia.Name = "gbxAsistencia"
        Me.gbxAsistencia.Size = New System.Drawing.Size(579, 139)
        Me.gbxAsistencia.TabIndex = 11
        Me.gbxAsistencia.TabStop = False
        Me.gbxAsistencia.Text = "Ayuda"
        '
        'lnkWhatsUpNumber
        '
        Me.lnkWhatsUpNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWhatsUpNumber.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWhatsUpNumber.Location = New System.Drawing.Point(8, 80)
        Me.lnkWhatsUpNumber.Name = "lnkWhatsUpNumber"
        Me.lnkWhatsUpNumber.Size = New System.Drawing.Size(352, 42)
        Me.lnkWhatsUpNumber.TabIndex = 15
        Me.lnkWhatsUpNumber.TabStop = True
        Me.lnkWhatsUpNumber.Text = "+1 555-010-0199      ==>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PicWhatsAppQRCode
        '
        Me.PicWhatsAppQRCode.Image = Global.TalteNo.My.Resources.Resources._7185216686QRCode110
        Me.PicWhatsAppQRCode.Location = New System.Drawing.Point(450, 18)
        Me.PicWhatsAppQRCode.Margin = New System.Windows.Forms.Padding(2)
        Me.PicWhatsAppQRCode.Name = "PicWhatsAppQRCode"
        Me.PicWhatsAppQRCode.Size = New System.Drawing.Size(117, 118)
        Me.PicWhatsAppQRCode.TabIndex = 11
        Me.PicWhatsAppQRCode.TabStop = False
        '
        'cmdWhatsApp
        '
        Me.cmdWhatsApp.Image = Global.TalteNo.My.Resources.Resources.whatsappLogo
        Me.cmdWhatsApp.Location = New System.Drawing.Point(366, 56)
        Me.cmdWhatsApp.Name = "cmdWhatsApp"
        Me.cmdWhatsApp.Size = New System.Drawing.Size(52, 48)
        Me.cmdWhatsApp.TabIndex = 8
        Me.cmdWhatsApp.UseVisualStyleBackColor = True
        '
        'lnkAsistenciaRemota
        '
        Me.lnkAsistenciaRemota.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAsistenciaRemota.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAsistenciaRemota.Location = New System.Drawing.Point(8, 28)
        Me.lnkAsistenciaRemota.Name = "lnkAsistenciaRemota"
        Me.lnkAsistenciaRemota.Size = New System.Drawing.Size(272, 39)
        Me.lnkAsistenciaRemota.TabIndex = 7
        Me.lnkAsistenciaRemota.TabStop = True
        Me.lnkAsistenciaRemota.Text = "Asistencia Remota "
        '
        'marqueProgressBar
        '
        Me.marqueProgressBar.Location = New System.Drawing.Point(13, 630)
        Me.marqueProgressBar.Name = "marqueProgressBar"
        Me.marqueProgressBar.Size = New System.Drawing.Size(579, 8)
        Me.marqueProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.marqueProgressBar.TabIndex = 12
        Me.marqueProgressBar.Visible = False
        '
        'frmModoInicial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(604, 663)
        Me.Controls.Add(Me.marqueProgressBar)
        Me.Controls.Add(Me.gbxAsistencia)
        Me.Controls.Add(Me.curProgressBar)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpModo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmModoInicial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Empresa de Prueba. Permite Licencia Gratis o Licencia Comprada"
        Me.ToolTip1.SetToolTip(Me, "Para una empresa de prueba se requiere que ingreses sus datos como nombre de empr" &
        "esa, dirección, emails y otros.  Si no  los desea ingresar, use el DEMO Automati" &
        "zado")
        Me.grpModo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.gbxAsistencia.ResumeLayout(False)
        CType(Me.PicWhatsAppQRCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpModo As GroupBox
    Friend WithEvents optDemo As RadioButton
    Friend WithEvents optDemoLicenciaG As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents optServidor As RadioButton
    Friend WithEvents optTransfeirEmpresa As RadioButton
    Friend WithEvents optHospedaje As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents optAgregarTerminar As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents optExtraerConfiguracion As RadioButton
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents optAgregarEmpresa As RadioButton
    Friend WithEvents curProgressBar As ProgressBar
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents gbxAsistencia As GroupBox
    Friend WithEvents lnkWhatsUpNumber As LinkLabel
    Friend WithEvents PicWhatsAppQRCode As PictureBox
    Friend WithEvents cmdWhatsApp As Button
    Friend WithEvents lnkAsistenciaRemota As LinkLabel
    Friend WithEvents marqueProgressBar As ProgressBar
End Class
