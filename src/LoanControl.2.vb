Partial Public Class LoanControl
    Inherits CoreBase.coreCredits
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()

        Me.lblPagosVencidos2.Text = "Vencido:"

        'grpCobros
        '
        Me.grpCobros.Controls.Add(Me.lblPagosImpuestosCobrados)
        Me.grpCobros.Controls.Add(Me.Label67)
        Me.grpCobros.Controls.Add(Me.lblSegurosCobrados)
        Me.grpCobros.Controls.Add(Me.Label65)
        Me.grpCobros.Controls.Add(Me.lblCargosCobrados)
        Me.grpCobros.Controls.Add(Me.Label63)
        Me.grpCobros.Controls.Add(Me.lblCuotasMoratoriasCobradas)
        Me.grpCobros.Controls.Add(Me.Label47)
        Me.grpCobros.Controls.Add(Me.Label10)
        Me.grpCobros.Controls.Add(Me.lblImpuestosCobrados)
        Me.grpCobros.Controls.Add(Me.lblPagosAIntereses)
        Me.grpCobros.Controls.Add(Me.Label59)
        Me.grpCobros.Controls.Add(Me.lblCuotasCobradas)
        Me.grpCobros.Controls.Add(Me.lblSegurosTotalCobrado)
        Me.grpCobros.Controls.Add(Me.lblCapitalCobrado)
        Me.grpCobros.Controls.Add(Me.Label11)
        Me.grpCobros.Controls.Add(Me.Label21)
        Me.grpCobros.Controls.Add(Me.Label17)
        Me.grpCobros.Controls.Add(Me.Label15)
        Me.grpCobros.Controls.Add(Me.Label16)
        Me.grpCobros.Controls.Add(Me.lblMontoCobrado)
        Me.grpCobros.Controls.Add(Me.Label18)
        Me.grpCobros.Controls.Add(Me.lblMorasCobradas)
        Me.grpCobros.Controls.Add(Me.lblCostosLegalesCobrados)
        Me.grpCobros.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grpCobros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCobros.ForeColor = System.Drawing.Color.Green
        Me.grpCobros.Location = New System.Drawing.Point(411, 404)
        Me.grpCobros.Name = "grpCobros"
        Me.grpCobros.Size = New System.Drawing.Size(342, 154)
        Me.grpCobros.TabIndex = 18
        Me.grpCobros.TabStop = False
        Me.grpCobros.Text = "Cobrado:"
        '
        'lblPagosImpuestosCobrados
        '
        Me.lblPagosImpuestosCobrados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagosImpuestosCobrados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPagosImpuestosCobrados.Location = New System.Drawing.Point(284, 133)
        Me.lblPagosImpuestosCobrados.Name = "lblPagosImpuestosCobrados"
        Me.lblPagosImpuestosCobrados.Size = New System.Drawing.Size(47, 15)
        Me.lblPagosImpuestosCobrados.TabIndex = 45
        Me.lblPagosImpuestosCobrados.Text = "9,999"
        Me.lblPagosImpuestosCobrados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label67.Location = New System.Drawing.Point(172, 133)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(106, 13)
        Me.Label67.TabIndex = 46
        Me.Label67.Text = "Pagos de Impuestos:"
        '
        'lblSegurosCobrados
        '
        Me.lblSegurosCobrados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSegurosCobrados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegurosCobrados.Location = New System.Drawing.Point(284, 111)
        Me.lblSegurosCobrados.Name = "lblSegurosCobrados"
        Me.lblSegurosCobrados.Size = New System.Drawing.Size(47, 15)
        Me.lblSegurosCobrados.TabIndex = 43
        Me.lblSegurosCobrados.Text = "9,999"
        Me.lblSegurosCobrados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label65.Location = New System.Drawing.Point(172, 111)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(91, 13)
        Me.Label65.TabIndex = 44
        Me.Label65.Text = "Pagos a Seguros:"
        '
        'lblCargosCobrados
        '
        Me.lblCargosCobrados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCargosCobrados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCargosCobrados.Location = New System.Drawing.Point(284, 89)
        Me.lblCargosCobrados.Name = "lblCargosCobrados"
        Me.lblCargosCobrados.Size = New System.Drawing.Size(47, 15)
        Me.lblCargosCobrados.TabIndex = 41
        Me.lblCargosCobrados.Text = "9,999"
        Me.lblCargosCobrados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label63.Location = New System.Drawing.Point(172, 89)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(81, 13)
        Me.Label63.TabIndex = 42
        Me.Label63.Text = "Cargos/Gastos:"
        '
        'lblCuotasMoratoriasCobradas
        '
        Me.lblCuotasMoratoriasCobradas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCuotasMoratoriasCobradas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCuotasMoratoriasCobradas.Location = New System.Drawing.Point(284, 67)
        Me.lblCuotasMoratoriasCobradas.Name = "lblCuotasMoratoriasCobradas"
        Me.lblCuotasMoratoriasCobradas.Size = New System.Drawing.Size(47, 15)
        Me.lblCuotasMoratoriasCobradas.TabIndex = 39
        Me.lblCuotasMoratoriasCobradas.Text = "9,999"
        Me.lblCuotasMoratoriasCobradas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label47.Location = New System.Drawing.Point(172, 67)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(95, 13)
        Me.Label47.TabIndex = 40
        Me.Label47.Text = "Cuotas Moratorias:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(6, 132)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "A Impuestos:"
        '
        'lblImpuestosCobrados
        '
        Me.lblImpuestosCobrados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImpuestosCobrados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblImpuestosCobrados.Location = New System.Drawing.Point(72, 132)
        Me.lblImpuestosCobrados.Name = "lblImpuestosCobrados"
        Me.lblImpuestosCobrados.Size = New System.Drawing.Size(87, 15)
        Me.lblImpuestosCobrados.TabIndex = 38
        Me.lblImpuestosCobrados.Text = "999,999,999"
        Me.lblImpuestosCobrados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPagosAIntereses
        '
        Me.lblPagosAIntereses.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagosAIntereses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPagosAIntereses.Location = New System.Drawing.Point(241, 24)
        Me.lblPagosAIntereses.Name = "lblPagosAIntereses"
        Me.lblPagosAIntereses.Size = New System.Drawing.Size(90, 15)
        Me.lblPagosAIntereses.TabIndex = 36
        Me.lblPagosAIntereses.Text = "999,999,999"
        Me.lblPagosAIntereses.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label59.Location = New System.Drawing.Point(172, 24)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(63, 13)
        Me.Label59.TabIndex = 35
        Me.Label59.Text = "A Intereses:"
        '
        'lblCuotasCobradas
        '
        Me.lblCuotasCobradas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCuotasCobradas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCuotasCobradas.Location = New System.Drawing.Point(284, 46)
        Me.lblCuotasCobradas.Name = "lblCuotasCobradas"
        Me.lblCuotasCobradas.Size = New System.Drawing.Size(47, 15)
        Me.lblCuotasCobradas.TabIndex = 23
        Me.lblCuotasCobradas.Text = "9999"
        Me.lblCuotasCobradas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSegurosTotalCobrado
        '
        Me.lblSegurosTotalCobrado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSegurosTotalCobrado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegurosTotalCobrado.Location = New System.Drawing.Point(71, 88)
        Me.lblSegurosTotalCobrado.Name = "lblSegurosTotalCobrado"
        Me.lblSegurosTotalCobrado.Size = New System.Drawing.Size(88, 15)
        Me.lblSegurosTotalCobrado.TabIndex = 31
        Me.lblSegurosTotalCobrado.Text = "999,999,999"
        Me.lblSegurosTotalCobrado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCapitalCobrado
        '
        Me.lblCapitalCobrado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalCobrado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalCobrado.Location = New System.Drawing.Point(71, 45)
        Me.lblCapitalCobrado.Name = "lblCapitalCobrado"
        Me.lblCapitalCobrado.Size = New System.Drawing.Size(88, 15)
        Me.lblCapitalCobrado.TabIndex = 34
        Me.lblCapitalCobrado.Text = "999,999,999"
        Me.lblCapitalCobrado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(6, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "A Cuotas:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.Location = New System.Drawing.Point(6, 45)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "A Capital:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.Location = New System.Drawing.Point(172, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(91, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Cuotas Cobradas:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(6, 67)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "A Gastos:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(6, 110)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 13)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "A Moras:"
        '
        'lblMontoCobrado
        '
        Me.lblMontoCobrado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMontoCobrado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMontoCobrado.Location = New System.Drawing.Point(72, 25)
        Me.lblMontoCobrado.Name = "lblMontoCobrado"
        Me.lblMontoCobrado.Size = New System.Drawing.Size(87, 15)
        Me.lblMontoCobrado.TabIndex = 17
        Me.lblMontoCobrado.Text = "999,999,999"
        Me.lblMontoCobrado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.Location = New System.Drawing.Point(6, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(59, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "A Seguros:"
        '
        'lblMorasCobradas
        '
        Me.lblMorasCobradas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMorasCobradas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMorasCobradas.Location = New System.Drawing.Point(72, 110)
        Me.lblMorasCobradas.Name = "lblMorasCobradas"
        Me.lblMorasCobradas.Size = New System.Drawing.Size(87, 15)
        Me.lblMorasCobradas.TabIndex = 18
        Me.lblMorasCobradas.Text = "999,999,999"
        Me.lblMorasCobradas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCostosLegalesCobrados
        '
        Me.lblCostosLegalesCobrados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCostosLegalesCobrados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCostosLegalesCobrados.Location = New System.Drawing.Point(72, 67)
        Me.lblCostosLegalesCobrados.Name = "lblCostosLegalesCobrados"
        Me.lblCostosLegalesCobrados.Size = New System.Drawing.Size(87, 15)
        Me.lblCostosLegalesCobrados.TabIndex = 19
        Me.lblCostosLegalesCobrados.Text = "999,999,999"
        Me.lblCostosLegalesCobrados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpCapital
        '
        Me.grpCapital.Controls.Add(Me.Label72)
        Me.grpCapital.Controls.Add(Me.lblCapitalPendiente)
        Me.grpCapital.Controls.Add(Me.Label74)
        Me.grpCapital.Controls.Add(Me.lblCapitalIncurridoTotal)
        Me.grpCapital.Controls.Add(Me.lblCapitalNoIncurrido)
        Me.grpCapital.Controls.Add(Me.Label78)
        Me.grpCapital.Controls.Add(Me.Label80)
        Me.grpCapital.Controls.Add(Me.Label81)
        Me.grpCapital.Controls.Add(Me.lblCapitalPagado)
        Me.grpCapital.Controls.Add(Me.Label84)
        Me.grpCapital.Controls.Add(Me.lblCapitalAtrasado)
        Me.grpCapital.Controls.Add(Me.lblCapitalPrestado)
        Me.grpCapital.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grpCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCapital.ForeColor = System.Drawing.Color.MediumBlue
        Me.grpCapital.Location = New System.Drawing.Point(216, 406)
        Me.grpCapital.Name = "grpCapital"
        Me.grpCapital.Size = New System.Drawing.Size(189, 153)
        Me.grpCapital.TabIndex = 17
        Me.grpCapital.TabStop = False
        Me.grpCapital.Text = "Capital"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label72.Location = New System.Drawing.Point(6, 108)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(58, 13)
        Me.Label72.TabIndex = 35
        Me.Label72.Text = "Pendiente:"
        '
        'lblCapitalPendiente
        '
        Me.lblCapitalPendiente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalPendiente.Location = New System.Drawing.Point(76, 108)
        Me.lblCapitalPendiente.Name = "lblCapitalPendiente"
        Me.lblCapitalPendiente.Size = New System.Drawing.Size(107, 15)
        Me.lblCapitalPendiente.TabIndex = 36
        Me.lblCapitalPendiente.Text = "999,999,999"
        Me.lblCapitalPendiente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label74.Location = New System.Drawing.Point(5, 70)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(51, 13)
        Me.Label74.TabIndex = 33
        Me.Label74.Text = "Incurrido:"
        '
        'lblCapitalIncurridoTotal
        '
        Me.lblCapitalIncurridoTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalIncurridoTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalIncurridoTotal.Location = New System.Drawing.Point(76, 68)
        Me.lblCapitalIncurridoTotal.Name = "lblCapitalIncurridoTotal"
        Me.lblCapitalIncurridoTotal.Size = New System.Drawing.Size(107, 15)
        Me.lblCapitalIncurridoTotal.TabIndex = 34
        Me.lblCapitalIncurridoTotal.Text = "999,999,999"
        Me.lblCapitalIncurridoTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCapitalNoIncurrido
        '
        Me.lblCapitalNoIncurrido.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalNoIncurrido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalNoIncurrido.Location = New System.Drawing.Point(76, 88)
        Me.lblCapitalNoIncurrido.Name = "lblCapitalNoIncurrido"
        Me.lblCapitalNoIncurrido.Size = New System.Drawing.Size(107, 15)
        Me.lblCapitalNoIncurrido.TabIndex = 31
        Me.lblCapitalNoIncurrido.Text = "999,999,999"
        Me.lblCapitalNoIncurrido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label78.Location = New System.Drawing.Point(5, 48)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(50, 13)
        Me.Label78.TabIndex = 6
        Me.Label78.Text = "Cobrado:"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label80.Location = New System.Drawing.Point(5, 25)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(52, 13)
        Me.Label80.TabIndex = 9
        Me.Label80.Text = "Prestado:"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label81.ForeColor = System.Drawing.Color.Red
        Me.Label81.Location = New System.Drawing.Point(6, 132)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(52, 13)
        Me.Label81.TabIndex = 7
        Me.Label81.Text = "Atrasado:"
        '
        'lblCapitalPagado
        '
        Me.lblCapitalPagado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalPagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalPagado.Location = New System.Drawing.Point(76, 46)
        Me.lblCapitalPagado.Name = "lblCapitalPagado"
        Me.lblCapitalPagado.Size = New System.Drawing.Size(107, 15)
        Me.lblCapitalPagado.TabIndex = 17
        Me.lblCapitalPagado.Text = "999,999,999"
        Me.lblCapitalPagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label84.Location = New System.Drawing.Point(6, 90)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(68, 13)
        Me.Label84.TabIndex = 22
        Me.Label84.Text = "No Incurrido:"
        '
        'lblCapitalAtrasado
        '
        Me.lblCapitalAtrasado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalAtrasado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalAtrasado.ForeColor = System.Drawing.Color.Red
        Me.lblCapitalAtrasado.Location = New System.Drawing.Point(76, 132)
        Me.lblCapitalAtrasado.Name = "lblCapitalAtrasado"
        Me.lblCapitalAtrasado.Size = New System.Drawing.Size(107, 15)
        Me.lblCapitalAtrasado.TabIndex = 18
        Me.lblCapitalAtrasado.Text = "999,999,999"
        Me.lblCapitalAtrasado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCapitalPrestado
        '
        Me.lblCapitalPrestado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCapitalPrestado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCapitalPrestado.Location = New System.Drawing.Point(76, 22)
        Me.lblCapitalPrestado.Name = "lblCapitalPrestado"
        Me.lblCapitalPrestado.Size = New System.Drawing.Size(107, 18)
        Me.lblCapitalPrestado.TabIndex = 19
        Me.lblCapitalPrestado.Text = "999,999,999"
        Me.lblCapitalPrestado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DirectoresToolStrip)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.LoansToolStrip)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(833, 53)
        Me.ToolStripContainer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(833, 53)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Padding = New System.Windows.Forms.Padding(0, 0, 25, 25)
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'DirectoresToolStrip
        '
        Me.DirectoresToolStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.DirectoresToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.DirectoresToolStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirectoresToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DirectoresToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.DirectoresToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblDirectorEjecutivo, Me.cbxSucursalesToolStrip, Me.lblDirectorFinanciero, Me.cbxRepPrestamosToolStrip, Me.ApartarToolStripSplitButton, Me.ReapartarToolStripSplitButton, Me.cmdTipoDeMoneda})
        Me.DirectoresToolStrip.Location = New System.Drawing.Point(0, 25)
        Me.DirectoresToolStrip.Name = "DirectoresToolStrip"
        Me.DirectoresToolStrip.Size = New System.Drawing.Size(713, 27)
        Me.DirectoresToolStrip.TabIndex = 11
        Me.DirectoresToolStrip.Visible = False
        '
        'lblDirectorEjecutivo
        '
        Me.lblDirectorEjecutivo.Name = "lblDirectorEjecutivo"
        Me.lblDirectorEjecutivo.Size = New System.Drawing.Size(51, 24)
        Me.lblDirectorEjecutivo.Text = "Sucursal"
        '
        'cbxSucursalesToolStrip
        '
        Me.cbxSucursalesToolStrip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSucursalesToolStrip.Enabled = False
        Me.cbxSucursalesToolStrip.Name = "cbxSucursalesToolStrip"
        Me.cbxSucursalesToolStrip.Size = New System.Drawing.Size(245, 27)
        Me.cbxSucursalesToolStrip.ToolTipText = "Seleccionar Director"
        '
        'lblDirectorFinanciero
        '
        Me.lblDirectorFinanciero.Name = "lblDirectorFinanciero"
        Me.lblDirectorFinanciero.Size = New System.Drawing.Size(39, 24)
        Me.lblDirectorFinanciero.Text = "   Rep."
        '
        'cbxRepPrestamosToolStrip
        '
        Me.cbxRepPrestamosToolStrip.DropDownHeight = 300
        Me.cbxRepPrestamosToolStrip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRepPrestamosToolStrip.Enabled = False
        Me.cbxRepPrestamosToolStrip.IntegralHeight = False
        Me.cbxRepPrestamosToolStrip.MaxDropDownItems = 20
        Me.cbxRepPrestamosToolStrip.Name = "cbxRepPrestamosToolStrip"
        Me.cbxRepPrestamosToolStrip.Size = New System.Drawing.Size(255, 27)
        Me.cbxRepPrestamosToolStrip.Sorted = True
        Me.cbxRepPrestamosToolStrip.ToolTipText = "Seleccionar Gerente"
        '
        'ApartarToolStripSplitButton
        '
        Me.ApartarToolStripSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ApartarToolStripSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EstadosToolStripMenuItem, Me.MétodoDeCálculoToolStripMenuItem1, Me.ToolStripSeparator31, Me.TérminoVencidoToolStripMenuItem, Me.EnTérminoToolStripMenuItem, Me.FormaDePagoToolStripMenuItem, Me.ToolStripSeparator32, Me.CuotasToolStripMenuItem1, Me.PagosToolStripMenuItem1, Me.PrestadoToolStripMenuItem1, Me.ToolStripSeparator42, Me.FechaActivosToolStripMenuItem, Me.FechaToolStripMenuItem1, Me.ToolStripSeparator66, Me.MesToolStripMenuItem1, Me.AñoToolStripMenuItem, Me.TérminoToolStripMenuItem1, Me.ToolStripSeparator67, Me.BalancesGeneralToolStripMenuItem, Me.BalancesOficinaToolStripMenuItem})
        Me.ApartarToolStripSplitButton.Enabled = False
        Me.ApartarToolStripSplitButton.Image = My.Resources.Resources.MAGNIFY
        Me.ApartarToolStripSplitButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ApartarToolStripSplitButton.Name = "ApartarToolStripSplitButton"
        Me.ApartarToolStripSplitButton.Size = New System.Drawing.Size(36, 24)
        Me.ApartarToolStripSplitButton.Text = "Consultar y apartar Contratos."
        '
        'EstadosToolStripMenuItem
        '
        Me.EstadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnNotificacionesToolStripMenuItem, Me.NotificacionesToolStripMenuItem, Me.AnulacionesToolStripMenuItem, Me.ToolStripSeparator19, Me.CorrientesToolStripMenuItem, Me.SaldadosToolStripMenuItem, Me.ToolStripSeparator22, Me.LegalesToolStripMenuItem, Me.EnLegalToolStripMenuItem, Me.ToolStripSeparator23})
        Me.EstadosToolStripMenuItem.Name = "EstadosToolStripMenuItem"
        Me.EstadosToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EstadosToolStripMenuItem.Text = "Estados"
        '
        'EnNotificacionesToolStripMenuItem
        '
        Me.EnNotificacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnNotificaciónToolStripMenuItem, Me.EnAdvertenciaToolStripMenuItem, Me.EnDemandaToolStripMenuItem, Me.EnInticaciónToolStripMenuItem, Me.PendientesToolStripMenuItem})
        Me.EnNotificacionesToolStripMenuItem.Name = "EnNotificacionesToolStripMenuItem"
        Me.EnNotificacionesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.EnNotificacionesToolStripMenuItem.Text = "En Notificaciones"
        '
        'EnNotificaciónToolStripMenuItem
        '
        Me.EnNotificaciónToolStripMenuItem.Name = "EnNotificaciónToolStripMenuItem"
        Me.EnNotificaciónToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnNotificaciónToolStripMenuItem.Text = "En Notificación"
        '
        'EnAdvertenciaToolStripMenuItem
        '
        Me.EnAdvertenciaToolStripMenuItem.Name = "EnAdvertenciaToolStripMenuItem"
        Me.EnAdvertenciaToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnAdvertenciaToolStripMenuItem.Text = "En Advertencia"
        '
        'EnDemandaToolStripMenuItem
        '
        Me.EnDemandaToolStripMenuItem.Name = "EnDemandaToolStripMenuItem"
        Me.EnDemandaToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnDemandaToolStripMenuItem.Text = "En Demanda"
        '
        'EnInticaciónToolStripMenuItem
        '
        Me.EnInticaciónToolStripMenuItem.Name = "EnInticaciónToolStripMenuItem"
        Me.EnInticaciónToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnInticaciónToolStripMenuItem.Text = "En Inticación"
        '
        'PendientesToolStripMenuItem
        '
        Me.PendientesToolStripMenuItem.Name = "PendientesToolStripMenuItem"
        Me.PendientesToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PendientesToolStripMenuItem.Text = "Pendientes"
        '
        'NotificacionesToolStripMenuItem
        '
        Me.NotificacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotificadoToolStripMenuItem, Me.AdvertidoToolStripMenuItem, Me.DemandadoToolStripMenuItem, Me.IntimadoToolStripMenuItem, Me.ConfirmadasToolStripMenuItem})
        Me.NotificacionesToolStripMenuItem.Name = "NotificacionesToolStripMenuItem"
        Me.NotificacionesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.NotificacionesToolStripMenuItem.Text = "Notificaciones"
        '
        'NotificadoToolStripMenuItem
        '
        Me.NotificadoToolStripMenuItem.Name = "NotificadoToolStripMenuItem"
        Me.NotificadoToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.NotificadoToolStripMenuItem.Text = "Notificado"
        '
        'AdvertidoToolStripMenuItem
        '
        Me.AdvertidoToolStripMenuItem.Name = "AdvertidoToolStripMenuItem"
        Me.AdvertidoToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.AdvertidoToolStripMenuItem.Text = "Advertido"
        '
        'DemandadoToolStripMenuItem
        '
        Me.DemandadoToolStripMenuItem.Name = "DemandadoToolStripMenuItem"
        Me.DemandadoToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.DemandadoToolStripMenuItem.Text = "Demandado"
        '
        'IntimadoToolStripMenuItem
        '
        Me.IntimadoToolStripMenuItem.Name = "IntimadoToolStripMenuItem"
        Me.IntimadoToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.IntimadoToolStripMenuItem.Text = "Intimado"
        '
        'ConfirmadasToolStripMenuItem
        '
        Me.ConfirmadasToolStripMenuItem.Name = "ConfirmadasToolStripMenuItem"
        Me.ConfirmadasToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ConfirmadasToolStripMenuItem.Text = "Confirmadas"
        '
        'AnulacionesToolStripMenuItem
        '
        Me.AnulacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotificaciónAnuladaToolStripMenuItem, Me.AdvertenciaAnuladaToolStripMenuItem, Me.DemandaAnuladaToolStripMenuItem, Me.IntimaciónAnuladaToolStripMenuItem, Me.AnuladasToolStripMenuItem})
        Me.AnulacionesToolStripMenuItem.Name = "AnulacionesToolStripMenuItem"
        Me.AnulacionesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AnulacionesToolStripMenuItem.Text = "Anulaciones"
        '
        'NotificaciónAnuladaToolStripMenuItem
        '
        Me.NotificaciónAnuladaToolStripMenuItem.Name = "NotificaciónAnuladaToolStripMenuItem"
        Me.NotificaciónAnuladaToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.NotificaciónAnuladaToolStripMenuItem.Text = "Notificación Anulada"
        '
        'AdvertenciaAnuladaToolStripMenuItem
        '
        Me.AdvertenciaAnuladaToolStripMenuItem.Name = "AdvertenciaAnuladaToolStripMenuItem"
        Me.AdvertenciaAnuladaToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AdvertenciaAnuladaToolStripMenuItem.Text = "Advertencia Anulada"
        '
        'DemandaAnuladaToolStripMenuItem
        '
        Me.DemandaAnuladaToolStripMenuItem.Name = "DemandaAnuladaToolStripMenuItem"
        Me.DemandaAnuladaToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.DemandaAnuladaToolStripMenuItem.Text = "Demanda Anulada"
        '
        'IntimaciónAnuladaToolStripMenuItem
        '
        Me.IntimaciónAnuladaToolStripMenuItem.Name = "IntimaciónAnuladaToolStripMenuItem"
        Me.IntimaciónAnuladaToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.IntimaciónAnuladaToolStripMenuItem.Text = "Intimación Anulada"
        '
        'AnuladasToolStripMenuItem
        '
        Me.AnuladasToolStripMenuItem.Name = "AnuladasToolStripMenuItem"
        Me.AnuladasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AnuladasToolStripMenuItem.Text = "Anuladas"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(163, 6)
        '
        'CorrientesToolStripMenuItem
        '
        Me.CorrientesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CorrientesToolStripMenuItem1, Me.EmitidoToolStripMenuItem, Me.CumpliendoToolStripMenuItem, Me.AtrasadoToolStripMenuItem, Me.ToolStripSeparator18, Me.IncumpliendoToolStripMenuItem, Me.ActoEnProcesoToolStripMenuItem})
        Me.CorrientesToolStripMenuItem.Name = "CorrientesToolStripMenuItem"
        Me.CorrientesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CorrientesToolStripMenuItem.Text = "Pendientes"
        '
        'CorrientesToolStripMenuItem1
        '
        Me.CorrientesToolStripMenuItem1.Name = "CorrientesToolStripMenuItem1"
        Me.CorrientesToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.CorrientesToolStripMenuItem1.Text = "Corrientes"
        '
        'EmitidoToolStripMenuItem
        '
        Me.EmitidoToolStripMenuItem.Name = "EmitidoToolStripMenuItem"
        Me.EmitidoToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.EmitidoToolStripMenuItem.Text = "Gestionado"
        '
        'CumpliendoToolStripMenuItem
        '
        Me.CumpliendoToolStripMenuItem.Name = "CumpliendoToolStripMenuItem"
        Me.CumpliendoToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.CumpliendoToolStripMenuItem.Text = "Cumpliendo"
        '
        'AtrasadoToolStripMenuItem
        '
        Me.AtrasadoToolStripMenuItem.Name = "AtrasadoToolStripMenuItem"
        Me.AtrasadoToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.AtrasadoToolStripMenuItem.Text = "Atrasado"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(157, 6)
        '
        'IncumpliendoToolStripMenuItem
        '
        Me.IncumpliendoToolStripMenuItem.Name = "IncumpliendoToolStripMenuItem"
        Me.IncumpliendoToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.IncumpliendoToolStripMenuItem.Text = "Incumpliendo"
        Me.IncumpliendoToolStripMenuItem.Visible = False
        '
        'ActoEnProcesoToolStripMenuItem
        '
        Me.ActoEnProcesoToolStripMenuItem.Name = "ActoEnProcesoToolStripMenuItem"
        Me.ActoEnProcesoToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ActoEnProcesoToolStripMenuItem.Text = "Acto En Proceso"
        Me.ActoEnProcesoToolStripMenuItem.Visible = False
        '
        'SaldadosToolStripMenuItem
        '
        Me.SaldadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaldadosCumpliendoToolStripMenuItem, Me.SaldadosPrematurosToolStripMenuItem, Me.SaldadosAtrasadosToolStripMenuItem, Me.ToolStripSeparator12, Me.SaldadosNotificadosToolStripMenuItem, Me.SaldadosAdvertidosToolStripMenuItem, Me.SaldadosDemandadosToolStripMenuItem, Me.ToolStripSeparator13, Me.SaldadosIntimadosToolStripMenuItem, Me.SaldadosEmbargadosToolStripMenuItem, Me.SaldadosColectandoToolStripMenuItem})
        Me.SaldadosToolStripMenuItem.Name = "SaldadosToolStripMenuItem"
        Me.SaldadosToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SaldadosToolStripMenuItem.Text = "Saldados"
        '
        'SaldadosCumpliendoToolStripMenuItem
        '
        Me.SaldadosCumpliendoToolStripMenuItem.Name = "SaldadosCumpliendoToolStripMenuItem"
        Me.SaldadosCumpliendoToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosCumpliendoToolStripMenuItem.Text = "Saldados Cumpliendo"
        '
        'SaldadosPrematurosToolStripMenuItem
        '
        Me.SaldadosPrematurosToolStripMenuItem.Name = "SaldadosPrematurosToolStripMenuItem"
        Me.SaldadosPrematurosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosPrematurosToolStripMenuItem.Text = "Saldados Prematuros"
        '
        'SaldadosAtrasadosToolStripMenuItem
        '
        Me.SaldadosAtrasadosToolStripMenuItem.Name = "SaldadosAtrasadosToolStripMenuItem"
        Me.SaldadosAtrasadosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosAtrasadosToolStripMenuItem.Text = "Saldados Atrasados"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(191, 6)
        '
        'SaldadosNotificadosToolStripMenuItem
        '
        Me.SaldadosNotificadosToolStripMenuItem.Name = "SaldadosNotificadosToolStripMenuItem"
        Me.SaldadosNotificadosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosNotificadosToolStripMenuItem.Text = "Saldados Notificados"
        '
        'SaldadosAdvertidosToolStripMenuItem
        '
        Me.SaldadosAdvertidosToolStripMenuItem.Name = "SaldadosAdvertidosToolStripMenuItem"
        Me.SaldadosAdvertidosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosAdvertidosToolStripMenuItem.Text = "Saldados Advertidos"
        '
        'SaldadosDemandadosToolStripMenuItem
        '
        Me.SaldadosDemandadosToolStripMenuItem.Name = "SaldadosDemandadosToolStripMenuItem"
        Me.SaldadosDemandadosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosDemandadosToolStripMenuItem.Text = "Saldados Demandados"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(191, 6)
        '
        'SaldadosIntimadosToolStripMenuItem
        '
        Me.SaldadosIntimadosToolStripMenuItem.Name = "SaldadosIntimadosToolStripMenuItem"
        Me.SaldadosIntimadosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosIntimadosToolStripMenuItem.Text = "Saldados Intimados"
        '
        'SaldadosEmbargadosToolStripMenuItem
        '
        Me.SaldadosEmbargadosToolStripMenuItem.Name = "SaldadosEmbargadosToolStripMenuItem"
        Me.SaldadosEmbargadosToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosEmbargadosToolStripMenuItem.Text = "Saldados Embargados"
        '
        'SaldadosColectandoToolStripMenuItem
        '
        Me.SaldadosColectandoToolStripMenuItem.Name = "SaldadosColectandoToolStripMenuItem"
        Me.SaldadosColectandoToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaldadosColectandoToolStripMenuItem.Text = "Saldados Colectando"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(163, 6)
        '
        'LegalesToolStripMenuItem
        '
        Me.LegalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnEmbargoToolStripMenuItem, Me.EmbargadoToolStripMenuItem, Me.ToolStripSeparator41, Me.EnFijaciónDeEdictoToolStripMenuItem, Me.EnSubastaToolStripMenuItem})
        Me.LegalesToolStripMenuItem.Name = "LegalesToolStripMenuItem"
        Me.LegalesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.LegalesToolStripMenuItem.Text = "Legales"
        '
        'EnEmbargoToolStripMenuItem
        '
        Me.EnEmbargoToolStripMenuItem.Name = "EnEmbargoToolStripMenuItem"
        Me.EnEmbargoToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EnEmbargoToolStripMenuItem.Text = "En Embargo"
        '
        'EmbargadoToolStripMenuItem
        '
        Me.EmbargadoToolStripMenuItem.Name = "EmbargadoToolStripMenuItem"
        Me.EmbargadoToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EmbargadoToolStripMenuItem.Text = "Embargado"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(180, 6)
        '
        'EnFijaciónDeEdictoToolStripMenuItem
        '
        Me.EnFijaciónDeEdictoToolStripMenuItem.Name = "EnFijaciónDeEdictoToolStripMenuItem"
        Me.EnFijaciónDeEdictoToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EnFijaciónDeEdictoToolStripMenuItem.Text = "En Fijación de Edicto"
        '
        'EnSubastaToolStripMenuItem
        '
        Me.EnSubastaToolStripMenuItem.Name = "EnSubastaToolStripMenuItem"
        Me.EnSubastaToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EnSubastaToolStripMenuItem.Text = "En Subasta"
        '
        'EnLegalToolStripMenuItem
        '
        Me.EnLegalToolStripMenuItem.Name = "EnLegalToolStripMenuItem"
        Me.EnLegalToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.EnLegalToolStripMenuItem.Text = "En Legal"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(163, 6)
        '
        'MétodoDeCálculoToolStripMenuItem1
        '
        Me.MétodoDeCálculoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AmortizadoToolStripMenuItem1, Me.AmortizadoCompToolStripMenuItem, Me.ToolStripSeparator120, Me.CapitalLinealToolStripMenuItem, Me.SaldoInsolutoToolStripMenuItem, Me.ToolStripSeparator121, Me.CapitalAlTérminoToolStripMenuItem, Me.CapitalSinTérminoToolStripMenuItem1, Me.ToolStripSeparator119, Me.PersonalizadoToolStripMenuItem, Me.ToolStripSeparator118})
        Me.MétodoDeCálculoToolStripMenuItem1.Name = "MétodoDeCálculoToolStripMenuItem1"
        Me.MétodoDeCálculoToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.MétodoDeCálculoToolStripMenuItem1.Text = "Método de Cálculo"
        '
        'AmortizadoToolStripMenuItem1
        '
        Me.AmortizadoToolStripMenuItem1.Name = "AmortizadoToolStripMenuItem1"
        Me.AmortizadoToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.AmortizadoToolStripMenuItem1.Text = "Amortizado"
        '
        'AmortizadoCompToolStripMenuItem
        '
        Me.AmortizadoCompToolStripMenuItem.Name = "AmortizadoCompToolStripMenuItem"
        Me.AmortizadoCompToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AmortizadoCompToolStripMenuItem.Text = "Amortizado Comp"
        '
        'ToolStripSeparator120
        '
        Me.ToolStripSeparator120.Name = "ToolStripSeparator120"
        Me.ToolStripSeparator120.Size = New System.Drawing.Size(173, 6)
        '
        'CapitalLinealToolStripMenuItem
        '
        Me.CapitalLinealToolStripMenuItem.Name = "CapitalLinealToolStripMenuItem"
        Me.CapitalLinealToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CapitalLinealToolStripMenuItem.Text = "Capital Lineal"
        '
        'SaldoInsolutoToolStripMenuItem
        '
        Me.SaldoInsolutoToolStripMenuItem.Name = "SaldoInsolutoToolStripMenuItem"
        Me.SaldoInsolutoToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SaldoInsolutoToolStripMenuItem.Text = "Saldo Insoluto"
        '
        'ToolStripSeparator121
        '
        Me.ToolStripSeparator121.Name = "ToolStripSeparator121"
        Me.ToolStripSeparator121.Size = New System.Drawing.Size(173, 6)
        '
        'CapitalAlTérminoToolStripMenuItem
        '
        Me.CapitalAlTérminoToolStripMenuItem.Name = "CapitalAlTérminoToolStripMenuItem"
        Me.CapitalAlTérminoToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CapitalAlTérminoToolStripMenuItem.Text = "Capital Al Término"
        '
        'CapitalSinTérminoToolStripMenuItem1
        '
        Me.CapitalSinTérminoToolStripMenuItem1.Name = "CapitalSinTérminoToolStripMenuItem1"
        Me.CapitalSinTérminoToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.CapitalSinTérminoToolStripMenuItem1.Text = "Capital Sin Término"
        '
        'ToolStripSeparator119
        '
        Me.ToolStripSeparator119.Name = "ToolStripSeparator119"
        Me.ToolStripSeparator119.Size = New System.Drawing.Size(173, 6)
        '
        'PersonalizadoToolStripMenuItem
        '
        Me.PersonalizadoToolStripMenuItem.Name = "PersonalizadoToolStripMenuItem"
        Me.PersonalizadoToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.PersonalizadoToolStripMenuItem.Text = "Personalizado"
        '
        'ToolStripSeparator118
        '
        Me.ToolStripSeparator118.Name = "ToolStripSeparator118"
        Me.ToolStripSeparator118.Size = New System.Drawing.Size(173, 6)
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(172, 6)
        '
        'TérminoVencidoToolStripMenuItem
        '
        Me.TérminoVencidoToolStripMenuItem.Name = "TérminoVencidoToolStripMenuItem"
        Me.TérminoVencidoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.TérminoVencidoToolStripMenuItem.Text = "Término Vencido"
        '
        'EnTérminoToolStripMenuItem
        '
        Me.EnTérminoToolStripMenuItem.Name = "EnTérminoToolStripMenuItem"
        Me.EnTérminoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EnTérminoToolStripMenuItem.Text = "Término Vigente"
        '
        'FormaDePagoToolStripMenuItem
        '
        Me.FormaDePagoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiarioToolStripMenuItem, Me.SemanalToolStripMenuItem, Me.DecenalToolStripMenuItem, Me.ToolStripSeparator93, Me.BiSemanalToolStripMenuItem1, Me.QuincenalToolStripMenuItem, Me.MensualToolStripMenuItem, Me.ToolStripSeparator94, Me.BiMestralToolStripMenuItem1, Me.TriMestralToolStripMenuItem1, Me.SemestralToolStripMenuItem1, Me.ToolStripSeparator95, Me.AnualToolStripMenuItem1})
        Me.FormaDePagoToolStripMenuItem.Name = "FormaDePagoToolStripMenuItem"
        Me.FormaDePagoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FormaDePagoToolStripMenuItem.Text = "Forma De Pago"
        '
        'DiarioToolStripMenuItem
        '
        Me.DiarioToolStripMenuItem.Name = "DiarioToolStripMenuItem"
        Me.DiarioToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DiarioToolStripMenuItem.Text = "Diario"
        '
        'SemanalToolStripMenuItem
        '
        Me.SemanalToolStripMenuItem.Name = "SemanalToolStripMenuItem"
        Me.SemanalToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SemanalToolStripMenuItem.Text = "Semanal"
        '
        'DecenalToolStripMenuItem
        '
        Me.DecenalToolStripMenuItem.Name = "DecenalToolStripMenuItem"
        Me.DecenalToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DecenalToolStripMenuItem.Text = "Decenal"
        '
        'ToolStripSeparator93
        '
        Me.ToolStripSeparator93.Name = "ToolStripSeparator93"
        Me.ToolStripSeparator93.Size = New System.Drawing.Size(126, 6)
        '
        'BiSemanalToolStripMenuItem1
        '
        Me.BiSemanalToolStripMenuItem1.Name = "BiSemanalToolStripMenuItem1"
        Me.BiSemanalToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.BiSemanalToolStripMenuItem1.Text = "BiSemanal"
        '
        'QuincenalToolStripMenuItem
        '
        Me.QuincenalToolStripMenuItem.Name = "QuincenalToolStripMenuItem"
        Me.QuincenalToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.QuincenalToolStripMenuItem.Text = "Quincenal"
        '
        'MensualToolStripMenuItem
        '
        Me.MensualToolStripMenuItem.Name = "MensualToolStripMenuItem"
        Me.MensualToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.MensualToolStripMenuItem.Text = "Mensual"
        '
        'ToolStripSeparator94
        '
        Me.ToolStripSeparator94.Name = "ToolStripSeparator94"
        Me.ToolStripSeparator94.Size = New System.Drawing.Size(126, 6)
        '
        'BiMestralToolStripMenuItem1
        '
        Me.BiMestralToolStripMenuItem1.Name = "BiMestralToolStripMenuItem1"
        Me.BiMestralToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.BiMestralToolStripMenuItem1.Text = "BiMestral"
        '
        'TriMestralToolStripMenuItem1
        '
        Me.TriMestralToolStripMenuItem1.Name = "TriMestralToolStripMenuItem1"
        Me.TriMestralToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.TriMestralToolStripMenuItem1.Text = "TriMestral"
        '
        'SemestralToolStripMenuItem1
        '
        Me.SemestralToolStripMenuItem1.Name = "SemestralToolStripMenuItem1"
        Me.SemestralToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.SemestralToolStripMenuItem1.Text = "Semestral"
        '
        'ToolStripSeparator95
        '
        Me.ToolStripSeparator95.Name = "ToolStripSeparator95"
        Me.ToolStripSeparator95.Size = New System.Drawing.Size(126, 6)
        '
        'AnualToolStripMenuItem1
        '
        Me.AnualToolStripMenuItem1.Name = "AnualToolStripMenuItem1"
        Me.AnualToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.AnualToolStripMenuItem1.Text = "Anual"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(172, 6)
        '
        'CuotasToolStripMenuItem1
        '
        Me.CuotasToolStripMenuItem1.Name = "CuotasToolStripMenuItem1"
        Me.CuotasToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.CuotasToolStripMenuItem1.Text = "Cuotas"
        '
        'PagosToolStripMenuItem1
        '
        Me.PagosToolStripMenuItem1.Name = "PagosToolStripMenuItem1"
        Me.PagosToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.PagosToolStripMenuItem1.Text = "Pagos"
        '
        'PrestadoToolStripMenuItem1
        '
        Me.PrestadoToolStripMenuItem1.Name = "PrestadoToolStripMenuItem1"
        Me.PrestadoToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.PrestadoToolStripMenuItem1.Text = "Prestado"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(172, 6)
        '
        'FechaActivosToolStripMenuItem
        '
        Me.FechaActivosToolStripMenuItem.Name = "FechaActivosToolStripMenuItem"
        Me.FechaActivosToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FechaActivosToolStripMenuItem.Text = "En Fecha Activos"
        '
        'FechaToolStripMenuItem1
        '
        Me.FechaToolStripMenuItem1.Name = "FechaToolStripMenuItem1"
        Me.FechaToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.FechaToolStripMenuItem1.Text = "En Fecha Saldados"
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        Me.ToolStripSeparator66.Size = New System.Drawing.Size(172, 6)
        '
        'MesToolStripMenuItem1
        '
        Me.MesToolStripMenuItem1.Name = "MesToolStripMenuItem1"
        Me.MesToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.MesToolStripMenuItem1.Text = "Mes"
        '
        'AñoToolStripMenuItem
        '
        Me.AñoToolStripMenuItem.Name = "AñoToolStripMenuItem"
        Me.AñoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AñoToolStripMenuItem.Text = "Año"
        '
        'TérminoToolStripMenuItem1
        '
        Me.TérminoToolStripMenuItem1.Name = "TérminoToolStripMenuItem1"
        Me.TérminoToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.TérminoToolStripMenuItem1.Text = "Término"
        '
        'ToolStripSeparator67
        '
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        Me.ToolStripSeparator67.Size = New System.Drawing.Size(172, 6)
        '
        'BalancesGeneralToolStripMenuItem
        '
        Me.BalancesGeneralToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BalanceCorrienteToolStripMenuItem, Me.BalanceMoratorioToolStripMenuItem})
        Me.BalancesGeneralToolStripMenuItem.Name = "BalancesGeneralToolStripMenuItem"
        Me.BalancesGeneralToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.BalancesGeneralToolStripMenuItem.Text = "Balances General"
        '
        'BalanceCorrienteToolStripMenuItem
        '
        Me.BalanceCorrienteToolStripMenuItem.Enabled = False
        Me.BalanceCorrienteToolStripMenuItem.Name = "BalanceCorrienteToolStripMenuItem"
        Me.BalanceCorrienteToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.BalanceCorrienteToolStripMenuItem.Text = "Balance Corriente"
        '
        'BalanceMoratorioToolStripMenuItem
        '
        Me.BalanceMoratorioToolStripMenuItem.Enabled = False
        Me.BalanceMoratorioToolStripMenuItem.Name = "BalanceMoratorioToolStripMenuItem"
        Me.BalanceMoratorioToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.BalanceMoratorioToolStripMenuItem.Text = "Balance Moratorio"
        '
        'BalancesOficinaToolStripMenuItem
        '
        Me.BalancesOficinaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SucursalMoratorioCorrienteToolStripMenuItem, Me.SucursalCorrienteToolStripMenuItem})
        Me.BalancesOficinaToolStripMenuItem.Name = "BalancesOficinaToolStripMenuItem"
        Me.BalancesOficinaToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.BalancesOficinaToolStripMenuItem.Text = "Balances Sucursal"
        '
        'SucursalMoratorioCorrienteToolStripMenuItem
        '
        Me.SucursalMoratorioCorrienteToolStripMenuItem.Enabled = False
        Me.SucursalMoratorioCorrienteToolStripMenuItem.Name = "SucursalMoratorioCorrienteToolStripMenuItem"
        Me.SucursalMoratorioCorrienteToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SucursalMoratorioCorrienteToolStripMenuItem.Text = "Moratorio Corriente"
        '
        'SucursalCorrienteToolStripMenuItem
        '
        Me.SucursalCorrienteToolStripMenuItem.Enabled = False
        Me.SucursalCorrienteToolStripMenuItem.Name = "SucursalCorrienteToolStripMenuItem"
        Me.SucursalCorrienteToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SucursalCorrienteToolStripMenuItem.Text = "Corriente"
        '
        'ReapartarToolStripSplitButton
        '
        Me.ReapartarToolStripSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReapartarToolStripSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SucursalToolStripMenuItem, Me.ToolStripMenuItem1, Me.EtapaToolStripMenuItem1, Me.ToolStripSeparator30, Me.MesToolStripMenuItem2, Me.AñoToolStripMenuItem2, Me.FechaToolStripMenuItem, Me.ToolStripSeparator33, Me.PrestadoToolStripMenuItem2, Me.PréstamoToolStripMenuItem, Me.ToolStripSeparator63, Me.BalancesToolStripMenuItem, Me.MontoVencidoToolStripMenuItem, Me.CuotasAtrasadasToolStripMenuItem, Me.ToolStripSeparator64, Me.CobradoToolStripMenuItem, Me.SinPagarToolStripMenuItem, Me.SinSaldarToolStripMenuItem, Me.ToolStripSeparator65, Me.ConGaranteToolStripMenuItem, Me.EmpatadosToolStripMenuItem})
        Me.ReapartarToolStripSplitButton.Enabled = False
        Me.ReapartarToolStripSplitButton.Image = My.Resources.Resources.DRAG2PG1
        Me.ReapartarToolStripSplitButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReapartarToolStripSplitButton.Name = "ReapartarToolStripSplitButton"
        Me.ReapartarToolStripSplitButton.Size = New System.Drawing.Size(36, 24)
        Me.ReapartarToolStripSplitButton.Text = "Consultar y aprtar los Contratos cargados."
        '
        'SucursalToolStripMenuItem
        '
        Me.SucursalToolStripMenuItem.Name = "SucursalToolStripMenuItem"
        Me.SucursalToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SucursalToolStripMenuItem.Text = "Sucursal"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem8, Me.ToolStripMenuItem14, Me.ToolStripSeparator25, Me.ToolStripMenuItem20, Me.ToolStripMenuItem27, Me.ToolStripSeparator69, Me.ToolStripMenuItem37, Me.ToolStripMenuItem42, Me.ToolStripSeparator71})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem1.Text = "Estados"
        Me.ToolStripMenuItem1.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem2.Text = "En Notificaciones"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem3.Text = "En Notificación"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem4.Text = "En Advertencia"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem5.Text = "En Demanda"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem6.Text = "En Inticación"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem7.Text = "Pendientes"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem8.Text = "Notificaciones"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItem9.Text = "Notificado"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItem10.Text = "Advertido"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItem11.Text = "Demandado"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItem12.Text = "Intimado"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItem13.Text = "Confirmadas"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripMenuItem19})
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem14.Text = "Anulaciones"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem15.Text = "Notificación Anulada"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem16.Text = "Advertencia Anulada"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem17.Text = "Demanda Anulada"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem18.Text = "Intimación Anulada"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem19.Text = "Anuladas"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem21, Me.ToolStripMenuItem22, Me.ToolStripMenuItem23, Me.ToolStripMenuItem24, Me.ToolStripSeparator37, Me.ToolStripMenuItem25, Me.ToolStripMenuItem26})
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem20.Text = "Pendientes"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem21.Text = "Corrientes"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem22.Text = "Emitido"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem23.Text = "Cumpliendo"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem24.Text = "Atrasado"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(157, 6)
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem25.Text = "Incumpliendo"
        Me.ToolStripMenuItem25.Visible = False
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem26.Text = "Acto En Proceso"
        Me.ToolStripMenuItem26.Visible = False
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem28, Me.ToolStripMenuItem29, Me.ToolStripMenuItem30, Me.ToolStripSeparator38, Me.ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripMenuItem33, Me.ToolStripSeparator68, Me.ToolStripMenuItem34, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36})
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem27.Text = "Saldados"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem28.Text = "Saldados Cumpliendo"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem29.Text = "Saldados Prematuros"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem30.Text = "Saldados Atrasados"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem31.Text = "Saldados Notificados"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem32.Text = "Saldados Advertidos"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItem33.Text = "Saldados Demandados"
        '
    End Sub

End Class
