' Starts a new loan on this control and keeps the loan row in step with the form afterwards.
' nuevoPrestamo reads tax, disbursement and rounding parameters through PTent.oLoans, writing a
' value back when a read fails. It builds one contract that is reachable as both PTent.aContract
' and curContract. Then it either takes a pending solicitud chosen in a dialog or builds an
' auto-approved solicitud, and enables the date, payment and resource controls. The branch,
' witness and representative handlers copy combo box choices into PrestamoRow, and
' prestamoComenzado keeps the witness handlers and prepareIDs idle until a loan has been started.
Imports Debug

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    ''' <summary>
    ''' clienteRow is optional. On the solicitud path it is replaced by the solicitud's own client
    ''' when that client's ID is positive. Any exception that reaches the outer Catch disables the
    ''' suspend button, is logged, and is rethrown to the caller.
    ''' </summary>
    Public Sub nuevoPrestamo(Optional ByVal clienteRow As CoreDB.ClientesDS.spClientesRow = Nothing)
        Dim gestionarPrestamos As coreTypes.gestionDePrestamos
        Dim successfullySelection As Boolean

        Try


            ' Runs before any field is cleared. If it throws, the outer Catch rethrows and the
            ' form keeps its previous contents.
            PTent.oPlanControl.checkMaxLoans()
            clearFields()

            editandoPrestamo = False

            ' The second argument passes the variable's current value. For this local that is the
            ' enum's default, because nothing has been assigned to it yet.
            gestionarPrestamos = PTent.oLoans.downloadParametro(coreTypes.Parametros.TipoDeGestionDePrestamos, gestionarPrestamos)
            Try
                curTipoDeImpuesto = PTent.oLoans.downloadParametro(coreTypes.Parametros.TipoDeImpuesto, curTipoDeImpuesto)
            Catch ex As Exception
                ' When the stored tax type cannot be read, the current value is saved as the
                ' parameter, so later loads can find one.
                PTent.oLoans.changeParametro(coreTypes.Parametros.TipoDeImpuesto, curTipoDeImpuesto)
            End Try

            Try

                porcentajeImpuestos = oConfig.toDecimal(PTent.oLoans.downloadParametro(coreTypes.Parametros.PorcientoImpuesto_IVA_ITBIS, porcentajeImpuestos).ToString)
                ' Only a positive rate checks the tax box and sets its caption, with "IVA" passed
                ' for the title. A failed read sets the rate to 0 and stores that 0.
                If porcentajeImpuestos > 0 Then
                    chkIVA.Checked = True
                    chkIVA.Text = PTent.oLoans.downloadParametro(coreTypes.Parametros.tituloImpuesto, "IVA")
                End If
            Catch ex As Exception
                porcentajeImpuestos = 0
                PTent.oLoans.changeParametro(coreTypes.Parametros.PorcientoImpuesto_IVA_ITBIS, porcentajeImpuestos)
            End Try

            Try
                ImpuestosMontoMinimo = oConfig.toDecimal(PTent.oLoans.downloadParametro(coreTypes.Parametros.MontoMinimoParaImpuestos, ImpuestosMontoMinimo).ToString)
            Catch ex As Exception
                ImpuestosMontoMinimo = 0
                PTent.oLoans.changeParametro(coreTypes.Parametros.MontoMinimoParaImpuestos, ImpuestosMontoMinimo)
            End Try


            ' Sets the culture of the current thread from the currency setting, which drives later
            ' number, date and FormatCurrency output on this thread.
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(oConfig.curMoneda)
            curTipoDeGestion = Nothing

            PTent.topTitle()

            ' PTent.aContract and curContract point to the same new contract, so a write through
            ' either one reaches the same object.
            PTent.aContract = New loanBase.unContrato(PTent.oLoans.coreDataCopy)
            curContract = PTent.aContract

            curContract.curTipoDeImpuesto = curTipoDeImpuesto
            curContract.porcentajeImpuestos = porcentajeImpuestos
            curContract.ImpuestosMontoMinimo = ImpuestosMontoMinimo
            ' The contract takes whatever checked state the tax box has at this point.
            curContract.implementarImpuesto = chkIVA.Checked

            Try
                ' The setting is a pipe-separated string read as ID, link caption and transfer box
                ' visibility; for example "2|Transferencia|True" gives ID 2, that caption and a
                ' visible box. With fewer than three fields GetValue throws, and the Catch resets
                ' all three values to 0, "Efectivo" and hidden.
                curContract.curTipoDeDesembolsoID = oConfig.defaultTipoDeDesembolso.Split("|"c).GetValue(0)
                lnkFormaDesembolso.Text = oConfig.defaultTipoDeDesembolso.Split("|"c).GetValue(1)
                txtDesembolsoTrans.Visible = oConfig.defaultTipoDeDesembolso.Split("|"c).GetValue(2)
            Catch ex As Exception
                curContract.curTipoDeDesembolsoID = 0
                lnkFormaDesembolso.Text = "Efectivo"
                txtDesembolsoTrans.Visible = False
            End Try
            ' Holiday exclusion starts on, and is set the same way in the contract, the loan row
            ' and the checkbox.
            curContract.excluirDiasFestivos = True
            curContract.PrestamoRow.excluirDiasFestivos = True
            chkExcluirDiasFestivos.Checked = True

            txtCuotas.Enabled = True
            txtCuotas.Text = Nothing
            SaveToolStripButton.Enabled = False
            lnkSeguros.Enabled = False

            redondearMesesA30Dias = PTent.oLoans.downloadParametro(coreTypes.Parametros.RedondearMeses, redondearMesesA30Dias)

            ' When the client count parses to zero, no loan is started and the form switches to
            ' entering a new client.
            If Integer.Parse(PTent.oLoans.spClientesTA.spClientesCount) > 0 Then


                ' Both of these management modes open the solicitud dialog. Any other mode builds
                ' an approved solicitud in code.
                If gestionarPrestamos = coreTypes.gestionDePrestamos.solicitudes_requeridas Or gestionarPrestamos = coreTypes.gestionDePrestamos.solicitudes_desactivadas Then
                    Dim solicitudes2 As New ProBase.frmSolicitudes(PTent, coreTypes.estadoDeSolicitud.pendiente, coreTypes.startSolicitudMode.newSOlicitudes)
                    solicitudes2.Owner = PTent
                    solicitudes2.ShowDialog()
                    successfullySelection = solicitudes2.succesfulSelection

                    If successfullySelection Then
                        Try
                            prestamoComenzado = True
                            ' Uses aContract.SolicitudRow, which is expected to be filled once the
                            ' dialog reports a successful selection.
                            PTent.oLoans.spTiposDePrestamosTable = PTent.oLoans.spTiposDePrestamosTA.spTipoDePrestamoIDRow(PTent.aContract.SolicitudRow.TipoDePrestamo)
                            PTent.oLoans.spTiposDePrestamoRow = PTent.oLoans.spTiposDePrestamosTable.FindByTipoDePrestamoID(PTent.aContract.SolicitudRow.TipoDePrestamo)

                            Dim unTipoDePrestamo As New coreTech.TipoDePrestamos(PTent.oLoans.spTiposDePrestamoRow)

                            curContract.PrestamoRow.TipoDePrestamo = curContract.SolicitudRow.TipoDePrestamo

                            Dim intcbo As Object = Nothing
                            Dim cnt As Integer = 0
                            ' Each item's tipoDePrestamoID is read late-bound, and cnt tracks the
                            ' item's position. With IDs 3, 5 and 7 and type 5, SelectedIndex
                            ' becomes 1; if several items match, the last one wins.
                            For Each intcbo In cbxTipoDePrestamo.Items
                                If unTipoDePrestamo.tipoDePrestamoID = intcbo.tipoDePrestamoID Then cbxTipoDePrestamo.SelectedIndex = cnt
                                cnt = cnt + 1
                            Next

                            If curContract.SolicitudRow.clienteID > 0 Then
                                clienteRow = PTent.oLoans.spClientesTA.spClienteID(curContract.SolicitudRow.clienteID).FindByClienteID(PTent.aContract.SolicitudRow.clienteID)
                            End If

                            elegirCliente(clienteRow)
                            ' The type combo is locked so the loan type stays the one on the
                            ' solicitud.
                            cbxTipoDePrestamo.Enabled = False

                        Catch ex As Exception
                            ' A failure here sets type 0 and logs, but successfullySelection stays
                            ' True, so the common setup below still runs.
                            curContract.PrestamoRow.TipoDePrestamo = 0
                            debugg.debugLog(ex, oConfig.displayMessages)
                        End Try

                    End If
                Else
                    Dim montoDeSolicitud As Integer = 0
                    Dim newSolicitudRow As CoreDB.prestamosDS.spSolicitudesRow = PTent.oLoans.spSolicitudesTable.NewspSolicitudesRow

                    ' The new solicitud ID is copied into PrestamoRow, so the loan and its
                    ' solicitud carry the same ID.
                    newSolicitudRow.SolicitudID = PTent.oLoans.processIndex(coreTypes.IndexesID.Loans_Solicitudes, PTent.oConfig.curEmpleadoID)
                    curContract.PrestamoRow.SolicitudID = newSolicitudRow.SolicitudID
                    curContract.PrestamoRow.Moneda = oConfig.curMoneda


                    curContract.isPrestamoActivated = True
                    newSolicitudRow.Monto = montoDeSolicitud

                    elegirCliente(clienteRow)
                    autoSolicitud = PTent.oLoans.downloadParametro(coreTypes.Parametros.NumeracionAutomaticaSolicitudes, autoSolicitud)
                    ' Automatic numbering formats the next number with the configured format; for
                    ' example, with "0000" the number 42 becomes "0042". Without it, the
                    ' client-facing number is "NA".
                    If autoSolicitud = True Then
                        autoSolicitudNumber = PTent.oLoans.processIndex(coreTypes.IndexesID.Solicitud_AUTO, PTent.oConfig.curEmpleadoID)
                        newSolicitudRow.SolicitudCliente = Format(autoSolicitudNumber, Config.curConf.autoSolicitudFormat)
                    Else
                        newSolicitudRow.SolicitudCliente = "NA"
                    End If

                    newSolicitudRow.SometidoPorEmpleadoID = PTent.oConfig.curEmpleadoID
                    newSolicitudRow.Monto = 0
                    newSolicitudRow.Fecha = PTent.oLoans.currentDate
                    ' The solicitud is approved by the current employee on the current date, with
                    ' amount 0 and client 0. The amount is typed later into txtMontoAprobado,
                    ' which is opened for editing below.
                    newSolicitudRow.Estatus = coreTypes.estadoDeSolicitud.aprobada
                    newSolicitudRow.AprobadoPorEmpleadoID = PTent.oConfig.curEmpleadoID
                    newSolicitudRow.FechaProcesada = PTent.oLoans.currentDate
                    newSolicitudRow.clienteID = 0

                    Dim curTipoStr As String
                    Try
                        ' The type is looked up by the combo text. If nothing is selected or
                        ' nothing matches, the exception is swallowed and the row's type stays
                        ' unset.
                        curTipoStr = cbxTipoDePrestamo.SelectedItem.ToString
                        newSolicitudRow.TipoDePrestamo = PTent.oLoans.spTiposDePrestamosTA.spTipoDePrestamoRow(curTipoStr)(0).TipoDePrestamoID
                    Catch ex As Exception
                    End Try

                    curContract.curSolicitudRow = newSolicitudRow

                    txtMontoAprobado.ReadOnly = False
                    txtMontoAprobado.BackColor = Drawing.Color.White
                    txtMontoAprobado.Focus()

                    successfullySelection = True

                    Try
                        ' If reading the solicitud's type throws, the loan falls back to type 0.
                        curContract.PrestamoRow.TipoDePrestamo = newSolicitudRow.TipoDePrestamo
                    Catch ex As Exception
                        curContract.PrestamoRow.TipoDePrestamo = 0
                        debugg.debugLog(ex, oConfig.displayMessages)
                    End Try

                End If

                If successfullySelection Then
                    lnkFecha.Enabled = True
                    lnkCuotaInicial.Enabled = True

                    ' The loan date and the date incurring starts both begin at the current date,
                    ' on screen and in PrestamoRow.
                    lnkFecha.Text = oConfig.shortFecha(PTent.oLoans.currentDate)
                    curContract.PrestamoRow.Fecha = PTent.oLoans.currentDate

                    lnkCuotaInicial.Text = oConfig.shortFecha(PTent.oLoans.currentDate)
                    curContract.PrestamoRow.FechaInicioDeIncurrimiento = PTent.oLoans.currentDate

                    continuarPrestamo = False
                    prestamoComenzado = True
                    ClienteToolStripButton.Enabled = True


                    ' The combo text with its spaces removed must equal an enum member name; for
                    ' example, an item "Acto Notarial" maps to "ActoNotarial". A text that matches
                    ' no member makes Enum.Parse throw, which reaches the outer Catch and is
                    ' rethrown.
                    curContract.PrestamoRow.TipoDeActo = [Enum].Parse(GetType(coreTypes.TipoDeActo), cbxTipoActo.SelectedItem.ToString.Replace(" ", ""))
                    cargarRecursos(True, True)

                    fechaInicial = PTent.oLoans.currentDate

                    marcarFormasDePagos(Config.curConf.FrecuenciaDePagoIndex, False)
                    adjustFormulaMenu(Config.curConf.IncurrimientoIndex, False)
                    curContract.PrestamoRow.modoDePrestamo = cbxModoDePrestamo.SelectedIndex
                    SuspenderToolStripButton.Enabled = True
                    oSeguros = Nothing

                    Try
                        ' 10 is passed as the late-fee percentage for the parameter read. The
                        ' default interest appears only when it is positive.
                        txtPorcentageMoratorio.Text = oConfig.toDecimal(PTent.oLoans.downloadParametro(coreTypes.Parametros.PorcientoMoratorioPredet, 10).ToString) & "%"
                        If oConfig.InteresPredeterminado > 0 Then
                            txtIntereses.Text = oConfig.InteresPredeterminado & "%"
                        End If
                    Catch ex As Exception
                        debugg.debugLog(ex, Config.curConf.developingMachine)
                    End Try

                    seleccionarRecursosParaPrestamo()
                Else
                    prestamoComenzado = False
                    debugg.handleMessage("Debe elegir una solicitud o " & Config.curConf.curConsumidor & " antes de proceder.")
                End If

            Else
                ' With no clients, continuarPrestamo is set so the loan can go on after a client
                ' has been created.
                prestamoComenzado = False
                continuarPrestamo = True

                PTent.switchToNuevoCliente(False)
            End If

            lnkSeguros.Enabled = False
        Catch ex As Exception
            SuspenderToolStripButton.Enabled = False
            debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        Finally
            Try

            Catch ex As Exception
                debugg.debugLog(ex, False)
            End Try
        End Try
    End Sub

    Private Sub NuevoPrestamoButton_Click(sender As Object, e As System.EventArgs) Handles NuevoPrestamoButton.Click
        Try
            ' Called without a client. Exceptions that nuevoPrestamo rethrows end here and are
            ' logged.
            nuevoPrestamo()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' On focus, the formatted amount is turned back into a plain decimal for editing. Text that
    ''' does not parse is left as it is.
    ''' </summary>
    Private Sub txtMontoCuotaMoratoria_GotFocus(sender As Object, e As System.EventArgs) Handles txtMontoMesMoratorio.GotFocus
        Dim _MontoCuota As Decimal = 0
        Try
            If txtMontoMesMoratorio.Text <> Nothing Then
                If Decimal.TryParse(oConfig.toDecimal(txtMontoMesMoratorio.Text), _MontoCuota) Then txtMontoMesMoratorio.Text = _MontoCuota
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, the amount is shown as currency with the configured decimal places under the
    ''' thread culture. For example, 1500 with two places under en-US becomes "$1,500.00".
    ''' </summary>
    Private Sub txtMontoCuotaMoratoria_LostFocus(sender As Object, e As System.EventArgs) Handles txtMontoMesMoratorio.LostFocus
        Dim _MontoCuota As Decimal = 0
        Try

            If txtMontoMesMoratorio.Text <> Nothing Then
                If Decimal.TryParse(oConfig.toDecimal(txtMontoMesMoratorio.Text), _MontoCuota) Then txtMontoMesMoratorio.Text = FormatCurrency(_MontoCuota, oConfig.decimalPlaces)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Public wrapper that logs errors instead of throwing them.
    ''' </summary>
    Public Sub doUpdatePrestamoIDDisplay()
        Try
            MyBase.updatePrestamoIDDisplay(PTent, TerminosBox.Text, cbxModoDePrestamo.SelectedIndex)
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing until the program is loaded and a loan has been started. The loan ID is derived
    ''' from the selected branch's office ID through extractID.
    ''' </summary>
    Private Sub prepareIDs()
        Try
            If progLoaded And prestamoComenzado Then

                PTent.aContract.PrestamoRow.OficinaID = Integer.Parse(cbxSucursal.SelectedItem.SucursalID.ToString)
                PTent.aContract.curPrestamoID = PTent.extractID(PTent.aContract.PrestamoRow.OficinaID)
                MyBase.updatePrestamoIDDisplay(PTent, TerminosBox.Text, cbxModoDePrestamo.SelectedIndex)
                isCodigoManual = False

                ' Tipo de acto index 0 loads neither list, index 1 loads the witnesses only, and
                ' index 2 or higher loads both the notary and the witnesses.
                If cbxTipoActo.SelectedIndex > 1 Then notarioLoad(cbxSucursal.SelectedItem.SucursalID)
                If cbxTipoActo.SelectedIndex > 0 Then testigosLoad(cbxSucursal.SelectedItem.SucursalID)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Inner errors are logged only on the developing machine, and prepareIDs runs either way.
    ''' </summary>
    Private Sub cbxSucursal_DropDownClosed(sender As Object, e As System.EventArgs) Handles cbxSucursal.DropDownClosed
        Try
            Try
                Dim empleados As Object = PTent.oLoans.retrieveEmpeladosPorSucursal(cbxSucursal.SelectedItem.SucursalID)
                ' When the branch has no employee list, all active employees are used instead. The
                ' data source is a late-bound Clone of that list, and its first entry is selected.
                If empleados Is Nothing Then empleados = PTent.oLoans.retrieveEmpleados(coreTypes.empleadoEstado.activo)
                cbxPresRepresentante.DataSource = empleados.Clone
                cbxPresRepresentante.SelectedIndex = 0

                ' Director and executive both take the person in charge. If no item is selected,
                ' reading empleadoRow throws, and the inner Catch logs it.
                If Not IsNothing(cbxPresEncargado.SelectedItem.empleadoRow) Then
                    PTent.aContract.PrestamoRow.DirectorID = cbxPresEncargado.SelectedItem.empleadoRow.EmpleadoID
                    PTent.aContract.PrestamoRow.EjecutivoID = cbxPresEncargado.SelectedItem.empleadoRow.EmpleadoID
                Else
                    PTent.statusText.Text = "Recuerde seleccionar el encargado..."
                End If
            Catch ex As Exception
                debugg.debugLog(ex, Config.curConf.developingMachine)
            End Try

            prepareIDs()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub cbxTestigoPrimero_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbxTestigoPrimero.SelectedIndexChanged
        Try
            If prestamoComenzado Then
                ' Only stores a witness after a loan has started and the combo is enabled and has
                ' items. The employee row and its ID are both kept on the contract.
                If cbxTestigoPrimero.Items.Count > 0 And cbxTestigoPrimero.Enabled = True Then
                    PTent.aContract.curPrimerTestigo = cbxTestigoPrimero.SelectedItem.EmpleadoRow
                    PTent.aContract.PrestamoRow.TestigoUnoID = cbxTestigoPrimero.SelectedItem.EmpleadoRow.EmpleadoID
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub cbxTestigoSegundo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbxTestigoSegundo.SelectedIndexChanged
        Try
            If prestamoComenzado Then
                ' Same checks and storage as the first witness, for the second witness slot.
                If cbxTestigoSegundo.Items.Count > 0 And cbxTestigoSegundo.Enabled = True Then
                    PTent.aContract.curSegundoTestigo = cbxTestigoSegundo.SelectedItem.EmpleadoRow
                    PTent.aContract.PrestamoRow.TestigoDosID = cbxTestigoSegundo.SelectedItem.EmpleadoRow.EmpleadoID
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub garantiaList_ItemMouseHover(sender As Object, e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles garantiaList.ItemMouseHover
        Try
            garantiaList.Focus()
            ' Shows the focused item's tooltip text only when exactly one item is selected. Any
            ' tooltip already shown is hidden before the title changes, and 15 is the display time
            ' in milliseconds passed to ToolTip.Show.
            If garantiaList.SelectedItems.Count = 1 Then
                PTent.descriptionTip.Hide(PTent)
                PTent.descriptionTip.ToolTipTitle = "Detalles de Garantia proporcionadas por Cliente"
                PTent.descriptionTip.Show(garantiaList.FocusedItem.ToolTipText, PTent, 15)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub garantiaListGarante_ItemMouseHover(sender As Object, e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles garantiaListGarante.ItemMouseHover
        Try
            garantiaListGarante.Focus()
            ' Same behavior as the client list, titled for guarantees that come from the
            ' guarantor.
            If garantiaListGarante.SelectedItems.Count = 1 Then
                PTent.descriptionTip.Hide(PTent)
                PTent.descriptionTip.ToolTipTitle = "Detalles de Garantia proporcionadas por Garante"
                PTent.descriptionTip.Show(garantiaListGarante.FocusedItem.ToolTipText, PTent, 15)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the loan, terms, late-terms and client-guarantee boxes and the toolbar
    ''' together, and ignores any error. Inside nuevoPrestamo a local variable of the same name
    ''' shadows this property, so that method never sets it.
    ''' </summary>
    Friend WriteOnly Property gestionarPrestamos As Boolean
        Set(value As Boolean)
            Try
                prestamoBox.Enabled = value
                TerminosBox.Enabled = value
                TerminosMoratoriosBox.Enabled = value
                GarantiaClienteBox.Enabled = value
                PrestamoToolStrip.Enabled = value
            Catch ex As Exception
            End Try
        End Set
    End Property
End Class
