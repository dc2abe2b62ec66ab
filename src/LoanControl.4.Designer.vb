Partial Class LoanControl
    Inherits CoreBase.coreCredits

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoanControl))
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem34.Text = "Saldados Intimados"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem35.Text = "Saldados Embargados"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem36.Text = "Saldados Colectando"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem38, Me.ToolStripMenuItem39, Me.ToolStripSeparator70, Me.ToolStripMenuItem40, Me.ToolStripMenuItem41})
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem37.Text = "Legales"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem38.Text = "En Embargo"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem39.Text = "Embargado"
        '
        'ToolStripSeparator70
        '
        Me.ToolStripSeparator70.Name = "ToolStripSeparator70"
        Me.ToolStripSeparator70.Size = New System.Drawing.Size(180, 6)
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem40.Text = "En Fijación de Edicto"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem41.Text = "En Subasta"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem42.Text = "En Legal"
        '
        'ToolStripSeparator71
        '
        Me.ToolStripSeparator71.Name = "ToolStripSeparator71"
        Me.ToolStripSeparator71.Size = New System.Drawing.Size(163, 6)
        '
        'EtapaToolStripMenuItem1
        '
        Me.EtapaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivosToolStripMenuItem, Me.InactivosToolStripMenuItem, Me.SaldadosToolStripMenuItem1, Me.VigentesToolStripMenuItem})
        Me.EtapaToolStripMenuItem1.Name = "EtapaToolStripMenuItem1"
        Me.EtapaToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.EtapaToolStripMenuItem1.Text = "Etapa"
        '
        'ActivosToolStripMenuItem
        '
        Me.ActivosToolStripMenuItem.Name = "ActivosToolStripMenuItem"
        Me.ActivosToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.ActivosToolStripMenuItem.Text = "Activos"
        '
        'InactivosToolStripMenuItem
        '
        Me.InactivosToolStripMenuItem.Name = "InactivosToolStripMenuItem"
        Me.InactivosToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.InactivosToolStripMenuItem.Text = "Inactivos"
        '
        'SaldadosToolStripMenuItem1
        '
        Me.SaldadosToolStripMenuItem1.Name = "SaldadosToolStripMenuItem1"
        Me.SaldadosToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
        Me.SaldadosToolStripMenuItem1.Text = "Saldados"
        '
        'VigentesToolStripMenuItem
        '
        Me.VigentesToolStripMenuItem.Name = "VigentesToolStripMenuItem"
        Me.VigentesToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.VigentesToolStripMenuItem.Text = "Pendientes"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(169, 6)
        '
        'MesToolStripMenuItem2
        '
        Me.MesToolStripMenuItem2.Name = "MesToolStripMenuItem2"
        Me.MesToolStripMenuItem2.Size = New System.Drawing.Size(172, 22)
        Me.MesToolStripMenuItem2.Text = "Mes"
        '
        'AñoToolStripMenuItem2
        '
        Me.AñoToolStripMenuItem2.Name = "AñoToolStripMenuItem2"
        Me.AñoToolStripMenuItem2.Size = New System.Drawing.Size(172, 22)
        Me.AñoToolStripMenuItem2.Text = "Año"
        '
        'FechaToolStripMenuItem
        '
        Me.FechaToolStripMenuItem.Name = "FechaToolStripMenuItem"
        Me.FechaToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.FechaToolStripMenuItem.Text = "Fecha"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(169, 6)
        '
        'PrestadoToolStripMenuItem2
        '
        Me.PrestadoToolStripMenuItem2.Name = "PrestadoToolStripMenuItem2"
        Me.PrestadoToolStripMenuItem2.Size = New System.Drawing.Size(172, 22)
        Me.PrestadoToolStripMenuItem2.Text = "Prestado"
        '
        'PréstamoToolStripMenuItem
        '
        Me.PréstamoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenorDeToolStripMenuItem, Me.MayorDeToolStripMenuItem})
        Me.PréstamoToolStripMenuItem.Name = "PréstamoToolStripMenuItem"
        Me.PréstamoToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.PréstamoToolStripMenuItem.Text = "Préstamo"
        '
        'MenorDeToolStripMenuItem
        '
        Me.MenorDeToolStripMenuItem.Name = "MenorDeToolStripMenuItem"
        Me.MenorDeToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.MenorDeToolStripMenuItem.Text = "Menor De..."
        '
        'MayorDeToolStripMenuItem
        '
        Me.MayorDeToolStripMenuItem.Name = "MayorDeToolStripMenuItem"
        Me.MayorDeToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.MayorDeToolStripMenuItem.Text = "Mayor De..."
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        Me.ToolStripSeparator63.Size = New System.Drawing.Size(169, 6)
        '
        'BalancesToolStripMenuItem
        '
        Me.BalancesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenorDeToolStripMenuItem1, Me.MayorDeToolStripMenuItem1})
        Me.BalancesToolStripMenuItem.Name = "BalancesToolStripMenuItem"
        Me.BalancesToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.BalancesToolStripMenuItem.Text = "Balances Corriente"
        '
        'MenorDeToolStripMenuItem1
        '
        Me.MenorDeToolStripMenuItem1.Name = "MenorDeToolStripMenuItem1"
        Me.MenorDeToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.MenorDeToolStripMenuItem1.Text = "Menor de..."
        '
        'MayorDeToolStripMenuItem1
        '
        Me.MayorDeToolStripMenuItem1.Name = "MayorDeToolStripMenuItem1"
        Me.MayorDeToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.MayorDeToolStripMenuItem1.Text = "Mayor de..."
        '
        'MontoVencidoToolStripMenuItem
        '
        Me.MontoVencidoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenorDeToolStripMenuItem2, Me.MayorDeToolStripMenuItem2})
        Me.MontoVencidoToolStripMenuItem.Name = "MontoVencidoToolStripMenuItem"
        Me.MontoVencidoToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.MontoVencidoToolStripMenuItem.Text = "Monto Vencido"
        '
        'MenorDeToolStripMenuItem2
        '
        Me.MenorDeToolStripMenuItem2.Name = "MenorDeToolStripMenuItem2"
        Me.MenorDeToolStripMenuItem2.Size = New System.Drawing.Size(135, 22)
        Me.MenorDeToolStripMenuItem2.Text = "Menor De..."
        '
        'MayorDeToolStripMenuItem2
        '
        Me.MayorDeToolStripMenuItem2.Name = "MayorDeToolStripMenuItem2"
        Me.MayorDeToolStripMenuItem2.Size = New System.Drawing.Size(135, 22)
        Me.MayorDeToolStripMenuItem2.Text = "Mayor De..."
        '
        'CuotasAtrasadasToolStripMenuItem
        '
        Me.CuotasAtrasadasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MayorDeToolStripMenuItem3, Me.MenorDeToolStripMenuItem3})
        Me.CuotasAtrasadasToolStripMenuItem.Name = "CuotasAtrasadasToolStripMenuItem"
        Me.CuotasAtrasadasToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CuotasAtrasadasToolStripMenuItem.Text = "Cuotas Atrasadas"
        '
        'MayorDeToolStripMenuItem3
        '
        Me.MayorDeToolStripMenuItem3.Name = "MayorDeToolStripMenuItem3"
        Me.MayorDeToolStripMenuItem3.Size = New System.Drawing.Size(135, 22)
        Me.MayorDeToolStripMenuItem3.Text = "Mayor De..."
        '
        'MenorDeToolStripMenuItem3
        '
        Me.MenorDeToolStripMenuItem3.Name = "MenorDeToolStripMenuItem3"
        Me.MenorDeToolStripMenuItem3.Size = New System.Drawing.Size(135, 22)
        Me.MenorDeToolStripMenuItem3.Text = "Menor De..."
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        Me.ToolStripSeparator64.Size = New System.Drawing.Size(169, 6)
        '
        'CobradoToolStripMenuItem
        '
        Me.CobradoToolStripMenuItem.Name = "CobradoToolStripMenuItem"
        Me.CobradoToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CobradoToolStripMenuItem.Text = "% Cobrado"
        '
        'SinPagarToolStripMenuItem
        '
        Me.SinPagarToolStripMenuItem.Name = "SinPagarToolStripMenuItem"
        Me.SinPagarToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SinPagarToolStripMenuItem.Text = "Sin Pagar"
        '
        'SinSaldarToolStripMenuItem
        '
        Me.SinSaldarToolStripMenuItem.Name = "SinSaldarToolStripMenuItem"
        Me.SinSaldarToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SinSaldarToolStripMenuItem.Text = "Sin Saldar"
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        Me.ToolStripSeparator65.Size = New System.Drawing.Size(169, 6)
        '
        'ConGaranteToolStripMenuItem
        '
        Me.ConGaranteToolStripMenuItem.Name = "ConGaranteToolStripMenuItem"
        Me.ConGaranteToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ConGaranteToolStripMenuItem.Text = "Con Co-Deudor"
        '
        'EmpatadosToolStripMenuItem
        '
        Me.EmpatadosToolStripMenuItem.Name = "EmpatadosToolStripMenuItem"
        Me.EmpatadosToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.EmpatadosToolStripMenuItem.Text = "Empatados"
        Me.EmpatadosToolStripMenuItem.ToolTipText = "Préstamos de los que están en la lista con el principal recuperado"
        Me.EmpatadosToolStripMenuItem.Visible = False
        '
        'cmdTipoDeMoneda
        '
        Me.cmdTipoDeMoneda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdTipoDeMoneda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMonedaNacional, Me.cmdMonedaExtragera})
        Me.cmdTipoDeMoneda.Enabled = False
        Me.cmdTipoDeMoneda.Image = CType(resources.GetObject("cmdTipoDeMoneda.Image"), System.Drawing.Image)
        Me.cmdTipoDeMoneda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTipoDeMoneda.Name = "cmdTipoDeMoneda"
        Me.cmdTipoDeMoneda.Size = New System.Drawing.Size(44, 24)
        Me.cmdTipoDeMoneda.Text = "RD$"
        '
        'cmdMonedaNacional
        '
        Me.cmdMonedaNacional.Name = "cmdMonedaNacional"
        Me.cmdMonedaNacional.Size = New System.Drawing.Size(167, 22)
        Me.cmdMonedaNacional.Text = "MonedaNacional"
        '
        'cmdMonedaExtragera
        '
        Me.cmdMonedaExtragera.Name = "cmdMonedaExtragera"
        Me.cmdMonedaExtragera.Size = New System.Drawing.Size(167, 22)
        Me.cmdMonedaExtragera.Text = "MonedaExtragera"
        '
        'LoansToolStrip
        '
        Me.LoansToolStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.LoansToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.LoansToolStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoansToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LoansToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.LoansToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.busquedaComboBox, Me.txtBuscadoToolStrip, Me.buscarPrestamoToolStrip, Me.ToolStripSeparator26, Me.EnGestionToolStripButton, Me.ClieteCuotasToolStripB, Me.allContractsToolStripB, Me.TodoConToolStripB, Me.ToolStripSaldados, Me.ToolStripRenegociado, Me.EstadosSplitButton, Me.ToolStripSeparator27, Me.GruoposPrestamosToolStripBox, Me.ToolStripSeparator48, Me.tipoDePrestamosBtn})
        Me.LoansToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.LoansToolStrip.Name = "LoansToolStrip"
        Me.LoansToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.LoansToolStrip.Size = New System.Drawing.Size(739, 27)
        Me.LoansToolStrip.TabIndex = 4
        Me.LoansToolStrip.Visible = False
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(42, 24)
        Me.ToolStripLabel2.Text = "Buscar"
        '
        'busquedaComboBox
        '
        Me.busquedaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.busquedaComboBox.Items.AddRange(New Object() {"Número de Cédula", "Cuenta(Préstamo, Código)"})
        Me.busquedaComboBox.Name = "busquedaComboBox"
        Me.busquedaComboBox.Size = New System.Drawing.Size(140, 27)
        '
        'txtBuscadoToolStrip
        '
        Me.txtBuscadoToolStrip.AutoToolTip = True
        Me.txtBuscadoToolStrip.MaxLength = 32
        Me.txtBuscadoToolStrip.Name = "txtBuscadoToolStrip"
        Me.txtBuscadoToolStrip.Size = New System.Drawing.Size(140, 27)
        Me.txtBuscadoToolStrip.ToolTipText = "Entre el parámetro para ser buscado"
        '
        'buscarPrestamoToolStrip
        '
        Me.buscarPrestamoToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buscarPrestamoToolStrip.Image = CType(resources.GetObject("buscarPrestamoToolStrip.Image"), System.Drawing.Image)
        Me.buscarPrestamoToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.buscarPrestamoToolStrip.Name = "buscarPrestamoToolStrip"
        Me.buscarPrestamoToolStrip.Size = New System.Drawing.Size(24, 24)
        Me.buscarPrestamoToolStrip.Text = "Buscar Contrato"
        Me.buscarPrestamoToolStrip.ToolTipText = "Buscar Contrato"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(6, 27)
        '
        'EnGestionToolStripButton
        '
        Me.EnGestionToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EnGestionToolStripButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SometidosToolStripMenuItem, Me.AprobadosToolStripMenuItem, Me.DeclinadosToolStripMenuItem})
        Me.EnGestionToolStripButton.Image = CType(resources.GetObject("EnGestionToolStripButton.Image"), System.Drawing.Image)
        Me.EnGestionToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnGestionToolStripButton.Name = "EnGestionToolStripButton"
        Me.EnGestionToolStripButton.Size = New System.Drawing.Size(36, 24)
        Me.EnGestionToolStripButton.ToolTipText = "En Proceso de gestión"
        '
        'SometidosToolStripMenuItem
        '
        Me.SometidosToolStripMenuItem.Name = "SometidosToolStripMenuItem"
        Me.SometidosToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.SometidosToolStripMenuItem.Text = "Sometidos"
        '
        'AprobadosToolStripMenuItem
        '
        Me.AprobadosToolStripMenuItem.Name = "AprobadosToolStripMenuItem"
        Me.AprobadosToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.AprobadosToolStripMenuItem.Text = "Aprobados"
        '
        'DeclinadosToolStripMenuItem
        '
        Me.DeclinadosToolStripMenuItem.Name = "DeclinadosToolStripMenuItem"
        Me.DeclinadosToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.DeclinadosToolStripMenuItem.Text = "Declinados"
        '
        'ClieteCuotasToolStripB
        '
        Me.ClieteCuotasToolStripB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClieteCuotasToolStripB.Image = CType(resources.GetObject("ClieteCuotasToolStripB.Image"), System.Drawing.Image)
        Me.ClieteCuotasToolStripB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClieteCuotasToolStripB.Name = "ClieteCuotasToolStripB"
        Me.ClieteCuotasToolStripB.Size = New System.Drawing.Size(24, 24)
        Me.ClieteCuotasToolStripB.ToolTipText = "Seleccionar cliente."
        '
        'allContractsToolStripB
        '
        Me.allContractsToolStripB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.allContractsToolStripB.Enabled = False
        Me.allContractsToolStripB.Image = CType(resources.GetObject("allContractsToolStripB.Image"), System.Drawing.Image)
        Me.allContractsToolStripB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.allContractsToolStripB.Name = "allContractsToolStripB"
        Me.allContractsToolStripB.Size = New System.Drawing.Size(24, 24)
        Me.allContractsToolStripB.ToolTipText = "Mostrar Contratos Activos"
        '
        'TodoConToolStripB
        '
        Me.TodoConToolStripB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TodoConToolStripB.Enabled = False
        Me.TodoConToolStripB.Image = CType(resources.GetObject("TodoConToolStripB.Image"), System.Drawing.Image)
        Me.TodoConToolStripB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TodoConToolStripB.Name = "TodoConToolStripB"
        Me.TodoConToolStripB.Size = New System.Drawing.Size(24, 24)
        Me.TodoConToolStripB.Text = "ToolStripButton5"
        Me.TodoConToolStripB.ToolTipText = "Mostrar todos los contratos"
        '
        'ToolStripSaldados
        '
        Me.ToolStripSaldados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSaldados.Enabled = False
        Me.ToolStripSaldados.Image = CType(resources.GetObject("ToolStripSaldados.Image"), System.Drawing.Image)
        Me.ToolStripSaldados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSaldados.Name = "ToolStripSaldados"
        Me.ToolStripSaldados.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripSaldados.Text = "Mostrar Contratos saldados"
        '
        'ToolStripRenegociado
        '
        Me.ToolStripRenegociado.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripRenegociado.Enabled = False
        Me.ToolStripRenegociado.Image = CType(resources.GetObject("ToolStripRenegociado.Image"), System.Drawing.Image)
        Me.ToolStripRenegociado.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripRenegociado.Name = "ToolStripRenegociado"
        Me.ToolStripRenegociado.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripRenegociado.Text = "Renegociados"
        '
        'EstadosSplitButton
        '
        Me.EstadosSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EstadosSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnColeciconToolStripButton, Me.ToolStrCancelado, Me.ToolStrAnulados, Me.RefinanciadosToolStrip, Me.incobrablesMenuItem, Me.CastigadosMenuItem})
        Me.EstadosSplitButton.Enabled = False
        Me.EstadosSplitButton.Image = CType(resources.GetObject("EstadosSplitButton.Image"), System.Drawing.Image)
        Me.EstadosSplitButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EstadosSplitButton.Name = "EstadosSplitButton"
        Me.EstadosSplitButton.Size = New System.Drawing.Size(36, 24)
        Me.EstadosSplitButton.Text = "Cargar Otros Estados"
        Me.EstadosSplitButton.ToolTipText = "Cargar Otros Estados"
        '
        'EnColeciconToolStripButton
        '
        Me.EnColeciconToolStripButton.Image = CType(resources.GetObject("EnColeciconToolStripButton.Image"), System.Drawing.Image)
        Me.EnColeciconToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnColeciconToolStripButton.Name = "EnColeciconToolStripButton"
        Me.EnColeciconToolStripButton.Size = New System.Drawing.Size(75, 24)
        Me.EnColeciconToolStripButton.Text = "En Legal"
        '
        'ToolStrCancelado
        '
        Me.ToolStrCancelado.Image = My.Resources.Resources.BOOK01A
        Me.ToolStrCancelado.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrCancelado.Name = "ToolStrCancelado"
        Me.ToolStrCancelado.Size = New System.Drawing.Size(98, 24)
        Me.ToolStrCancelado.Text = "Suspendidos"
        '
        'ToolStrAnulados
        '
        Me.ToolStrAnulados.Image = My.Resources.Resources.status_outbid
        Me.ToolStrAnulados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrAnulados.Name = "ToolStrAnulados"
        Me.ToolStrAnulados.Size = New System.Drawing.Size(81, 24)
        Me.ToolStrAnulados.Text = "Anulados"
        '
        'RefinanciadosToolStrip
        '
        Me.RefinanciadosToolStrip.Image = CType(resources.GetObject("RefinanciadosToolStrip.Image"), System.Drawing.Image)
        Me.RefinanciadosToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefinanciadosToolStrip.Name = "RefinanciadosToolStrip"
        Me.RefinanciadosToolStrip.Size = New System.Drawing.Size(105, 24)
        Me.RefinanciadosToolStrip.Text = "Refinanciados"
        '
        'incobrablesMenuItem
        '
        Me.incobrablesMenuItem.Image = My.Resources.Resources._150_11
        Me.incobrablesMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.incobrablesMenuItem.Name = "incobrablesMenuItem"
        Me.incobrablesMenuItem.Size = New System.Drawing.Size(92, 24)
        Me.incobrablesMenuItem.Text = "Incobrables"
        '
        'CastigadosMenuItem
        '
        Me.CastigadosMenuItem.Image = My.Resources.Resources._327
        Me.CastigadosMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CastigadosMenuItem.Name = "CastigadosMenuItem"
        Me.CastigadosMenuItem.Size = New System.Drawing.Size(89, 24)
        Me.CastigadosMenuItem.Text = "Castigados"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 27)
        '
        'GruoposPrestamosToolStripBox
        '
        Me.GruoposPrestamosToolStripBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GruoposPrestamosToolStripBox.DropDownWidth = 200
        Me.GruoposPrestamosToolStripBox.Enabled = False
        Me.GruoposPrestamosToolStripBox.Name = "GruoposPrestamosToolStripBox"
        Me.GruoposPrestamosToolStripBox.Size = New System.Drawing.Size(150, 27)
        Me.GruoposPrestamosToolStripBox.ToolTipText = "Cargar préstamos correspondientes a una cartera"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(6, 27)
        '
        'tipoDePrestamosBtn
        '
        Me.tipoDePrestamosBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tipoDePrestamosBtn.Enabled = False
        Me.tipoDePrestamosBtn.Image = My.Resources.Resources.BOOKS03
        Me.tipoDePrestamosBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tipoDePrestamosBtn.Name = "tipoDePrestamosBtn"
        Me.tipoDePrestamosBtn.Size = New System.Drawing.Size(24, 24)
        Me.tipoDePrestamosBtn.Text = "Tipos De Contratos"
        '
        'cuotasBox
        '
        Me.cuotasBox.Controls.Add(Me.ListCuotas)
        Me.cuotasBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.cuotasBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cuotasBox.Location = New System.Drawing.Point(10, 185)
        Me.cuotasBox.Name = "cuotasBox"
        Me.cuotasBox.Size = New System.Drawing.Size(1070, 215)
        Me.cuotasBox.TabIndex = 2
        Me.cuotasBox.TabStop = False
        Me.cuotasBox.Text = "Cuotas"
        '
        'ListCuotas
        '
        Me.ListCuotas.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListCuotas.AllowColumnReorder = True
        Me.ListCuotas.BackColor = System.Drawing.Color.White
        Me.ListCuotas.CheckBoxes = True
        Me.ListCuotas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.listCuotaID, Me.listCuotaPagada, Me.listCuotaPrestamoID, Me.listCuotaTipoDeCobro, Me.listCuotaNumero, Me.listCuotaMonto, Me.listCuotaVence, Me.listCuotaSaldada, Me.listCuotaMoras, Me.listRecibo, Me.listCuotaCobrado, Me.listCuotaImpuesto, Me.listCuotaPrincipal, Me.listCuotaIntereses, Me.listCuotaSeguro, Me.listCuotaTotal})
        Me.ListCuotas.ContextMenuStrip = Me.ContextMenuCuotas
        Me.ListCuotas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListCuotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ListCuotas.FullRowSelect = True
        Me.ListCuotas.GridLines = True
        Me.ListCuotas.HideSelection = False
        Me.ListCuotas.HotTracking = True
        Me.ListCuotas.HoverSelection = True
        Me.ListCuotas.LabelWrap = False
        Me.ListCuotas.Location = New System.Drawing.Point(3, 16)
        Me.ListCuotas.Name = "ListCuotas"
        Me.ListCuotas.Size = New System.Drawing.Size(1064, 196)
        Me.ListCuotas.TabIndex = 0
        Me.ListCuotas.UseCompatibleStateImageBehavior = False
        Me.ListCuotas.View = System.Windows.Forms.View.Details
        Me.ListCuotas.VirtualListSize = 52
        '
        'listCuotaID
        '
        Me.listCuotaID.Text = ""
        Me.listCuotaID.Width = 0
        '
        'listCuotaPagada
        '
        Me.listCuotaPagada.Text = ""
        Me.listCuotaPagada.Width = 0
        '
        'listCuotaPrestamoID
        '
        Me.listCuotaPrestamoID.Text = ""
        Me.listCuotaPrestamoID.Width = 0
        '
        'listCuotaTipoDeCobro
        '
        Me.listCuotaTipoDeCobro.Text = ""
        Me.listCuotaTipoDeCobro.Width = 0
        '
        'listCuotaNumero
        '
        Me.listCuotaNumero.Text = "  #"
        Me.listCuotaNumero.Width = 33
        '
        'listCuotaMonto
        '
        Me.listCuotaMonto.Text = "Monto       "
        Me.listCuotaMonto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaMonto.Width = 90
        '
        'listCuotaVence
        '
        Me.listCuotaVence.DisplayIndex = 10
        Me.listCuotaVence.Text = "         Vence El"
        Me.listCuotaVence.Width = 101
        '
        'listCuotaSaldada
        '
        Me.listCuotaSaldada.DisplayIndex = 11
        Me.listCuotaSaldada.Text = "         Saldada El"
        Me.listCuotaSaldada.Width = 129
        '
        'listCuotaMoras
        '
        Me.listCuotaMoras.DisplayIndex = 7
        Me.listCuotaMoras.Text = "Moras       "
        Me.listCuotaMoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaMoras.Width = 80
        '
        'listRecibo
        '
        Me.listRecibo.DisplayIndex = 12
        Me.listRecibo.Text = "         Recibo"
        Me.listRecibo.Width = 105
        '
        'listCuotaCobrado
        '
        Me.listCuotaCobrado.DisplayIndex = 9
        Me.listCuotaCobrado.Text = "Cobrado    "
        Me.listCuotaCobrado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaCobrado.Width = 80
        '
        'listCuotaImpuesto
        '
        Me.listCuotaImpuesto.DisplayIndex = 15
        Me.listCuotaImpuesto.Text = "IVA"
        Me.listCuotaImpuesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaImpuesto.Width = 4
        '
        'listCuotaPrincipal
        '
        Me.listCuotaPrincipal.DisplayIndex = 13
        Me.listCuotaPrincipal.Text = "Capital         "
        Me.listCuotaPrincipal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaPrincipal.Width = 100
        '
        'listCuotaIntereses
        '
        Me.listCuotaIntereses.DisplayIndex = 14
        Me.listCuotaIntereses.Text = "Intereses    "
        Me.listCuotaIntereses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaIntereses.Width = 80
        '
        'listCuotaSeguro
        '
        Me.listCuotaSeguro.DisplayIndex = 6
        Me.listCuotaSeguro.Text = "Seguro    "
        Me.listCuotaSeguro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaSeguro.Width = 75
        '
        'listCuotaTotal
        '
        Me.listCuotaTotal.DisplayIndex = 8
        Me.listCuotaTotal.Text = "Total          "
        Me.listCuotaTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaTotal.Width = 100
        '
        'prestamosBox
        '
        Me.prestamosBox.Controls.Add(Me.lnkDetallesDeImportes)
        Me.prestamosBox.Controls.Add(Me.chkAutoLoad)
        Me.prestamosBox.Controls.Add(Me.cmdCobros)
        Me.prestamosBox.Controls.Add(Me.cmdAnotaciones)
        Me.prestamosBox.Controls.Add(Me.ListPrestamos)
        Me.prestamosBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.prestamosBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.prestamosBox.Location = New System.Drawing.Point(10, 59)
        Me.prestamosBox.Name = "prestamosBox"
        Me.prestamosBox.Size = New System.Drawing.Size(829, 120)
        Me.prestamosBox.TabIndex = 1
        Me.prestamosBox.TabStop = False
        '
        'lnkDetallesDeImportes
        '
        Me.lnkDetallesDeImportes.AutoSize = True
        Me.lnkDetallesDeImportes.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkDetallesDeImportes.Location = New System.Drawing.Point(6, 1)
        Me.lnkDetallesDeImportes.Name = "lnkDetallesDeImportes"
        Me.lnkDetallesDeImportes.Size = New System.Drawing.Size(60, 15)
        Me.lnkDetallesDeImportes.TabIndex = 16
        Me.lnkDetallesDeImportes.TabStop = True
        Me.lnkDetallesDeImportes.Text = "Préstamo"
        '
        'ListPrestamos
        '
        Me.ListPrestamos.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListPrestamos.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListPrestamos.AutoArrange = False
        Me.ListPrestamos.BackColor = System.Drawing.Color.White
        Me.ListPrestamos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.listPrestamosCodigo})
        Me.ListPrestamos.ContextMenuStrip = Me.ContextMenuPrestamos
        Me.ListPrestamos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListPrestamos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListPrestamos.HideSelection = False
        Me.ListPrestamos.HotTracking = True
        Me.ListPrestamos.HoverSelection = True
        Me.ListPrestamos.LabelWrap = False
        Me.ListPrestamos.LargeImageList = Me.PresTentImageList
        Me.ListPrestamos.Location = New System.Drawing.Point(3, 16)
        Me.ListPrestamos.Name = "ListPrestamos"
        Me.ListPrestamos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListPrestamos.RightToLeftLayout = True
        Me.ListPrestamos.ShowGroups = False
        Me.ListPrestamos.ShowItemToolTips = True
        Me.ListPrestamos.Size = New System.Drawing.Size(823, 101)
        Me.ListPrestamos.SmallImageList = Me.PresTentImageList
        Me.ListPrestamos.StateImageList = Me.PresTentImageList
        Me.ListPrestamos.TabIndex = 0
        Me.ListPrestamos.UseCompatibleStateImageBehavior = False
        Me.ListPrestamos.View = System.Windows.Forms.View.SmallIcon
        '
        'listPrestamosCodigo
        '
        Me.listPrestamosCodigo.Text = "Contratos"
        Me.listPrestamosCodigo.Width = 100
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(483, -40)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(244, 10)
        Me.ProgressBar.TabIndex = 10
        Me.ProgressBar.Visible = False
        '
        'EquiposMenu
        '
        Me.EquiposMenu.Dock = System.Windows.Forms.DockStyle.None
        Me.EquiposMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.EquiposMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EquipoMenuStrip})
        Me.EquiposMenu.Location = New System.Drawing.Point(869, 29)
        Me.EquiposMenu.Name = "EquiposMenu"
        Me.EquiposMenu.Size = New System.Drawing.Size(69, 24)
        Me.EquiposMenu.TabIndex = 3
        Me.EquiposMenu.Text = "EquiposMenu"
        Me.EquiposMenu.Visible = False
        '
        'EquipoMenuStrip
        '
        Me.EquipoMenuStrip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TodosToolStripMenuItem1, Me.GerentesEjecutivosToolStripMenuItem, Me.EjecutivosToolStripMenuItem1, Me.DirectivosToolStripMenuItem1, Me.AbogadosToolStripMenuItem1, Me.GerentesToolStripMenuItem})
        Me.EquipoMenuStrip.Name = "EquipoMenuStrip"
        Me.EquipoMenuStrip.Size = New System.Drawing.Size(61, 20)
        Me.EquipoMenuStrip.Text = "Equipos"
        '
        'TodosToolStripMenuItem1
        '
        Me.TodosToolStripMenuItem1.Name = "TodosToolStripMenuItem1"
        Me.TodosToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.TodosToolStripMenuItem1.Text = "Todos"
        '
        'GerentesEjecutivosToolStripMenuItem
        '
        Me.GerentesEjecutivosToolStripMenuItem.Name = "GerentesEjecutivosToolStripMenuItem"
        Me.GerentesEjecutivosToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.GerentesEjecutivosToolStripMenuItem.Text = "Gerentes Ejecutivos"
        '
        'EjecutivosToolStripMenuItem1
        '
        Me.EjecutivosToolStripMenuItem1.Checked = True
        Me.EjecutivosToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EjecutivosToolStripMenuItem1.Name = "EjecutivosToolStripMenuItem1"
        Me.EjecutivosToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.EjecutivosToolStripMenuItem1.Text = "Ejecutivos"
        '
        'DirectivosToolStripMenuItem1
        '
        Me.DirectivosToolStripMenuItem1.Name = "DirectivosToolStripMenuItem1"
        Me.DirectivosToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.DirectivosToolStripMenuItem1.Text = "Directivos"
        '
        'AbogadosToolStripMenuItem1
        '
        Me.AbogadosToolStripMenuItem1.Name = "AbogadosToolStripMenuItem1"
        Me.AbogadosToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.AbogadosToolStripMenuItem1.Text = "Abogados"
        '
        'GerentesToolStripMenuItem
        '
        Me.GerentesToolStripMenuItem.Name = "GerentesToolStripMenuItem"
        Me.GerentesToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.GerentesToolStripMenuItem.Text = "Gerentes"
        '
        'TabCrearPrestamo
        '
        Me.TabCrearPrestamo.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabCrearPrestamo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabCrearPrestamo.Controls.Add(Me.Label22)
        Me.TabCrearPrestamo.Controls.Add(Me.txtDesembolsoTrans)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkFormaDesembolso)
        Me.TabCrearPrestamo.Controls.Add(Me.GarantiaGaranteBox)
        Me.TabCrearPrestamo.Controls.Add(Me.Label20)
        Me.TabCrearPrestamo.Controls.Add(Me.cuotasNuevasBox)
        Me.TabCrearPrestamo.Controls.Add(Me.GarantiaClienteBox)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkMoneda)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkCuotaInicial)
        Me.TabCrearPrestamo.Controls.Add(Me.TerminosMoratoriosBox)
        Me.TabCrearPrestamo.Controls.Add(Me.prestamoBox)
        Me.TabCrearPrestamo.Controls.Add(Me.PrestamoToolStrip)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkSwitchCuotas)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkFecha)
        Me.TabCrearPrestamo.Controls.Add(Me.TerminosBox)
        Me.TabCrearPrestamo.Controls.Add(Me.cbxIncurrimiento)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkCodigoDePrestamo)
        Me.TabCrearPrestamo.Controls.Add(Me.lnkCalcular)
        Me.TabCrearPrestamo.Location = New System.Drawing.Point(4, 4)
        Me.TabCrearPrestamo.Name = "TabCrearPrestamo"
        Me.TabCrearPrestamo.Size = New System.Drawing.Size(1087, 558)
        Me.TabCrearPrestamo.TabIndex = 3
        Me.TabCrearPrestamo.Text = "Gestionar"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(612, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 16)
        Me.Label22.TabIndex = 70
        Me.Label22.Text = "Trans#:"
        '
        'txtDesembolsoTrans
        '
        Me.txtDesembolsoTrans.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesembolsoTrans.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesembolsoTrans.Location = New System.Drawing.Point(678, 8)
        Me.txtDesembolsoTrans.MaxLength = 32
        Me.txtDesembolsoTrans.Name = "txtDesembolsoTrans"
        Me.txtDesembolsoTrans.Size = New System.Drawing.Size(150, 20)
        Me.txtDesembolsoTrans.TabIndex = 65
        Me.txtDesembolsoTrans.Visible = False
        '
        'lnkFormaDesembolso
        '
        Me.lnkFormaDesembolso.AutoSize = True
        Me.lnkFormaDesembolso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFormaDesembolso.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkFormaDesembolso.Location = New System.Drawing.Point(337, 11)
        Me.lnkFormaDesembolso.Name = "lnkFormaDesembolso"
        Me.lnkFormaDesembolso.Size = New System.Drawing.Size(46, 13)
        Me.lnkFormaDesembolso.TabIndex = 54
        Me.lnkFormaDesembolso.TabStop = True
        Me.lnkFormaDesembolso.Text = "Efectivo"
        '
        'GarantiaGaranteBox
        '
        Me.GarantiaGaranteBox.Controls.Add(Me.lnkGaratiasDeGarante)
        Me.GarantiaGaranteBox.Controls.Add(Me.garantiaListGarante)
        Me.GarantiaGaranteBox.Enabled = False
        Me.GarantiaGaranteBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GarantiaGaranteBox.Location = New System.Drawing.Point(14, 409)
        Me.GarantiaGaranteBox.Name = "GarantiaGaranteBox"
        Me.GarantiaGaranteBox.Size = New System.Drawing.Size(827, 133)
        Me.GarantiaGaranteBox.TabIndex = 50
        Me.GarantiaGaranteBox.TabStop = False
        Me.GarantiaGaranteBox.Text = "Bienes en Garantía de Co-Deudor"
        '
        'lnkGaratiasDeGarante
        '
        Me.lnkGaratiasDeGarante.AutoSize = True
        Me.lnkGaratiasDeGarante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkGaratiasDeGarante.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkGaratiasDeGarante.Location = New System.Drawing.Point(710, 0)
        Me.lnkGaratiasDeGarante.Name = "lnkGaratiasDeGarante"
        Me.lnkGaratiasDeGarante.Size = New System.Drawing.Size(97, 13)
        Me.lnkGaratiasDeGarante.TabIndex = 25
        Me.lnkGaratiasDeGarante.TabStop = True
        Me.lnkGaratiasDeGarante.Text = "Añadir Garantía"
        '
        'garantiaListGarante
        '
        Me.garantiaListGarante.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.garantiaListGarante.BackColor = System.Drawing.Color.White
        Me.garantiaListGarante.CheckBoxes = True
        Me.garantiaListGarante.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.garantiaGaranteGarantiaID, Me.garantiaGaranteUnidad, Me.GarantiaArticulo, Me.GarantiaGaranteCondicion, Me.GarantiaValor, Me.garantiaGaranteTotal})
        Me.garantiaListGarante.ContextMenuStrip = Me.ContextMenuGarantia
        Me.garantiaListGarante.Dock = System.Windows.Forms.DockStyle.Fill
        Me.garantiaListGarante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.garantiaListGarante.FullRowSelect = True
        Me.garantiaListGarante.GridLines = True
        Me.garantiaListGarante.HideSelection = False
        Me.garantiaListGarante.HotTracking = True
        Me.garantiaListGarante.HoverSelection = True
        Me.garantiaListGarante.Location = New System.Drawing.Point(3, 16)
        Me.garantiaListGarante.MultiSelect = False
        Me.garantiaListGarante.Name = "garantiaListGarante"
        Me.garantiaListGarante.ShowItemToolTips = True
        Me.garantiaListGarante.Size = New System.Drawing.Size(821, 114)
        Me.garantiaListGarante.TabIndex = 1
        Me.garantiaListGarante.UseCompatibleStateImageBehavior = False
        Me.garantiaListGarante.View = System.Windows.Forms.View.Details
        '
        'garantiaGaranteGarantiaID
        '
        Me.garantiaGaranteGarantiaID.Text = ""
        Me.garantiaGaranteGarantiaID.Width = 0
        '
        'garantiaGaranteUnidad
        '
        Me.garantiaGaranteUnidad.Text = "#  "
        Me.garantiaGaranteUnidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.garantiaGaranteUnidad.Width = 41
        '
        'GarantiaArticulo
        '
        Me.GarantiaArticulo.Name = "GarantiaArticulo"
        Me.GarantiaArticulo.Text = "                                        Garantia"
        Me.GarantiaArticulo.Width = 321
        '
        'GarantiaGaranteCondicion
        '
        Me.GarantiaGaranteCondicion.Text = "        Condición"
        Me.GarantiaGaranteCondicion.Width = 125
        '
        'GarantiaValor
        '
        Me.GarantiaValor.Name = "GarantiaValor"
        Me.GarantiaValor.Text = "Valor/Unidad"
        Me.GarantiaValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GarantiaValor.Width = 80
        '
        'garantiaGaranteTotal
        '
        Me.garantiaGaranteTotal.Text = "Total           "
        Me.garantiaGaranteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.garantiaGaranteTotal.Width = 103
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(231, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 16)
        Me.Label20.TabIndex = 64
        Me.Label20.Text = "Desembolso:"
        '
        'cuotasNuevasBox
        '
        Me.cuotasNuevasBox.Controls.Add(Me.listCuotasNuevas)
        Me.cuotasNuevasBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cuotasNuevasBox.Location = New System.Drawing.Point(11, 272)
        Me.cuotasNuevasBox.Name = "cuotasNuevasBox"
        Me.cuotasNuevasBox.Size = New System.Drawing.Size(830, 270)
        Me.cuotasNuevasBox.TabIndex = 53
        Me.cuotasNuevasBox.TabStop = False
        Me.cuotasNuevasBox.Text = "Cuotas"
        '
        'listCuotasNuevas
        '
        Me.listCuotasNuevas.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.listCuotasNuevas.BackColor = System.Drawing.Color.White
        Me.listCuotasNuevas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.listCuotaNuevaNumero, Me.listCuotaNuevaPagos, Me.listCuotaNuevaVencimiento, Me.listCuotaNuevaCapital, Me.listCuotaNuevaIntereses, Me.listCuotaNuevaImpuesto})
        Me.listCuotasNuevas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.listCuotasNuevas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listCuotasNuevas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listCuotasNuevas.FullRowSelect = True
        Me.listCuotasNuevas.GridLines = True
        Me.listCuotasNuevas.HideSelection = False
        Me.listCuotasNuevas.HotTracking = True
        Me.listCuotasNuevas.HoverSelection = True
        Me.listCuotasNuevas.LabelWrap = False
        Me.listCuotasNuevas.Location = New System.Drawing.Point(3, 16)
        Me.listCuotasNuevas.Name = "listCuotasNuevas"
        Me.listCuotasNuevas.Size = New System.Drawing.Size(824, 251)
        Me.listCuotasNuevas.TabIndex = 0
        Me.listCuotasNuevas.UseCompatibleStateImageBehavior = False
        Me.listCuotasNuevas.View = System.Windows.Forms.View.Details
        Me.listCuotasNuevas.VirtualListSize = 52
        '
        'listCuotaNuevaNumero
        '
        Me.listCuotaNuevaNumero.Text = " Cuota"
        Me.listCuotaNuevaNumero.Width = 50
        '
        'listCuotaNuevaPagos
        '
        Me.listCuotaNuevaPagos.Text = "Pago             "
        Me.listCuotaNuevaPagos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaNuevaPagos.Width = 100
        '
        'listCuotaNuevaVencimiento
        '
        Me.listCuotaNuevaVencimiento.Text = "               Vence El:"
        Me.listCuotaNuevaVencimiento.Width = 160
        '
        'listCuotaNuevaCapital
        '
        Me.listCuotaNuevaCapital.Text = "Capital              "
        Me.listCuotaNuevaCapital.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaNuevaCapital.Width = 110
        '
        'listCuotaNuevaIntereses
        '
        Me.listCuotaNuevaIntereses.Text = "Intereses         "
        Me.listCuotaNuevaIntereses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaNuevaIntereses.Width = 100
        '
        'listCuotaNuevaImpuesto
        '
        Me.listCuotaNuevaImpuesto.Text = "Impuestos     "
        Me.listCuotaNuevaImpuesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.listCuotaNuevaImpuesto.Width = 90
        '
        'GarantiaClienteBox
        '
        Me.GarantiaClienteBox.Controls.Add(Me.lnkGarantiasDeCliente)
        Me.GarantiaClienteBox.Controls.Add(Me.garantiaList)
        Me.GarantiaClienteBox.Enabled = False
        Me.GarantiaClienteBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GarantiaClienteBox.Location = New System.Drawing.Point(11, 272)
        Me.GarantiaClienteBox.Name = "GarantiaClienteBox"
        Me.GarantiaClienteBox.Size = New System.Drawing.Size(827, 125)
        Me.GarantiaClienteBox.TabIndex = 49
        Me.GarantiaClienteBox.TabStop = False
        Me.GarantiaClienteBox.Text = "Bienes en Garantía de Cliente"
        '
        'lnkGarantiasDeCliente
        '
        Me.lnkGarantiasDeCliente.AutoSize = True
        Me.lnkGarantiasDeCliente.Enabled = False
        Me.lnkGarantiasDeCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkGarantiasDeCliente.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkGarantiasDeCliente.Location = New System.Drawing.Point(710, 0)
        Me.lnkGarantiasDeCliente.Name = "lnkGarantiasDeCliente"
        Me.lnkGarantiasDeCliente.Size = New System.Drawing.Size(97, 13)
        Me.lnkGarantiasDeCliente.TabIndex = 24
        Me.lnkGarantiasDeCliente.TabStop = True
        Me.lnkGarantiasDeCliente.Text = "Añadir Garantía"
        '
        'garantiaList
        '
        Me.garantiaList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.garantiaList.BackColor = System.Drawing.Color.White
        Me.garantiaList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.garantiaListGarantiaID, Me.garantiaListUnidad, Me.GarantiaArticulollll, Me.GarantiaListCondicion, Me.GarantiaValorllll, Me.garantiaListTotal})
        Me.garantiaList.ContextMenuStrip = Me.ContextMenuGarantia
        Me.garantiaList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.garantiaList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.garantiaList.FullRowSelect = True
        Me.garantiaList.GridLines = True
        Me.garantiaList.HideSelection = False
        Me.garantiaList.HotTracking = True
        Me.garantiaList.HoverSelection = True
        Me.garantiaList.Location = New System.Drawing.Point(3, 16)
        Me.garantiaList.MultiSelect = False
        Me.garantiaList.Name = "garantiaList"
        Me.garantiaList.ShowItemToolTips = True
        Me.garantiaList.Size = New System.Drawing.Size(821, 106)
        Me.garantiaList.TabIndex = 1
        Me.garantiaList.UseCompatibleStateImageBehavior = False
        Me.garantiaList.View = System.Windows.Forms.View.Details
        '
        'garantiaListGarantiaID
        '
        Me.garantiaListGarantiaID.Text = ""
        Me.garantiaListGarantiaID.Width = 0
        '
        'garantiaListUnidad
        '
        Me.garantiaListUnidad.Text = "#  "
        Me.garantiaListUnidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.garantiaListUnidad.Width = 41
        '
        'GarantiaArticulollll
        '
        Me.GarantiaArticulollll.Name = "GarantiaArticulollll"
        Me.GarantiaArticulollll.Text = "                                        Garantia"
        Me.GarantiaArticulollll.Width = 318
        '
        'GarantiaListCondicion
        '
        Me.GarantiaListCondicion.Text = "        Condición"
        Me.GarantiaListCondicion.Width = 122
        '
        'GarantiaValorllll
        '
        Me.GarantiaValorllll.Name = "GarantiaValorllll"
        Me.GarantiaValorllll.Text = "Valor/Unidad"
        Me.GarantiaValorllll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GarantiaValorllll.Width = 80
        '
        'garantiaListTotal
        '
        Me.garantiaListTotal.Text = "Total            "
        Me.garantiaListTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.garantiaListTotal.Width = 106
        '
        'lnkMoneda
        '
        Me.lnkMoneda.AutoSize = True
        Me.lnkMoneda.Enabled = False
        Me.lnkMoneda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkMoneda.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkMoneda.Location = New System.Drawing.Point(459, 254)
        Me.lnkMoneda.Name = "lnkMoneda"
        Me.lnkMoneda.Size = New System.Drawing.Size(67, 13)
        Me.lnkMoneda.TabIndex = 50
        Me.lnkMoneda.TabStop = True
        Me.lnkMoneda.Text = "Moneda - ??"
        '
        'TerminosMoratoriosBox
        '
        Me.TerminosMoratoriosBox.Controls.Add(Me.Label3)
        Me.TerminosMoratoriosBox.Controls.Add(Me.Label8)
        Me.TerminosMoratoriosBox.Controls.Add(Me.lnkOpcionesMoratorias)
        Me.TerminosMoratoriosBox.Controls.Add(Me.Label7)
        Me.TerminosMoratoriosBox.Controls.Add(Me.txtMontoCuotaMoratoria)
        Me.TerminosMoratoriosBox.Controls.Add(Me.lnkCalcularMoras)
        Me.TerminosMoratoriosBox.Controls.Add(Me.txtPorcentageMoratorio)
        Me.TerminosMoratoriosBox.Controls.Add(Me.txtGraciaMoratoria)
        Me.TerminosMoratoriosBox.Controls.Add(Me.Label5)
        Me.TerminosMoratoriosBox.Controls.Add(Me.txtMontoMesMoratorio)
        Me.TerminosMoratoriosBox.Controls.Add(Me.txtGraciaMoratoriaCuota)
        Me.TerminosMoratoriosBox.Controls.Add(Me.Label14)
        Me.TerminosMoratoriosBox.Enabled = False
        Me.TerminosMoratoriosBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TerminosMoratoriosBox.Location = New System.Drawing.Point(554, 131)
        Me.TerminosMoratoriosBox.Name = "TerminosMoratoriosBox"
        Me.TerminosMoratoriosBox.Size = New System.Drawing.Size(284, 141)
        Me.TerminosMoratoriosBox.TabIndex = 51
        Me.TerminosMoratoriosBox.TabStop = False
        Me.TerminosMoratoriosBox.Text = "Parámetros Moratorios"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 13)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Estimado por Cuota Moratoria"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(171, 13)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Monto Moratorio Estimado por Mes"
        '
        'lnkOpcionesMoratorias
        '
        Me.lnkOpcionesMoratorias.AutoSize = True
        Me.lnkOpcionesMoratorias.Enabled = False
        Me.lnkOpcionesMoratorias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkOpcionesMoratorias.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkOpcionesMoratorias.Location = New System.Drawing.Point(146, 0)
        Me.lnkOpcionesMoratorias.Name = "lnkOpcionesMoratorias"
        Me.lnkOpcionesMoratorias.Size = New System.Drawing.Size(52, 13)
        Me.lnkOpcionesMoratorias.TabIndex = 59
        Me.lnkOpcionesMoratorias.TabStop = True
        Me.lnkOpcionesMoratorias.Text = "Opciones"
        Me.lnkOpcionesMoratorias.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(177, 13)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Días de Gracia Moratoria por cuota "
        '
        'txtMontoCuotaMoratoria
        '
        Me.txtMontoCuotaMoratoria.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtMontoCuotaMoratoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMontoCuotaMoratoria.Location = New System.Drawing.Point(189, 115)
        Me.txtMontoCuotaMoratoria.MaxLength = 512
        Me.txtMontoCuotaMoratoria.Name = "txtMontoCuotaMoratoria"
        Me.txtMontoCuotaMoratoria.Size = New System.Drawing.Size(85, 20)
        Me.txtMontoCuotaMoratoria.TabIndex = 56
        Me.txtMontoCuotaMoratoria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnkCalcularMoras
        '
        Me.lnkCalcularMoras.AutoSize = True
        Me.lnkCalcularMoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCalcularMoras.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCalcularMoras.Location = New System.Drawing.Point(138, 30)
        Me.lnkCalcularMoras.Name = "lnkCalcularMoras"
        Me.lnkCalcularMoras.Size = New System.Drawing.Size(45, 13)
        Me.lnkCalcularMoras.TabIndex = 23
        Me.lnkCalcularMoras.TabStop = True
        Me.lnkCalcularMoras.Text = "Calcular"
        Me.lnkCalcularMoras.Visible = False
        '
        'txtPorcentageMoratorio
        '
        Me.txtPorcentageMoratorio.BackColor = System.Drawing.SystemColors.Window
        Me.txtPorcentageMoratorio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPorcentageMoratorio.Location = New System.Drawing.Point(190, 63)
        Me.txtPorcentageMoratorio.MaxLength = 512
        Me.txtPorcentageMoratorio.Name = "txtPorcentageMoratorio"
        Me.txtPorcentageMoratorio.Size = New System.Drawing.Size(84, 20)
        Me.txtPorcentageMoratorio.TabIndex = 17
        Me.txtPorcentageMoratorio.Text = "10%"
        Me.txtPorcentageMoratorio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGraciaMoratoria
        '
        Me.txtGraciaMoratoria.BackColor = System.Drawing.SystemColors.Window
        Me.txtGraciaMoratoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGraciaMoratoria.Location = New System.Drawing.Point(189, 13)
        Me.txtGraciaMoratoria.MaxLength = 512
        Me.txtGraciaMoratoria.Name = "txtGraciaMoratoria"
        Me.txtGraciaMoratoria.Size = New System.Drawing.Size(85, 20)
        Me.txtGraciaMoratoria.TabIndex = 15
        Me.txtGraciaMoratoria.Text = "0"
        Me.txtGraciaMoratoria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(134, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Meses de Gracia Moratoria"
        '
        'txtMontoMesMoratorio
        '
        Me.txtMontoMesMoratorio.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtMontoMesMoratorio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMontoMesMoratorio.Location = New System.Drawing.Point(190, 90)
        Me.txtMontoMesMoratorio.MaxLength = 512
        Me.txtMontoMesMoratorio.Name = "txtMontoMesMoratorio"
        Me.txtMontoMesMoratorio.Size = New System.Drawing.Size(85, 20)
        Me.txtMontoMesMoratorio.TabIndex = 39
        Me.txtMontoMesMoratorio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(182, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "% de incurrimiento Moratorio Mensual"
        '
        'prestamoBox
        '
        Me.prestamoBox.Controls.Add(Me.lnkTipoDePrestamos)
        Me.prestamoBox.Controls.Add(Me.lnkActo)
        Me.prestamoBox.Controls.Add(Me.cbxSucursal)
        Me.prestamoBox.Controls.Add(Me.Label6)
        Me.prestamoBox.Controls.Add(Me.cbxTestigoSegundo)
        Me.prestamoBox.Controls.Add(Me.cbxPresEncargado)
        Me.prestamoBox.Controls.Add(Me.cbxTestigoPrimero)
        Me.prestamoBox.Controls.Add(Me.Label64)
        Me.prestamoBox.Controls.Add(Me.cbxPresRepresentante)
        Me.prestamoBox.Controls.Add(Me.Label33)
        Me.prestamoBox.Controls.Add(Me.cbxNotario)
        Me.prestamoBox.Controls.Add(Me.Label19)
        Me.prestamoBox.Controls.Add(Me.cbxModoDePrestamo)
        Me.prestamoBox.Controls.Add(Me.cbxTipoDePrestamo)
        Me.prestamoBox.Controls.Add(Me.cbxTipoActo)
        Me.prestamoBox.Enabled = False
        Me.prestamoBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.prestamoBox.Location = New System.Drawing.Point(11, 33)
        Me.prestamoBox.Name = "prestamoBox"
        Me.prestamoBox.Size = New System.Drawing.Size(827, 93)
        Me.prestamoBox.TabIndex = 46
        Me.prestamoBox.TabStop = False
        Me.prestamoBox.Text = "Préstamo"
        '
        'lnkTipoDePrestamos
        '
        Me.lnkTipoDePrestamos.AutoSize = True
        Me.lnkTipoDePrestamos.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkTipoDePrestamos.Location = New System.Drawing.Point(10, 49)
        Me.lnkTipoDePrestamos.Name = "lnkTipoDePrestamos"
        Me.lnkTipoDePrestamos.Size = New System.Drawing.Size(32, 13)
        Me.lnkTipoDePrestamos.TabIndex = 44
        Me.lnkTipoDePrestamos.TabStop = True
        Me.lnkTipoDePrestamos.Text = "Tipo"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(10, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "Modo:"
        '
        'cbxModoDePrestamo
        '
        Me.cbxModoDePrestamo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxModoDePrestamo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxModoDePrestamo.FormattingEnabled = True
        Me.cbxModoDePrestamo.Items.AddRange(New Object() {"Nuevo", "Refinanciamiento", "Renegociación", "Cambio", "Compra", "Integración"})
        Me.cbxModoDePrestamo.Location = New System.Drawing.Point(49, 14)
        Me.cbxModoDePrestamo.Name = "cbxModoDePrestamo"
        Me.cbxModoDePrestamo.Size = New System.Drawing.Size(164, 21)
        Me.cbxModoDePrestamo.TabIndex = 0
        '
        'cbxTipoDePrestamo
        '
        Me.cbxTipoDePrestamo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoDePrestamo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxTipoDePrestamo.FormattingEnabled = True
    End Sub

End Class
