Partial Class LoanControl
    Inherits CoreBase.coreCredits

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoanControl))
        Me.ExcelenteToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.ExcelenteToolStripMenuItem.Text = "Excelente"
        Me.MuyBuenaToolStripMenuItem.Name = "MuyBuenaToolStripMenuItem"
        Me.MuyBuenaToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.MuyBuenaToolStripMenuItem.Text = "Muy Buena"
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(140, 6)
        Me.BuenaToolStripMenuItem.Name = "BuenaToolStripMenuItem"
        Me.BuenaToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.BuenaToolStripMenuItem.Text = "Buena"
        Me.MediaBuenaToolStripMenuItem.Name = "MediaBuenaToolStripMenuItem"
        Me.MediaBuenaToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.MediaBuenaToolStripMenuItem.Text = "Media Buena"
        Me.AcabadaToolStripMenuItem.Name = "AcabadaToolStripMenuItem"
        Me.AcabadaToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.AcabadaToolStripMenuItem.Text = "Acabada"
        Me.EstadoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnGarantíaToolStripMenuItem, Me.ToolStripSeparator8, Me.ActivaToolStripMenuItem, Me.InactivaToolStripMenuItem, Me.ToolStripSeparator49, Me.EmbargadaToolStripMenuItem, Me.SubastadaToolStripMenuItem})
        Me.EstadoToolStripMenuItem1.Name = "EstadoToolStripMenuItem1"
        Me.EstadoToolStripMenuItem1.Size = New System.Drawing.Size(174, 22)
        Me.EstadoToolStripMenuItem1.Text = "Estado"
        Me.EnGarantíaToolStripMenuItem.Name = "EnGarantíaToolStripMenuItem"
        Me.EnGarantíaToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.EnGarantíaToolStripMenuItem.Text = "En Garantía"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(131, 6)
        Me.ActivaToolStripMenuItem.Name = "ActivaToolStripMenuItem"
        Me.ActivaToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ActivaToolStripMenuItem.Text = "Activa"
        Me.InactivaToolStripMenuItem.Name = "InactivaToolStripMenuItem"
        Me.InactivaToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.InactivaToolStripMenuItem.Text = "Inactiva"
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(131, 6)
        Me.EmbargadaToolStripMenuItem.Name = "EmbargadaToolStripMenuItem"
        Me.EmbargadaToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.EmbargadaToolStripMenuItem.Text = "Embargada"
        Me.SubastadaToolStripMenuItem.Name = "SubastadaToolStripMenuItem"
        Me.SubastadaToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SubastadaToolStripMenuItem.Text = "Subastada"
        Me.chkAutoLoad.AutoSize = True
        Me.chkAutoLoad.Location = New System.Drawing.Point(805, 0)
        Me.chkAutoLoad.Name = "chkAutoLoad"
        Me.chkAutoLoad.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoLoad.TabIndex = 15
        Me.LoanControlToolTip.SetToolTip(Me.chkAutoLoad, "Auto Cargar Contratos al Inicio del Programa")
        Me.chkAutoLoad.UseVisualStyleBackColor = True
        Me.cmdCobros.BackColor = System.Drawing.Color.Transparent
        Me.cmdCobros.BackgroundImage = CType(resources.GetObject("cmdCobros.BackgroundImage"), System.Drawing.Image)
        Me.cmdCobros.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCobros.Enabled = False
        Me.cmdCobros.Image = CType(resources.GetObject("cmdCobros.Image"), System.Drawing.Image)
        Me.cmdCobros.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCobros.Location = New System.Drawing.Point(323, 70)
        Me.cmdCobros.Name = "cmdCobros"
        Me.cmdCobros.Size = New System.Drawing.Size(20, 16)
        Me.cmdCobros.TabIndex = 13
        Me.cmdCobros.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LoanControlToolTip.SetToolTip(Me.cmdCobros, "Registrar Pagos")
        Me.cmdCobros.UseVisualStyleBackColor = True
        Me.cmdCobros.Visible = False
        Me.cmdAnotaciones.BackColor = System.Drawing.Color.Transparent
        Me.cmdAnotaciones.BackgroundImage = CType(resources.GetObject("cmdAnotaciones.BackgroundImage"), System.Drawing.Image)
        Me.cmdAnotaciones.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAnotaciones.Image = CType(resources.GetObject("cmdAnotaciones.Image"), System.Drawing.Image)
        Me.cmdAnotaciones.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAnotaciones.Location = New System.Drawing.Point(267, 70)
        Me.cmdAnotaciones.Name = "cmdAnotaciones"
        Me.cmdAnotaciones.Size = New System.Drawing.Size(20, 16)
        Me.cmdAnotaciones.TabIndex = 12
        Me.cmdAnotaciones.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LoanControlToolTip.SetToolTip(Me.cmdAnotaciones, "Anotaciones, Seguimientos y Observaciones")
        Me.cmdAnotaciones.UseVisualStyleBackColor = True
        Me.cmdAnotaciones.Visible = False
        Me.lnkCuotaInicial.AutoSize = True
        Me.lnkCuotaInicial.Enabled = False
        Me.lnkCuotaInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCuotaInicial.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCuotaInicial.Location = New System.Drawing.Point(459, 206)
        Me.lnkCuotaInicial.Name = "lnkCuotaInicial"
        Me.lnkCuotaInicial.Size = New System.Drawing.Size(68, 13)
        Me.lnkCuotaInicial.TabIndex = 48
        Me.lnkCuotaInicial.TabStop = True
        Me.lnkCuotaInicial.Text = "Fecha Cuota"
        Me.LoanControlToolTip.SetToolTip(Me.lnkCuotaInicial, "La fecha en que se cumple la primera cuota")
        Me.txtGraciaMoratoriaCuota.BackColor = System.Drawing.SystemColors.Window
        Me.txtGraciaMoratoriaCuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGraciaMoratoriaCuota.Location = New System.Drawing.Point(189, 39)
        Me.txtGraciaMoratoriaCuota.MaxLength = 512
        Me.txtGraciaMoratoriaCuota.Name = "txtGraciaMoratoriaCuota"
        Me.txtGraciaMoratoriaCuota.Size = New System.Drawing.Size(85, 20)
        Me.txtGraciaMoratoriaCuota.TabIndex = 16
        Me.txtGraciaMoratoriaCuota.Text = "3"
        Me.txtGraciaMoratoriaCuota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LoanControlToolTip.SetToolTip(Me.txtGraciaMoratoriaCuota, "Los dias de gracia moratoria sólo aplica cuando la deuda está al día (sin atrasos)")
        Me.lnkActo.AutoSize = True
        Me.lnkActo.Enabled = False
        Me.lnkActo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkActo.Location = New System.Drawing.Point(10, 71)
        Me.lnkActo.Name = "lnkActo"
        Me.lnkActo.Size = New System.Drawing.Size(30, 13)
        Me.lnkActo.TabIndex = 21
        Me.lnkActo.TabStop = True
        Me.lnkActo.Text = "Doc"
        Me.LoanControlToolTip.SetToolTip(Me.lnkActo, "Haga click para editar el formato del contrato de Contrato seleccionado.")
        Me.cbxSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSucursal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSucursal.FormattingEnabled = True
        Me.cbxSucursal.Location = New System.Drawing.Point(268, 14)
        Me.cbxSucursal.Name = "cbxSucursal"
        Me.cbxSucursal.Size = New System.Drawing.Size(265, 21)
        Me.cbxSucursal.TabIndex = 3
        Me.LoanControlToolTip.SetToolTip(Me.cbxSucursal, "Sucursal")
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(220, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Sucsal"
        Me.LoanControlToolTip.SetToolTip(Me.Label6, "Sucursal")
        Me.cbxTestigoSegundo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTestigoSegundo.Enabled = False
        Me.cbxTestigoSegundo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxTestigoSegundo.FormattingEnabled = True
        Me.cbxTestigoSegundo.Location = New System.Drawing.Point(554, 68)
        Me.cbxTestigoSegundo.Name = "cbxTestigoSegundo"
        Me.cbxTestigoSegundo.Size = New System.Drawing.Size(263, 21)
        Me.cbxTestigoSegundo.TabIndex = 8
        Me.LoanControlToolTip.SetToolTip(Me.cbxTestigoSegundo, "Segundo Testigo")
        Me.cbxPresEncargado.BackColor = System.Drawing.SystemColors.Window
        Me.cbxPresEncargado.DropDownHeight = 300
        Me.cbxPresEncargado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPresEncargado.DropDownWidth = 200
        Me.cbxPresEncargado.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxPresEncargado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxPresEncargado.IntegralHeight = False
        Me.cbxPresEncargado.ItemHeight = 13
        Me.cbxPresEncargado.Location = New System.Drawing.Point(268, 41)
        Me.cbxPresEncargado.MaxDropDownItems = 10
        Me.cbxPresEncargado.Name = "cbxPresEncargado"
        Me.cbxPresEncargado.Size = New System.Drawing.Size(265, 21)
        Me.cbxPresEncargado.TabIndex = 4
        Me.LoanControlToolTip.SetToolTip(Me.cbxPresEncargado, "Encargado")
        Me.cbxTestigoPrimero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTestigoPrimero.Enabled = False
        Me.cbxTestigoPrimero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxTestigoPrimero.FormattingEnabled = True
        Me.cbxTestigoPrimero.Location = New System.Drawing.Point(554, 41)
        Me.cbxTestigoPrimero.Name = "cbxTestigoPrimero"
        Me.cbxTestigoPrimero.Size = New System.Drawing.Size(263, 21)
        Me.cbxTestigoPrimero.TabIndex = 7
        Me.LoanControlToolTip.SetToolTip(Me.cbxTestigoPrimero, "Primer Testigo")
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(220, 71)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(42, 13)
        Me.Label64.TabIndex = 1
        Me.Label64.Text = "Repnte"
        Me.LoanControlToolTip.SetToolTip(Me.Label64, "Representante")
        Me.cbxPresRepresentante.BackColor = System.Drawing.SystemColors.Window
        Me.cbxPresRepresentante.DropDownHeight = 300
        Me.cbxPresRepresentante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPresRepresentante.DropDownWidth = 200
        Me.cbxPresRepresentante.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxPresRepresentante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxPresRepresentante.IntegralHeight = False
        Me.cbxPresRepresentante.ItemHeight = 13
        Me.cbxPresRepresentante.Location = New System.Drawing.Point(268, 68)
        Me.cbxPresRepresentante.MaxDropDownItems = 10
        Me.cbxPresRepresentante.Name = "cbxPresRepresentante"
        Me.cbxPresRepresentante.Size = New System.Drawing.Size(265, 21)
        Me.cbxPresRepresentante.TabIndex = 5
        Me.LoanControlToolTip.SetToolTip(Me.cbxPresRepresentante, "Representante")
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(220, 45)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 13)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "Encgdo"
        Me.LoanControlToolTip.SetToolTip(Me.Label33, "Encargado")
        Me.cbxNotario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxNotario.Enabled = False
        Me.cbxNotario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxNotario.FormattingEnabled = True
        Me.cbxNotario.Location = New System.Drawing.Point(554, 14)
        Me.cbxNotario.Name = "cbxNotario"
        Me.cbxNotario.Size = New System.Drawing.Size(263, 21)
        Me.cbxNotario.TabIndex = 6
        Me.LoanControlToolTip.SetToolTip(Me.cbxNotario, "Notario")
        Me.lnkFecha.AutoSize = True
        Me.lnkFecha.Enabled = False
        Me.lnkFecha.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkFecha.Location = New System.Drawing.Point(459, 176)
        Me.lnkFecha.Name = "lnkFecha"
        Me.lnkFecha.Size = New System.Drawing.Size(41, 15)
        Me.lnkFecha.TabIndex = 19
        Me.lnkFecha.TabStop = True
        Me.lnkFecha.Text = "Fecha"
        Me.lnkFecha.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LoanControlToolTip.SetToolTip(Me.lnkFecha, "La fecha del Contrato")
        Me.chkIVA.AutoSize = True
        Me.chkIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIVA.Location = New System.Drawing.Point(162, 71)
        Me.chkIVA.Name = "chkIVA"
        Me.chkIVA.Size = New System.Drawing.Size(15, 14)
        Me.chkIVA.TabIndex = 56
        Me.LoanControlToolTip.SetToolTip(Me.chkIVA, "Porcentage de interés más el aumento corespondiente por el impuesto")
        Me.chkIVA.UseVisualStyleBackColor = True
        Me.txtCostoDeCierrePercent.BackColor = System.Drawing.SystemColors.Window
        Me.txtCostoDeCierrePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostoDeCierrePercent.Location = New System.Drawing.Point(100, 97)
        Me.txtCostoDeCierrePercent.MaxLength = 512
        Me.txtCostoDeCierrePercent.Name = "txtCostoDeCierrePercent"
        Me.txtCostoDeCierrePercent.Size = New System.Drawing.Size(28, 20)
        Me.txtCostoDeCierrePercent.TabIndex = 54
        Me.txtCostoDeCierrePercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LoanControlToolTip.SetToolTip(Me.txtCostoDeCierrePercent, "Entre el porcentage del costo de los trámites de Contrato sin signos de moneda")
        Me.txtIntereses.BackColor = System.Drawing.SystemColors.Window
        Me.txtIntereses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntereses.Location = New System.Drawing.Point(100, 68)
        Me.txtIntereses.MaxLength = 512
        Me.txtIntereses.Name = "txtIntereses"
        Me.txtIntereses.Size = New System.Drawing.Size(56, 20)
        Me.txtIntereses.TabIndex = 10
        Me.txtIntereses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LoanControlToolTip.SetToolTip(Me.txtIntereses, "Porcentage de interés más el aumento corespondiente por el interés")
        Me.txtCuotas.BackColor = System.Drawing.SystemColors.Window
        Me.txtCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuotas.Location = New System.Drawing.Point(100, 42)
        Me.txtCuotas.MaxLength = 512
        Me.txtCuotas.Name = "txtCuotas"
        Me.txtCuotas.Size = New System.Drawing.Size(113, 20)
        Me.txtCuotas.TabIndex = 9
        Me.txtCuotas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LoanControlToolTip.SetToolTip(Me.txtCuotas, "Entre una cantidad sin decimales")
        Me.txtCostoDeCierre.BackColor = System.Drawing.SystemColors.Window
        Me.txtCostoDeCierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostoDeCierre.Location = New System.Drawing.Point(148, 97)
        Me.txtCostoDeCierre.MaxLength = 512
        Me.txtCostoDeCierre.Name = "txtCostoDeCierre"
        Me.txtCostoDeCierre.Size = New System.Drawing.Size(67, 20)
        Me.txtCostoDeCierre.TabIndex = 11
        Me.txtCostoDeCierre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LoanControlToolTip.SetToolTip(Me.txtCostoDeCierre, "Entre el costo de los trámites de Contrato sin signos de moneda")
        Me.lnkCodigoDePrestamo.AutoSize = True
        Me.lnkCodigoDePrestamo.Enabled = False
        Me.lnkCodigoDePrestamo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCodigoDePrestamo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCodigoDePrestamo.Location = New System.Drawing.Point(525, 147)
        Me.lnkCodigoDePrestamo.Name = "lnkCodigoDePrestamo"
        Me.lnkCodigoDePrestamo.Size = New System.Drawing.Size(23, 13)
        Me.lnkCodigoDePrestamo.TabIndex = 18
        Me.lnkCodigoDePrestamo.TabStop = True
        Me.lnkCodigoDePrestamo.Text = "CP"
        Me.LoanControlToolTip.SetToolTip(Me.lnkCodigoDePrestamo, "Entrar Código de Contrato manualmente")
        Me.FormaDePagoContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FormaDePagoContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiarioToolStripMenuItem1, Me.InterdiarioToolStripMenuItem, Me.SemanalToolStripMenuItem1, Me.ToolStripSeparator90, Me.DecenalToolStripMenuItem1, Me.BiSemanalToolStripMenuItem, Me.QuincenalToolStripMenuItem1, Me.ToolStripSeparator91, Me.MensualToolStripMenuItem1, Me.BimestralToolStripMenuItem, Me.TrimestralToolStripMenuItem, Me.ToolStripSeparator92, Me.SemestralToolStripMenuItem, Me.AnualToolStripMenuItem})
        Me.FormaDePagoContextMenu.Name = "FormaDePagoContextMenuStrip"
        Me.FormaDePagoContextMenu.Size = New System.Drawing.Size(130, 264)
        Me.DiarioToolStripMenuItem1.Name = "DiarioToolStripMenuItem1"
        Me.DiarioToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.DiarioToolStripMenuItem1.Text = "Diario"
        Me.InterdiarioToolStripMenuItem.Name = "InterdiarioToolStripMenuItem"
        Me.InterdiarioToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.InterdiarioToolStripMenuItem.Text = "Interdiario"
        Me.SemanalToolStripMenuItem1.Name = "SemanalToolStripMenuItem1"
        Me.SemanalToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.SemanalToolStripMenuItem1.Text = "Semanal"
        Me.ToolStripSeparator90.Name = "ToolStripSeparator90"
        Me.ToolStripSeparator90.Size = New System.Drawing.Size(126, 6)
        Me.DecenalToolStripMenuItem1.Name = "DecenalToolStripMenuItem1"
        Me.DecenalToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.DecenalToolStripMenuItem1.Text = "Decenal"
        Me.BiSemanalToolStripMenuItem.Name = "BiSemanalToolStripMenuItem"
        Me.BiSemanalToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.BiSemanalToolStripMenuItem.Text = "BiSemanal"
        Me.QuincenalToolStripMenuItem1.Name = "QuincenalToolStripMenuItem1"
        Me.QuincenalToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.QuincenalToolStripMenuItem1.Text = "Quincenal"
        Me.ToolStripSeparator91.Name = "ToolStripSeparator91"
        Me.ToolStripSeparator91.Size = New System.Drawing.Size(126, 6)
        Me.MensualToolStripMenuItem1.Name = "MensualToolStripMenuItem1"
        Me.MensualToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.MensualToolStripMenuItem1.Text = "Mensual"
        Me.BimestralToolStripMenuItem.Name = "BimestralToolStripMenuItem"
        Me.BimestralToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.BimestralToolStripMenuItem.Text = "Bimestral"
        Me.TrimestralToolStripMenuItem.Name = "TrimestralToolStripMenuItem"
        Me.TrimestralToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.TrimestralToolStripMenuItem.Text = "Trimestral"
        Me.ToolStripSeparator92.Name = "ToolStripSeparator92"
        Me.ToolStripSeparator92.Size = New System.Drawing.Size(126, 6)
        Me.SemestralToolStripMenuItem.Name = "SemestralToolStripMenuItem"
        Me.SemestralToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SemestralToolStripMenuItem.Text = "Semestral"
        Me.AnualToolStripMenuItem.Name = "AnualToolStripMenuItem"
        Me.AnualToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.AnualToolStripMenuItem.Text = "Anual"
        Me.FormulasContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FormulasContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AmortizadoToolStripMenuItem, Me.AmortizaciónCmptaToolStripMenuItem, Me.ToolStripSeparator100, Me.LinearToolStripMenuItem, Me.InsolutoCapitalIgualInterésDescendienteToolStripMenuItem, Me.ToolStripSeparator99, Me.SóloAInterésToolStripMenuItem, Me.CapitalPendienteToolStripMenuItem, Me.CapitalSinTérminoToolStripMenuItem, Me.ToolStripSeparator126, Me.CálculosPersonalizadosToolStripMenuItem, Me.ToolStripSeparator114, Me.AlquilerToolStripMenuItem, Me.SubscripcionToolStripMenuItem, Me.ArrendamientoToolStripMenuItem, Me.ToolStripSeparator125})
        Me.FormulasContextMenu.Name = "FormulasContextMenu"
        Me.FormulasContextMenu.Size = New System.Drawing.Size(210, 276)
        Me.AmortizadoToolStripMenuItem.Name = "AmortizadoToolStripMenuItem"
        Me.AmortizadoToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.AmortizadoToolStripMenuItem.Text = "Amortizado"
        Me.AmortizadoToolStripMenuItem.ToolTipText = "Pago de interés en base al saldo corriente.  Todos los pagos del mismo monto."
        Me.AmortizaciónCmptaToolStripMenuItem.Name = "AmortizaciónCmptaToolStripMenuItem"
        Me.AmortizaciónCmptaToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.AmortizaciónCmptaToolStripMenuItem.Text = "Amortización Compuesta"
        Me.AmortizaciónCmptaToolStripMenuItem.ToolTipText = "Pago de interés en base al saldo corriente.  Todos los pagos del mismo monto.  El" &
    " interés vencido es capitalizable."
        Me.ToolStripSeparator100.Name = "ToolStripSeparator100"
        Me.ToolStripSeparator100.Size = New System.Drawing.Size(206, 6)
        Me.LinearToolStripMenuItem.Name = "LinearToolStripMenuItem"
        Me.LinearToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.LinearToolStripMenuItem.Text = "Capital Linear"
        Me.LinearToolStripMenuItem.ToolTipText = "Capital dividido entre la cantidad de cuotas.  Interés en base al capital prestado" &
    "."
        Me.InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Name = "InsolutoCapitalIgualInterésDescendienteToolStripMenuItem"
        Me.InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Text = "Saldo Insoluto"
        Me.InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.ToolTipText = "Capital dividido entre la cantidad de cuotas.   Interés calculado en base al saldo" &
    " pendiente al plazo de cada cuota.  Monto de pagos distintos por cuotas."
        Me.ToolStripSeparator99.Name = "ToolStripSeparator99"
        Me.ToolStripSeparator99.Size = New System.Drawing.Size(206, 6)
        Me.SóloAInterésToolStripMenuItem.Name = "SóloAInterésToolStripMenuItem"
        Me.SóloAInterésToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SóloAInterésToolStripMenuItem.Text = "Capital Al Término"
        Me.SóloAInterésToolStripMenuItem.ToolTipText = "Las cuotas se calculan sólo en base al monto de interés con excepción de la última" &
    " cuota la cual incluye el monto de capital más el interés correspondiente de esa " &
    "cuota."
        Me.CapitalPendienteToolStripMenuItem.Name = "CapitalPendienteToolStripMenuItem"
        Me.CapitalPendienteToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CapitalPendienteToolStripMenuItem.Text = "Capital Pendiente"
        Me.CapitalPendienteToolStripMenuItem.ToolTipText = "El sistema crea 2 cuoatas iniciales.  Una de interés y una con el capital.  Luego " &
    "va agregando una cuota de interés continuamente en base al capital según valla pr" &
    "ogresando el término del préstamo."
        Me.CapitalSinTérminoToolStripMenuItem.Name = "CapitalSinTérminoToolStripMenuItem"
        Me.CapitalSinTérminoToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CapitalSinTérminoToolStripMenuItem.Text = "Capital Sin Término"
        Me.CapitalSinTérminoToolStripMenuItem.ToolTipText = "El préstamo se hace de una cuota con el capital y un plazo de interés.  Esta cuota" &
    " va a ser actualizada con los intereses corrientes hasta que el dedur la pague."
        Me.ToolStripSeparator126.Name = "ToolStripSeparator126"
        Me.ToolStripSeparator126.Size = New System.Drawing.Size(206, 6)
        Me.CálculosPersonalizadosToolStripMenuItem.Name = "CálculosPersonalizadosToolStripMenuItem"
        Me.CálculosPersonalizadosToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CálculosPersonalizadosToolStripMenuItem.Text = "Cálculos Personalizados"
        Me.ToolStripSeparator114.Name = "ToolStripSeparator114"
        Me.ToolStripSeparator114.Size = New System.Drawing.Size(206, 6)
        Me.AlquilerToolStripMenuItem.Name = "AlquilerToolStripMenuItem"
        Me.AlquilerToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.AlquilerToolStripMenuItem.Text = "Alquiler"
        Me.AlquilerToolStripMenuItem.ToolTipText = "El capital total se divide proporcionalmente entre las cuotas elegidas sin agregar" &
    " interés alguno."
        Me.SubscripcionToolStripMenuItem.Name = "SubscripcionToolStripMenuItem"
        Me.SubscripcionToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SubscripcionToolStripMenuItem.Text = "Subscripción"
        Me.ArrendamientoToolStripMenuItem.Name = "ArrendamientoToolStripMenuItem"
        Me.ArrendamientoToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ArrendamientoToolStripMenuItem.Text = "Arrendamiento"
        Me.ToolStripSeparator125.Name = "ToolStripSeparator125"
        Me.ToolStripSeparator125.Size = New System.Drawing.Size(206, 6)
        Me.MonedasContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MonedasContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MonedaNacionalToolStripMenuItem, Me.MonedaExtrangeraToolStripMenuItem})
        Me.MonedasContextMenu.Name = "MonedasContextMenu"
        Me.MonedasContextMenu.Size = New System.Drawing.Size(178, 48)
        Me.MonedaNacionalToolStripMenuItem.Name = "MonedaNacionalToolStripMenuItem"
        Me.MonedaNacionalToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.MonedaNacionalToolStripMenuItem.Text = "Moneda Nacional"
        Me.MonedaExtrangeraToolStripMenuItem.Name = "MonedaExtrangeraToolStripMenuItem"
        Me.MonedaExtrangeraToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.MonedaExtrangeraToolStripMenuItem.Text = "Moneda Extrangera"
        Me.estiloDeImportesContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.estiloDeImportesContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrestadoEstimadoCobradoToolStripMenuItem, Me.ToolStripSeparator106, Me.PrestadoCorrienteVencidoToolStripMenuItem, Me.ToolStripSeparator104, Me.PrestadoVencidoCobradoToolStripMenuItem, Me.ToolStripSeparator105, Me.PrestadoVencidoAtrasado90CobradoToolStripMenuItem, Me.ToolStripSeparator107, Me.PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem, Me.ToolStripSeparator108, Me.PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem, Me.ToolStripSeparator110, Me.PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem})
        Me.estiloDeImportesContextMenu.Name = "estiloDeImportesContextMenu"
        Me.estiloDeImportesContextMenu.Size = New System.Drawing.Size(394, 194)
        Me.PrestadoEstimadoCobradoToolStripMenuItem.Name = "PrestadoEstimadoCobradoToolStripMenuItem"
        Me.PrestadoEstimadoCobradoToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoEstimadoCobradoToolStripMenuItem.Text = "Prestado, Estimado, Cobrado"
        Me.ToolStripSeparator106.Name = "ToolStripSeparator106"
        Me.ToolStripSeparator106.Size = New System.Drawing.Size(390, 6)
        Me.PrestadoCorrienteVencidoToolStripMenuItem.Name = "PrestadoCorrienteVencidoToolStripMenuItem"
        Me.PrestadoCorrienteVencidoToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoCorrienteVencidoToolStripMenuItem.Text = "Prestado, Corriente, Vencido"
        Me.ToolStripSeparator104.Name = "ToolStripSeparator104"
        Me.ToolStripSeparator104.Size = New System.Drawing.Size(390, 6)
        Me.PrestadoVencidoCobradoToolStripMenuItem.Name = "PrestadoVencidoCobradoToolStripMenuItem"
        Me.PrestadoVencidoCobradoToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoVencidoCobradoToolStripMenuItem.Text = "Prestado, Vencido, Cobrado"
        Me.ToolStripSeparator105.Name = "ToolStripSeparator105"
        Me.ToolStripSeparator105.Size = New System.Drawing.Size(390, 6)
        Me.PrestadoVencidoAtrasado90CobradoToolStripMenuItem.Name = "PrestadoVencidoAtrasado90CobradoToolStripMenuItem"
        Me.PrestadoVencidoAtrasado90CobradoToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoVencidoAtrasado90CobradoToolStripMenuItem.Text = "Prestado, Vencido, Atrasado90, Cobrado"
        Me.ToolStripSeparator107.Name = "ToolStripSeparator107"
        Me.ToolStripSeparator107.Size = New System.Drawing.Size(390, 6)
        Me.PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem.Name = "PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem"
        Me.PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem.Text = "Prestado, Vencido, Capital90+Costos90+Seguros90, Cobrado"
        Me.ToolStripSeparator108.Name = "ToolStripSeparator108"
        Me.ToolStripSeparator108.Size = New System.Drawing.Size(390, 6)
        Me.PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem.Name = "PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem"
        Me.PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem.Text = "Prestado, Vencido, Capital + Costos, Cobrado"
        Me.ToolStripSeparator110.Name = "ToolStripSeparator110"
        Me.ToolStripSeparator110.Size = New System.Drawing.Size(390, 6)
        Me.PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem.Name = "PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem"
        Me.PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem.Size = New System.Drawing.Size(393, 22)
        Me.PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem.Text = "Prestado, Capital Atrasado <180, Capital Atrasado"
        Me.btnManejarPrestamos.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnManejarPrestamos.Location = New System.Drawing.Point(4, 563)
        Me.btnManejarPrestamos.Name = "btnManejarPrestamos"
        Me.btnManejarPrestamos.Size = New System.Drawing.Size(111, 23)
        Me.btnManejarPrestamos.TabIndex = 38
        Me.btnManejarPrestamos.Text = "Manejar Préstamos"
        Me.btnManejarPrestamos.UseVisualStyleBackColor = False
        Me.lblstatus.AutoSize = True
        Me.lblstatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblstatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatus.Location = New System.Drawing.Point(237, 568)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(2, 15)
        Me.lblstatus.TabIndex = 11
        Me.btnGestionarPrestamos.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnGestionarPrestamos.Location = New System.Drawing.Point(114, 563)
        Me.btnGestionarPrestamos.Name = "btnGestionarPrestamos"
        Me.btnGestionarPrestamos.Size = New System.Drawing.Size(117, 23)
        Me.btnGestionarPrestamos.TabIndex = 39
        Me.btnGestionarPrestamos.Text = "Gestionar Préstamos"
        Me.btnGestionarPrestamos.UseVisualStyleBackColor = False
        Me.TabLoanTech.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabLoanTech.Controls.Add(Me.TabPrestamos)
        Me.TabLoanTech.Controls.Add(Me.TabCrearPrestamo)
        Me.TabLoanTech.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabLoanTech.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabLoanTech.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.TabLoanTech.HotTrack = True
        Me.TabLoanTech.ItemSize = New System.Drawing.Size(1, 1)
        Me.TabLoanTech.Location = New System.Drawing.Point(0, 0)
        Me.TabLoanTech.Name = "TabLoanTech"
        Me.TabLoanTech.SelectedIndex = 0
        Me.TabLoanTech.Size = New System.Drawing.Size(1095, 567)
        Me.TabLoanTech.TabIndex = 1
        Me.TabPrestamos.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPrestamos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPrestamos.Controls.Add(Me.btnOffColor)
        Me.TabPrestamos.Controls.Add(Me.btnOnColor)
        Me.TabPrestamos.Controls.Add(Me.grpAtrasado)
        Me.TabPrestamos.Controls.Add(Me.grpDetallesBox)
        Me.TabPrestamos.Controls.Add(Me.grpCobros)
        Me.TabPrestamos.Controls.Add(Me.grpCapital)
        Me.TabPrestamos.Controls.Add(Me.ToolStripContainer1)
        Me.TabPrestamos.Controls.Add(Me.cuotasBox)
        Me.TabPrestamos.Controls.Add(Me.prestamosBox)
        Me.TabPrestamos.Controls.Add(Me.ProgressBar)
        Me.TabPrestamos.Controls.Add(Me.EquiposMenu)
        Me.TabPrestamos.Location = New System.Drawing.Point(4, 4)
        Me.TabPrestamos.Name = "TabPrestamos"
        Me.TabPrestamos.Size = New System.Drawing.Size(1087, 558)
        Me.TabPrestamos.TabIndex = 2
        Me.TabPrestamos.Text = "Manejar"
        Me.btnOffColor.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnOffColor.Location = New System.Drawing.Point(949, 153)
        Me.btnOffColor.Name = "btnOffColor"
        Me.btnOffColor.Size = New System.Drawing.Size(61, 23)
        Me.btnOffColor.TabIndex = 48
        Me.btnOffColor.UseVisualStyleBackColor = False
        Me.btnOffColor.Visible = False
        Me.btnOnColor.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnOnColor.Location = New System.Drawing.Point(885, 153)
        Me.btnOnColor.Name = "btnOnColor"
        Me.btnOnColor.Size = New System.Drawing.Size(58, 23)
        Me.btnOnColor.TabIndex = 47
        Me.btnOnColor.UseVisualStyleBackColor = False
        Me.btnOnColor.Visible = False
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoImpuestos)
        Me.grpAtrasado.Controls.Add(Me.Label25)
        Me.grpAtrasado.Controls.Add(Me.Label13)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoMoras)
        Me.grpAtrasado.Controls.Add(Me.Label27)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoInterses)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoGastos)
        Me.grpAtrasado.Controls.Add(Me.Label37)
        Me.grpAtrasado.Controls.Add(Me.Label35)
        Me.grpAtrasado.Controls.Add(Me.Label55)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoSeguros)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoSegurosA)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoCantidadCuotas)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoCapital)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoMorasAtr)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoCargos)
        Me.grpAtrasado.Controls.Add(Me.lblAtrassadoCuotas)
        Me.grpAtrasado.Controls.Add(Me.Label50)
        Me.grpAtrasado.Controls.Add(Me.Label51)
        Me.grpAtrasado.Controls.Add(Me.Label52)
        Me.grpAtrasado.Controls.Add(Me.Label53)
        Me.grpAtrasado.Controls.Add(Me.Label54)
        Me.grpAtrasado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grpAtrasado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAtrasado.ForeColor = System.Drawing.Color.Red
        Me.grpAtrasado.Location = New System.Drawing.Point(753, 404)
        Me.grpAtrasado.Name = "grpAtrasado"
        Me.grpAtrasado.Size = New System.Drawing.Size(318, 151)
        Me.grpAtrasado.TabIndex = 37
        Me.grpAtrasado.TabStop = False
        Me.grpAtrasado.Text = "Atrasado"
        Me.lblAtrassadoImpuestos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoImpuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoImpuestos.Location = New System.Drawing.Point(86, 134)
        Me.lblAtrassadoImpuestos.Name = "lblAtrassadoImpuestos"
        Me.lblAtrassadoImpuestos.Size = New System.Drawing.Size(100, 15)
        Me.lblAtrassadoImpuestos.TabIndex = 39
        Me.lblAtrassadoImpuestos.Text = "999,999,9"
        Me.lblAtrassadoImpuestos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 134)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(74, 13)
        Me.Label25.TabIndex = 38
        Me.Label25.Text = "En Impuestos:"
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(193, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "# de Gastos:"
        Me.lblAtrassadoMoras.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoMoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoMoras.Location = New System.Drawing.Point(86, 92)
        Me.lblAtrassadoMoras.Name = "lblAtrassadoMoras"
        Me.lblAtrassadoMoras.Size = New System.Drawing.Size(100, 15)
        Me.lblAtrassadoMoras.TabIndex = 36
        Me.lblAtrassadoMoras.Text = "999,999,9"
        Me.lblAtrassadoMoras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(12, 73)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(59, 13)
        Me.Label27.TabIndex = 35
        Me.Label27.Text = "En Gastos:"
        Me.lblAtrassadoInterses.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoInterses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoInterses.Location = New System.Drawing.Point(234, 22)
        Me.lblAtrassadoInterses.Name = "lblAtrassadoInterses"
        Me.lblAtrassadoInterses.Size = New System.Drawing.Size(84, 15)
        Me.lblAtrassadoInterses.TabIndex = 34
        Me.lblAtrassadoInterses.Text = "En Intereses"
        Me.lblAtrassadoInterses.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoGastos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoGastos.Location = New System.Drawing.Point(266, 70)
        Me.lblAtrassadoGastos.Name = "lblAtrassadoGastos"
        Me.lblAtrassadoGastos.Size = New System.Drawing.Size(48, 15)
        Me.lblAtrassadoGastos.TabIndex = 31
        Me.lblAtrassadoGastos.Text = "9999"
        Me.lblAtrassadoGastos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(193, 120)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 13)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "# Seguro:"
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(11, 49)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 13)
        Me.Label35.TabIndex = 33
        Me.Label35.Text = "En Capital"
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(193, 23)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(35, 13)
        Me.Label55.TabIndex = 3
        Me.Label55.Text = "En Int"
        Me.lblAtrassadoSeguros.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoSeguros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoSeguros.Location = New System.Drawing.Point(86, 114)
        Me.lblAtrassadoSeguros.Name = "lblAtrassadoSeguros"
        Me.lblAtrassadoSeguros.Size = New System.Drawing.Size(100, 15)
        Me.lblAtrassadoSeguros.TabIndex = 30
        Me.lblAtrassadoSeguros.Text = "999,999,9"
        Me.lblAtrassadoSeguros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoSegurosA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoSegurosA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoSegurosA.Location = New System.Drawing.Point(266, 120)
        Me.lblAtrassadoSegurosA.Name = "lblAtrassadoSegurosA"
        Me.lblAtrassadoSegurosA.Size = New System.Drawing.Size(48, 15)
        Me.lblAtrassadoSegurosA.TabIndex = 23
        Me.lblAtrassadoSegurosA.Text = "9999"
        Me.lblAtrassadoSegurosA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoCantidadCuotas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoCantidadCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoCantidadCuotas.Location = New System.Drawing.Point(266, 43)
        Me.lblAtrassadoCantidadCuotas.Name = "lblAtrassadoCantidadCuotas"
        Me.lblAtrassadoCantidadCuotas.Size = New System.Drawing.Size(48, 15)
        Me.lblAtrassadoCantidadCuotas.TabIndex = 19
        Me.lblAtrassadoCantidadCuotas.Text = "9999"
        Me.lblAtrassadoCantidadCuotas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoCapital.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoCapital.Location = New System.Drawing.Point(86, 47)
        Me.lblAtrassadoCapital.Name = "lblAtrassadoCapital"
        Me.lblAtrassadoCapital.Size = New System.Drawing.Size(100, 15)
        Me.lblAtrassadoCapital.TabIndex = 14
        Me.lblAtrassadoCapital.Text = "En Capital"
        Me.lblAtrassadoCapital.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoMorasAtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoMorasAtr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoMorasAtr.Location = New System.Drawing.Point(266, 97)
        Me.lblAtrassadoMorasAtr.Name = "lblAtrassadoMorasAtr"
        Me.lblAtrassadoMorasAtr.Size = New System.Drawing.Size(48, 15)
        Me.lblAtrassadoMorasAtr.TabIndex = 18
        Me.lblAtrassadoMorasAtr.Text = "9999"
        Me.lblAtrassadoMorasAtr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoCargos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoCargos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoCargos.Location = New System.Drawing.Point(86, 71)
        Me.lblAtrassadoCargos.Name = "lblAtrassadoCargos"
        Me.lblAtrassadoCargos.Size = New System.Drawing.Size(100, 15)
        Me.lblAtrassadoCargos.TabIndex = 17
        Me.lblAtrassadoCargos.Text = "999,999,9"
        Me.lblAtrassadoCargos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAtrassadoCuotas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtrassadoCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtrassadoCuotas.Location = New System.Drawing.Point(86, 22)
        Me.lblAtrassadoCuotas.Name = "lblAtrassadoCuotas"
        Me.lblAtrassadoCuotas.Size = New System.Drawing.Size(100, 15)
        Me.lblAtrassadoCuotas.TabIndex = 12
        Me.lblAtrassadoCuotas.Text = "999,999,9"
        Me.lblAtrassadoCuotas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(193, 97)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(49, 13)
        Me.Label50.TabIndex = 7
        Me.Label50.Text = "# Moras:"
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(192, 43)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(68, 13)
        Me.Label51.TabIndex = 9
        Me.Label51.Text = "# de Cuotas:"
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(12, 92)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 13)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "En Moras:"
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(12, 114)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(65, 13)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "En Seguros:"
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(12, 24)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(54, 13)
        Me.Label54.TabIndex = 1
        Me.Label54.Text = "En Cuota:"
        Me.grpDetallesBox.Controls.Add(Me.lnkDetallesDeSaldos)
        Me.grpDetallesBox.Controls.Add(Me.lblBalanceAlTermino)
        Me.grpDetallesBox.Controls.Add(Me.lblElTotalAtrasado)
        Me.grpDetallesBox.Controls.Add(Me.Label2)
        Me.grpDetallesBox.Controls.Add(Me.Label56)
        Me.grpDetallesBox.Controls.Add(Me.Label4)
        Me.grpDetallesBox.Controls.Add(Me.lblTotalCobradoTop)
        Me.grpDetallesBox.Controls.Add(Me.Label9)
        Me.grpDetallesBox.Controls.Add(Me.lblPagosVencidos)
        Me.grpDetallesBox.Controls.Add(Me.lblBalanceCorriente)
        Me.grpDetallesBox.Controls.Add(Me.lblPagosVencidos2)
        Me.grpDetallesBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grpDetallesBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDetallesBox.Location = New System.Drawing.Point(10, 405)
        Me.grpDetallesBox.Name = "grpDetallesBox"
        Me.grpDetallesBox.Size = New System.Drawing.Size(204, 145)
        Me.grpDetallesBox.TabIndex = 12
        Me.grpDetallesBox.TabStop = False
        Me.grpDetallesBox.Tag = " "
        Me.lnkDetallesDeSaldos.AutoSize = True
        Me.lnkDetallesDeSaldos.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkDetallesDeSaldos.Location = New System.Drawing.Point(-3, 0)
        Me.lnkDetallesDeSaldos.Name = "lnkDetallesDeSaldos"
        Me.lnkDetallesDeSaldos.Size = New System.Drawing.Size(128, 15)
        Me.lnkDetallesDeSaldos.TabIndex = 36
        Me.lnkDetallesDeSaldos.TabStop = True
        Me.lnkDetallesDeSaldos.Text = "Totales De Saldos:"
        Me.lblBalanceAlTermino.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalanceAlTermino.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceAlTermino.Location = New System.Drawing.Point(69, 121)
        Me.lblBalanceAlTermino.Name = "lblBalanceAlTermino"
        Me.lblBalanceAlTermino.Size = New System.Drawing.Size(123, 15)
        Me.lblBalanceAlTermino.TabIndex = 15
        Me.lblBalanceAlTermino.Text = "999,999,999"
        Me.lblBalanceAlTermino.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblElTotalAtrasado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblElTotalAtrasado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElTotalAtrasado.ForeColor = System.Drawing.Color.Red
        Me.lblElTotalAtrasado.Location = New System.Drawing.Point(70, 46)
        Me.lblElTotalAtrasado.Name = "lblElTotalAtrasado"
        Me.lblElTotalAtrasado.Size = New System.Drawing.Size(122, 15)
        Me.lblElTotalAtrasado.TabIndex = 35
        Me.lblElTotalAtrasado.Text = "999,999,999"
        Me.lblElTotalAtrasado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(1, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 15)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Atrasado"
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(-2, 121)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(76, 15)
        Me.Label56.TabIndex = 33
        Me.Label56.Text = "Pendiente:"
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(-2, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 15)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Cobrado:"
        Me.lblTotalCobradoTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalCobradoTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCobradoTop.ForeColor = System.Drawing.Color.Green
        Me.lblTotalCobradoTop.Location = New System.Drawing.Point(69, 95)
        Me.lblTotalCobradoTop.Name = "lblTotalCobradoTop"
        Me.lblTotalCobradoTop.Size = New System.Drawing.Size(123, 15)
        Me.lblTotalCobradoTop.TabIndex = 30
        Me.lblTotalCobradoTop.Text = "999,999,999"
        Me.lblTotalCobradoTop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(-1, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 15)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Corriente:"
        Me.lblPagosVencidos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagosVencidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagosVencidos.ForeColor = System.Drawing.Color.Red
        Me.lblPagosVencidos.Location = New System.Drawing.Point(69, 68)
        Me.lblPagosVencidos.Name = "lblPagosVencidos"
        Me.lblPagosVencidos.Size = New System.Drawing.Size(123, 19)
        Me.lblPagosVencidos.TabIndex = 12
        Me.lblPagosVencidos.Text = "999,999,999"
        Me.lblPagosVencidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBalanceCorriente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalanceCorriente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceCorriente.Location = New System.Drawing.Point(70, 23)
        Me.lblBalanceCorriente.Name = "lblBalanceCorriente"
        Me.lblBalanceCorriente.Size = New System.Drawing.Size(122, 15)
        Me.lblBalanceCorriente.TabIndex = 11
        Me.lblBalanceCorriente.Text = "999,999,999"
        Me.lblBalanceCorriente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPagosVencidos2.AutoSize = True
        Me.lblPagosVencidos2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagosVencidos2.ForeColor = System.Drawing.Color.Red
        Me.lblPagosVencidos2.Location = New System.Drawing.Point(1, 68)
        Me.lblPagosVencidos2.Name = "lblPagosVencidos2"
        Me.lblPagosVencidos2.Size = New System.Drawing.Size(62, 15)
        Me.lblPagosVencidos2.TabIndex = 1
    End Sub
End Class
