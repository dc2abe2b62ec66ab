Partial Class LoanControl
    Inherits CoreBase.coreCredits

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoanControl))
        Me.cbxTipoDePrestamo.Items.AddRange(New Object() {"Negociante", "Personal", "Profesional", "Comercial", "Empresarial", "Hipotecario", "Vehículos", "Inversión", "Consumo", "Convenio"})
        Me.cbxTipoDePrestamo.Location = New System.Drawing.Point(49, 41)
        Me.cbxTipoDePrestamo.Name = "cbxTipoDePrestamo"
        Me.cbxTipoDePrestamo.Size = New System.Drawing.Size(164, 21)
        Me.cbxTipoDePrestamo.TabIndex = 1
        '
        'cbxTipoActo
        '
        Me.cbxTipoActo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoActo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxTipoActo.FormattingEnabled = True
        Me.cbxTipoActo.Items.AddRange(New Object() {"Contrato De Préstamo", "Contrato Con Testigos", "Acto Notarial", "Pagaré Notarial", "Acto Hipotecario", "Acto Prendario", "Pagaré Simple"})
        Me.cbxTipoActo.Location = New System.Drawing.Point(49, 68)
        Me.cbxTipoActo.Name = "cbxTipoActo"
        Me.cbxTipoActo.Size = New System.Drawing.Size(164, 21)
        Me.cbxTipoActo.TabIndex = 2
        '
        'PrestamoToolStrip
        '
        Me.PrestamoToolStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.PrestamoToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrestamoToolStrip.Enabled = False
        Me.PrestamoToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrestamoToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrestamoToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoPrestamoButton, Me.ClienteToolStripButton, Me.GaranteToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator2, Me.SuspenderToolStripButton, Me.toolStripSeparator, Me.CalcularToolStripBtn})
        Me.PrestamoToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.PrestamoToolStrip.Name = "PrestamoToolStrip"
        Me.PrestamoToolStrip.Size = New System.Drawing.Size(171, 27)
        Me.PrestamoToolStrip.TabIndex = 45
        Me.PrestamoToolStrip.Visible = False
        '
        'NuevoPrestamoButton
        '
        Me.NuevoPrestamoButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NuevoPrestamoButton.Image = CType(resources.GetObject("NuevoPrestamoButton.Image"), System.Drawing.Image)
        Me.NuevoPrestamoButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoPrestamoButton.Name = "NuevoPrestamoButton"
        Me.NuevoPrestamoButton.Size = New System.Drawing.Size(24, 24)
        Me.NuevoPrestamoButton.Text = "&Nuevo Préstamo"
        '
        'ClienteToolStripButton
        '
        Me.ClienteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClienteToolStripButton.Enabled = False
        Me.ClienteToolStripButton.Image = CType(resources.GetObject("ClienteToolStripButton.Image"), System.Drawing.Image)
        Me.ClienteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClienteToolStripButton.Name = "ClienteToolStripButton"
        Me.ClienteToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.ClienteToolStripButton.Text = "&Cliente"
        '
        'GaranteToolStripButton
        '
        Me.GaranteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GaranteToolStripButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrimeroCoDeudorToolStripMenuItem, Me.SegundoCoDeudorToolStripMenuItem, Me.MúltiplesCodeudoresToolStripMenuItem})
        Me.GaranteToolStripButton.Enabled = False
        Me.GaranteToolStripButton.Image = CType(resources.GetObject("GaranteToolStripButton.Image"), System.Drawing.Image)
        Me.GaranteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GaranteToolStripButton.Name = "GaranteToolStripButton"
        Me.GaranteToolStripButton.Size = New System.Drawing.Size(36, 24)
        Me.GaranteToolStripButton.Text = "Co-Deudor"
        '
        'PrimeroCoDeudorToolStripMenuItem
        '
        Me.PrimeroCoDeudorToolStripMenuItem.Name = "PrimeroCoDeudorToolStripMenuItem"
        Me.PrimeroCoDeudorToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.PrimeroCoDeudorToolStripMenuItem.Text = "Primer CoDeudor"
        '
        'SegundoCoDeudorToolStripMenuItem
        '
        Me.SegundoCoDeudorToolStripMenuItem.Name = "SegundoCoDeudorToolStripMenuItem"
        Me.SegundoCoDeudorToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SegundoCoDeudorToolStripMenuItem.Text = "Segundo CoDeudor"
        '
        'MúltiplesCodeudoresToolStripMenuItem
        '
        Me.MúltiplesCodeudoresToolStripMenuItem.Name = "MúltiplesCodeudoresToolStripMenuItem"
        Me.MúltiplesCodeudoresToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.MúltiplesCodeudoresToolStripMenuItem.Text = "Múltiples Codeudores"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Enabled = False
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.SaveToolStripButton.Text = "&Guardar Préstamo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'SuspenderToolStripButton
        '
        Me.SuspenderToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuspenderToolStripButton.Enabled = False
        Me.SuspenderToolStripButton.Image = CType(resources.GetObject("SuspenderToolStripButton.Image"), System.Drawing.Image)
        Me.SuspenderToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SuspenderToolStripButton.Name = "SuspenderToolStripButton"
        Me.SuspenderToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.SuspenderToolStripButton.Text = "Suspender gestión de Contrato"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 27)
        '
        'CalcularToolStripBtn
        '
        Me.CalcularToolStripBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CalcularToolStripBtn.Image = CType(resources.GetObject("CalcularToolStripBtn.Image"), System.Drawing.Image)
        Me.CalcularToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripBtn.Name = "CalcularToolStripBtn"
        Me.CalcularToolStripBtn.Size = New System.Drawing.Size(24, 24)
        Me.CalcularToolStripBtn.Text = "&Hacer Cálculos"
        '
        'lnkSwitchCuotas
        '
        Me.lnkSwitchCuotas.AutoSize = True
        Me.lnkSwitchCuotas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkSwitchCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSwitchCuotas.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSwitchCuotas.Location = New System.Drawing.Point(459, 231)
        Me.lnkSwitchCuotas.Name = "lnkSwitchCuotas"
        Me.lnkSwitchCuotas.Size = New System.Drawing.Size(59, 13)
        Me.lnkSwitchCuotas.TabIndex = 52
        Me.lnkSwitchCuotas.TabStop = True
        Me.lnkSwitchCuotas.Text = "Ver Cuotas"
        '
        'TerminosBox
        '
        Me.TerminosBox.Controls.Add(Me.chkExcluirDiasFestivos)
        Me.TerminosBox.Controls.Add(Me.lblInteres)
        Me.TerminosBox.Controls.Add(Me.chkIVA)
        Me.TerminosBox.Controls.Add(Me.Label1)
        Me.TerminosBox.Controls.Add(Me.txtCostoDeCierrePercent)
        Me.TerminosBox.Controls.Add(Me.lblMontoPorPago)
        Me.TerminosBox.Controls.Add(Me.txtPagos)
        Me.TerminosBox.Controls.Add(Me.lnkFormula)
        Me.TerminosBox.Controls.Add(Me.txtSeguros)
        Me.TerminosBox.Controls.Add(Me.lnkFormaDePago)
        Me.TerminosBox.Controls.Add(Me.lnkSeguros)
        Me.TerminosBox.Controls.Add(Me.lnkCostosDeTramites)
        Me.TerminosBox.Controls.Add(Me.txtIntereses)
        Me.TerminosBox.Controls.Add(Me.txtTermino)
        Me.TerminosBox.Controls.Add(Me.lblTermino)
        Me.TerminosBox.Controls.Add(Me.txtMontoPrestamo)
        Me.TerminosBox.Controls.Add(Me.Label66)
        Me.TerminosBox.Controls.Add(Me.txtMontoTotal)
        Me.TerminosBox.Controls.Add(Me.Label12)
        Me.TerminosBox.Controls.Add(Me.txtMontoAprobado)
        Me.TerminosBox.Controls.Add(Me.Label71)
        Me.TerminosBox.Controls.Add(Me.txtCuotas)
        Me.TerminosBox.Controls.Add(Me.txtCostoDeCierre)
        Me.TerminosBox.Controls.Add(Me.Label76)
        Me.TerminosBox.Enabled = False
        Me.TerminosBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TerminosBox.Location = New System.Drawing.Point(11, 131)
        Me.TerminosBox.Name = "TerminosBox"
        Me.TerminosBox.Size = New System.Drawing.Size(442, 141)
        Me.TerminosBox.TabIndex = 43
        Me.TerminosBox.TabStop = False
        Me.TerminosBox.Text = "Parámetros"
        '
        'chkExcluirDiasFestivos
        '
        Me.chkExcluirDiasFestivos.AutoSize = True
        Me.chkExcluirDiasFestivos.Checked = True
        Me.chkExcluirDiasFestivos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcluirDiasFestivos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExcluirDiasFestivos.Location = New System.Drawing.Point(249, 122)
        Me.chkExcluirDiasFestivos.Name = "chkExcluirDiasFestivos"
        Me.chkExcluirDiasFestivos.Size = New System.Drawing.Size(123, 17)
        Me.chkExcluirDiasFestivos.TabIndex = 58
        Me.chkExcluirDiasFestivos.Text = "Excluir Dias Festivos"
        Me.chkExcluirDiasFestivos.UseVisualStyleBackColor = True
        '
        'lblInteres
        '
        Me.lblInteres.AutoSize = True
        Me.lblInteres.Enabled = False
        Me.lblInteres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInteres.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblInteres.Location = New System.Drawing.Point(14, 72)
        Me.lblInteres.Name = "lblInteres"
        Me.lblInteres.Size = New System.Drawing.Size(78, 13)
        Me.lblInteres.TabIndex = 57
        Me.lblInteres.TabStop = True
        Me.lblInteres.Text = "% Interés/Mes:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(130, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "%"
        '
        'lblMontoPorPago
        '
        Me.lblMontoPorPago.AutoSize = True
        Me.lblMontoPorPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMontoPorPago.Location = New System.Drawing.Point(246, 71)
        Me.lblMontoPorPago.Name = "lblMontoPorPago"
        Me.lblMontoPorPago.Size = New System.Drawing.Size(70, 13)
        Me.lblMontoPorPago.TabIndex = 53
        Me.lblMontoPorPago.Text = "Monto/Pago:"
        '
        'txtPagos
        '
        Me.txtPagos.BackColor = System.Drawing.SystemColors.Window
        Me.txtPagos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagos.Location = New System.Drawing.Point(329, 68)
        Me.txtPagos.MaxLength = 512
        Me.txtPagos.Name = "txtPagos"
        Me.txtPagos.Size = New System.Drawing.Size(101, 20)
        Me.txtPagos.TabIndex = 25
        Me.txtPagos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPagos.Visible = False
        '
        'lnkFormula
        '
        Me.lnkFormula.AutoSize = True
        Me.lnkFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFormula.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkFormula.Location = New System.Drawing.Point(133, 123)
        Me.lnkFormula.Name = "lnkFormula"
        Me.lnkFormula.Size = New System.Drawing.Size(44, 13)
        Me.lnkFormula.TabIndex = 47
        Me.lnkFormula.TabStop = True
        Me.lnkFormula.Text = "Fórmula"
        '
        'txtSeguros
        '
        Me.txtSeguros.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtSeguros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeguros.Location = New System.Drawing.Point(328, 68)
        Me.txtSeguros.MaxLength = 64
        Me.txtSeguros.Name = "txtSeguros"
        Me.txtSeguros.ReadOnly = True
        Me.txtSeguros.Size = New System.Drawing.Size(102, 20)
        Me.txtSeguros.TabIndex = 46
        Me.txtSeguros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnkFormaDePago
        '
        Me.lnkFormaDePago.AutoSize = True
        Me.lnkFormaDePago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFormaDePago.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkFormaDePago.Location = New System.Drawing.Point(14, 123)
        Me.lnkFormaDePago.Name = "lnkFormaDePago"
        Me.lnkFormaDePago.Size = New System.Drawing.Size(82, 13)
        Me.lnkFormaDePago.TabIndex = 45
        Me.lnkFormaDePago.TabStop = True
        Me.lnkFormaDePago.Text = "Forma de Pago:"
        '
        'lnkSeguros
        '
        Me.lnkSeguros.AutoSize = True
        Me.lnkSeguros.DisabledLinkColor = System.Drawing.Color.Black
        Me.lnkSeguros.Enabled = False
        Me.lnkSeguros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSeguros.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSeguros.Location = New System.Drawing.Point(246, 71)
        Me.lnkSeguros.Name = "lnkSeguros"
        Me.lnkSeguros.Size = New System.Drawing.Size(46, 13)
        Me.lnkSeguros.TabIndex = 44
        Me.lnkSeguros.TabStop = True
        Me.lnkSeguros.Text = "Seguros"
        '
        'lnkCostosDeTramites
        '
        Me.lnkCostosDeTramites.AutoSize = True
        Me.lnkCostosDeTramites.Enabled = False
        Me.lnkCostosDeTramites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCostosDeTramites.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCostosDeTramites.Location = New System.Drawing.Point(14, 98)
        Me.lnkCostosDeTramites.Name = "lnkCostosDeTramites"
        Me.lnkCostosDeTramites.Size = New System.Drawing.Size(87, 13)
        Me.lnkCostosDeTramites.TabIndex = 43
        Me.lnkCostosDeTramites.TabStop = True
        Me.lnkCostosDeTramites.Text = "Costos de Cierre:"
        '
        'txtTermino
        '
        Me.txtTermino.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtTermino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTermino.Location = New System.Drawing.Point(328, 42)
        Me.txtTermino.MaxLength = 512
        Me.txtTermino.Name = "txtTermino"
        Me.txtTermino.ReadOnly = True
        Me.txtTermino.Size = New System.Drawing.Size(102, 20)
        Me.txtTermino.TabIndex = 39
        Me.txtTermino.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTermino
        '
        Me.lblTermino.AutoSize = True
        Me.lblTermino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTermino.Location = New System.Drawing.Point(246, 46)
        Me.lblTermino.Name = "lblTermino"
        Me.lblTermino.Size = New System.Drawing.Size(38, 13)
        Me.lblTermino.TabIndex = 13
        Me.lblTermino.Text = "Meses"
        '
        'txtMontoPrestamo
        '
        Me.txtMontoPrestamo.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtMontoPrestamo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMontoPrestamo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMontoPrestamo.Location = New System.Drawing.Point(328, 17)
        Me.txtMontoPrestamo.MaxLength = 512
        Me.txtMontoPrestamo.Name = "txtMontoPrestamo"
        Me.txtMontoPrestamo.ReadOnly = True
        Me.txtMontoPrestamo.Size = New System.Drawing.Size(102, 20)
        Me.txtMontoPrestamo.TabIndex = 24
        Me.txtMontoPrestamo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(246, 21)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(83, 13)
        Me.Label66.TabIndex = 5
        Me.Label66.Text = "Monto Contrato:"
        '
        'txtMontoTotal
        '
        Me.txtMontoTotal.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtMontoTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMontoTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMontoTotal.Location = New System.Drawing.Point(328, 97)
        Me.txtMontoTotal.MaxLength = 512
        Me.txtMontoTotal.Name = "txtMontoTotal"
        Me.txtMontoTotal.ReadOnly = True
        Me.txtMontoTotal.Size = New System.Drawing.Size(102, 20)
        Me.txtMontoTotal.TabIndex = 32
        Me.txtMontoTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(245, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Total a Pagar:"
        '
        'txtMontoAprobado
        '
        Me.txtMontoAprobado.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtMontoAprobado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMontoAprobado.Location = New System.Drawing.Point(100, 17)
        Me.txtMontoAprobado.MaxLength = 512
        Me.txtMontoAprobado.Name = "txtMontoAprobado"
        Me.txtMontoAprobado.ReadOnly = True
        Me.txtMontoAprobado.Size = New System.Drawing.Size(113, 20)
        Me.txtMontoAprobado.TabIndex = 2
        Me.txtMontoAprobado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(14, 20)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(77, 13)
        Me.Label71.TabIndex = 11
        Me.Label71.Text = "Monto Emitido:"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(14, 47)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(40, 13)
        Me.Label76.TabIndex = 18
        Me.Label76.Text = "Cuotas"
        '
        'cbxIncurrimiento
        '
        Me.cbxIncurrimiento.ContextMenuStrip = Me.ContextMenuPrestamos
        Me.cbxIncurrimiento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxIncurrimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxIncurrimiento.FormattingEnabled = True
        Me.cbxIncurrimiento.Items.AddRange(New Object() {"Linear", "Amortizado", "Sólo A Interés", "Amortización Cmpta"})
        Me.cbxIncurrimiento.Location = New System.Drawing.Point(858, 33)
        Me.cbxIncurrimiento.Name = "cbxIncurrimiento"
        Me.cbxIncurrimiento.Size = New System.Drawing.Size(50, 21)
        Me.cbxIncurrimiento.TabIndex = 14
        Me.cbxIncurrimiento.Visible = False
        '
        'lnkCalcular
        '
        Me.lnkCalcular.AutoSize = True
        Me.lnkCalcular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCalcular.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCalcular.Location = New System.Drawing.Point(459, 147)
        Me.lnkCalcular.Name = "lnkCalcular"
        Me.lnkCalcular.Size = New System.Drawing.Size(53, 13)
        Me.lnkCalcular.TabIndex = 22
        Me.lnkCalcular.TabStop = True
        Me.lnkCalcular.Text = "Calcular"
        '
        'LoanControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Controls.Add(Me.btnManejarPrestamos)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.btnGestionarPrestamos)
        Me.Controls.Add(Me.TabLoanTech)
        Me.Name = "LoanControl"
        Me.Size = New System.Drawing.Size(1095, 591)
        Me.ContextMenuCuotas.ResumeLayout(False)
        Me.ContextMenuPrestamos.ResumeLayout(False)
        Me.ContextMenuGarantia.ResumeLayout(False)
        Me.FormaDePagoContextMenu.ResumeLayout(False)
        Me.FormulasContextMenu.ResumeLayout(False)
        Me.MonedasContextMenu.ResumeLayout(False)
        Me.estiloDeImportesContextMenu.ResumeLayout(False)
        Me.TabLoanTech.ResumeLayout(False)
        Me.TabPrestamos.ResumeLayout(False)
        Me.TabPrestamos.PerformLayout()
        Me.grpAtrasado.ResumeLayout(False)
        Me.grpAtrasado.PerformLayout()
        Me.grpDetallesBox.ResumeLayout(False)
        Me.grpDetallesBox.PerformLayout()
        Me.grpCobros.ResumeLayout(False)
        Me.grpCobros.PerformLayout()
        Me.grpCapital.ResumeLayout(False)
        Me.grpCapital.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.DirectoresToolStrip.ResumeLayout(False)
        Me.DirectoresToolStrip.PerformLayout()
        Me.LoansToolStrip.ResumeLayout(False)
        Me.LoansToolStrip.PerformLayout()
        Me.cuotasBox.ResumeLayout(False)
        Me.prestamosBox.ResumeLayout(False)
        Me.prestamosBox.PerformLayout()
        Me.EquiposMenu.ResumeLayout(False)
        Me.EquiposMenu.PerformLayout()
        Me.TabCrearPrestamo.ResumeLayout(False)
        Me.TabCrearPrestamo.PerformLayout()
        Me.GarantiaGaranteBox.ResumeLayout(False)
        Me.GarantiaGaranteBox.PerformLayout()
        Me.cuotasNuevasBox.ResumeLayout(False)
        Me.GarantiaClienteBox.ResumeLayout(False)
        Me.GarantiaClienteBox.PerformLayout()
        Me.TerminosMoratoriosBox.ResumeLayout(False)
        Me.TerminosMoratoriosBox.PerformLayout()
        Me.prestamoBox.ResumeLayout(False)
        Me.prestamoBox.PerformLayout()
        Me.PrestamoToolStrip.ResumeLayout(False)
        Me.PrestamoToolStrip.PerformLayout()
        Me.TerminosBox.ResumeLayout(False)
        Me.TerminosBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
