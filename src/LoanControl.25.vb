' Loads an existing loan into the loan form for editing, and handles several loan-list menu and
' link actions: printing a receipt, changing a loan's date, opening option pages, and reloading
' loans by calculation method. editarPrestamo reads the focused row of ListPrestamos and refuses
' it if it has payments. It then builds a new unContrato on PTent and copies tax, disbursement,
' loan type, notary, witness, guarantee, currency, moratorium, insurance, date, branch and staff
' values into the controls. After that it recalculates the terms from those control texts and
' switches the parent to its editing view. Order matters throughout: clearFields runs before any
' control is filled, the contract must exist before its ClienteRow and GaranteRow are read, and
' the branch must be selected before the staff combos are bound from it. Each method catches its
' own exceptions and logs them instead of passing them on.
Imports System.Threading
Imports CoreBase
Imports coreTech
Imports CoreDB
Imports CoreDB.prestamosDS
Imports CoreDB.cobrosDS
Imports CoreDB.RecursosHDS
Imports coreTypes
Imports loanBase
Imports Config
Imports ProBase
Imports PresTion
Imports CoreDB.procuradoresDS
Imports DocPortes
Imports Documentos

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Any exception in the outer Try stops the loading at that point and is only logged, so the
    ''' form can be left partly filled. editarElPrestamo is kept in curTipoDeGestion.
    ''' </summary>
    Private Sub editarPrestamo(editarElPrestamo As coreTypes.tipoDeGestion)
        ' The same variable drives several For Each loops over combo items. After a loop without
        ' Exit For it holds the last item visited, not necessarily the match.
        Dim ownerEmpleado As Empleado = Nothing

        Try

            Dim curPrestamo As spPrestamosRow

            '---comprobaciones de la licencia:---
            PTent.oPlanControl.checkMaxLoans()

            curPrestamo = Nothing
            ' The focused item's text is the PrestamoID key. If nothing is focused, or
            ' FindByPrestamoID returns Nothing, the next line throws and the outer Catch ends the
            ' load.
            curPrestamo = curPrestamosTable.FindByPrestamoID(CStr(Me.ListPrestamos.FocusedItem.Text))
            ' Any collected amount blocks editing. For example, MontoCobrado 0.01 exits here
            ' before curTipoDeGestion is set or any control is cleared.
            If curPrestamo.MontoCobrado > 0 Then
                MsgBox("No se pueden editar préstamo que ya tengan cobros aplicados.")
                Exit Sub
            End If
            Me.curTipoDeGestion = editarElPrestamo
            Me.SuspenderToolStripButton.Enabled = True
            Dim testigoUno As spEmpleadosRow = Nothing
            Dim testigoDos As spEmpleadosRow = Nothing

            ' Runs before every control assignment below, so none of the restored values are
            ' wiped. Moving it later would erase them.
            Me.clearFields()
            ' Actulizando el testigo uno y dos:
            If Not curPrestamo.IsTestigoUnoIDNull Then
                ' The witness rows fetched here only feed the unContrato constructor. The witness
                ' combos are selected separately further down.
                testigoUno = PTent.oLoans.retrieveEmpleadoRow(curPrestamo.TestigoUnoID)
            End If

            If Not curPrestamo.IsTestigoDosIDNull Then
                testigoDos = PTent.oLoans.retrieveEmpleadoRow(curPrestamo.TestigoDosID)
            End If

            PTent.Activate()
            ' Replaces whatever contract PTent held. ClienteRow, GaranteRow and PrestamoRow are
            ' read from this new object later, so it must be created before those reads.
            PTent.aContract = New unContrato(PTent.oLoans.coreDataCopy, curPrestamo, testigoUno, testigoDos)


            ' The stored modoDePrestamo value is used directly as a combo index, so the combo's
            ' item order has to match those values.
            cbxModoDePrestamo.SelectedIndex = CInt(curPrestamo.modoDePrestamo)

            ' Impuestos estan a nivel de Sucursal ahora. 12/22/2015
            Try
                ' Loads the tax rows for this loan; only the first row, if any, is used.
                PTent.oLoans.spImpuestoPrestamosTable = PTent.oLoans.spImpuestoPrestamosTA.spImpuestoPID(curPrestamo.PrestamoID)
                If PTent.oLoans.spImpuestoPrestamosTable.Count > 0 Then
                    PTent.oLoans.spImpuestoPrestamoRow = PTent.oLoans.spImpuestoPrestamosTable(0)
                Else
                    PTent.oLoans.spImpuestoPrestamoRow = Nothing
                End If

                If Not IsNothing(PTent.oLoans.spImpuestoPrestamoRow) Then
                    curTipoDeImpuesto = PTent.oLoans.spImpuestoPrestamoRow.TipoDeImpuesto
                    ' The stored percentage is a fraction scaled to a whole percent, e.g. 0.18
                    ' becomes 18.
                    porcentajeImpuestos = PTent.oLoans.spImpuestoPrestamoRow.ImpuestoPorcentaje * 100
                    ImpuestosMontoMinimo = PTent.oLoans.spImpuestoPrestamoRow.MontoMinimo

                    ' chkIVA is checked only for a positive percentage; a zero percentage leaves
                    ' Checked untouched here.
                    If porcentajeImpuestos > 0 Then
                        chkIVA.Checked = True
                        chkIVA.Text = PTent.oLoans.downloadParametro(Parametros.IVA, "IVA")
                    End If
                Else ' Cero nuestros valores:

                    ' Without a tax row, the type, percentage and minimum amount are reset and
                    ' chkIVA is unchecked.
                    curTipoDeImpuesto = 255
                    porcentajeImpuestos = 0
                    ImpuestosMontoMinimo = 0
                    chkIVA.Checked = False
                    chkIVA.Text = PTent.oLoans.downloadParametro(Parametros.IVA, "IVA")
                End If
            Catch ex As Exception

            End Try

            ' These copies take whatever the block above left in the tax fields, including earlier
            ' values if that block threw before assigning them.
            PTent.aContract.curTipoDeImpuesto = curTipoDeImpuesto
            PTent.aContract.porcentajeImpuestos = porcentajeImpuestos
            PTent.aContract.ImpuestosMontoMinimo = ImpuestosMontoMinimo
            PTent.aContract.implementarImpuesto = chkIVA.Checked

            ' When TipoDeCargo is null, modoCostoDeCierre is left as it is.
            If Not curPrestamo.IsTipoDeCargoNull Then
                PTent.aContract.modoCostoDeCierre = curPrestamo.TipoDeCargo
            End If
            ' CheckNumber keeps the disbursement type; null gives type 0.
            If curPrestamo.IsCheckNumberNull Then
                PTent.aContract.curTipoDeDesembolsoID = 0
            Else
                PTent.aContract.curTipoDeDesembolsoID = curPrestamo.CheckNumber
            End If
            ' Shows the name of the disbursement type through a parameterized scalar query on the
            ' ID just chosen. For a null CheckNumber, the query asks for ID 0.
            lnkFormaDesembolso.Text = CStr(accesoDatos.escalar("SELECT TipoDeCobro FROM tipos_de_cobros WHERE TipoDeCobroID = @p0", CInt(PTent.aContract.curTipoDeDesembolsoID)))
            ' The transaction field is shown only when the loan has a disbursement transaction.
            Me.txtDesembolsoTrans.Visible = Not curPrestamo.IsdesembolsoTransNull

            If Not curPrestamo.IsdesembolsoTransNull Then
                txtDesembolsoTrans.Text = curPrestamo.desembolsoTrans
            End If

            '------------------------------------------------------
            'Tipo de préstamo:
            '-----------------------------------------------------
            Try
                ' A failure in this block is logged and loading continues, leaving
                ' cbxTipoDePrestamo unselected.
                Dim curTipoDePrestamoClass As TipoDePrestamos
                Dim collectionCode As Object = Nothing
                PTent.oLoans.spTiposDePrestamosTable = PTent.oLoans.spTiposDePrestamosTA.spTipoDePrestamoIDRow(curPrestamo.TipoDePrestamo)
                PTent.oLoans.spTiposDePrestamoRow = PTent.oLoans.spTiposDePrestamosTable.FindByTipoDePrestamoID(curPrestamo.TipoDePrestamo)
                curTipoDePrestamoClass = New TipoDePrestamos(PTent.oLoans.spTiposDePrestamoRow)
                Dim i As Integer
                i = 0
                ' Matching is late-bound on each item's tipoDePrestamoID. There is no Exit For, so
                ' the last matching item's index wins.
                For Each collectionCode In cbxTipoDePrestamo.Items
                    If curTipoDePrestamoClass.tipoDePrestamoID = collectionCode.tipoDePrestamoID Then
                        cbxTipoDePrestamo.SelectedIndex = i
                    End If
                    i = i + 1
                Next
            Catch ex As Exception
                Debug.debugg.handleMessage("editarPrestamo 1c " & ex.ToString, "editarPrestamo", Config.curConf.developingMachine, curConf.developingMachine)
                Debug.debugg.debugLog(ex, curConf.developingMachine, Nothing)
            End Try

            ' Clase de Acto
            cbxTipoActo.SelectedIndex = curPrestamo.TipoDeActo

            ' Conseguir el notario:

            If Not curPrestamo.IsNotarioIDNull Then
                ' The notary combo is filled for the loan's office before it is searched, and only
                ' when a notary is stored.
                notarioLoad(curPrestamo.OficinaID)
                For Each ownerEmpleado In cbxNotario.Items
                    If ownerEmpleado.EmpleadoID = curPrestamo.NotarioID Then
                        cbxNotario.SelectedItem = ownerEmpleado
                    End If
                Next
            End If

            If Not curPrestamo.IsTestigoUnoIDNull Then
                ' testigosLoad runs only when a first witness exists. The second-witness combo
                ' below is only searched, not loaded, so its items come from this call or from
                ' earlier loading.
                testigosLoad(curPrestamo.OficinaID)
                For Each ownerEmpleado In cbxTestigoPrimero.Items
                    If ownerEmpleado.EmpleadoID = curPrestamo.TestigoUnoID Then
                        cbxTestigoPrimero.SelectedItem = ownerEmpleado
                    End If
                Next
            End If

            If Not curPrestamo.IsTestigoDosIDNull Then
                For Each ownerEmpleado In cbxTestigoSegundo.Items
                    If ownerEmpleado.EmpleadoID = curPrestamo.TestigoDosID Then
                        cbxTestigoSegundo.SelectedItem = ownerEmpleado
                    End If
                Next
            End If

            Me.GarantiaClienteBox.Enabled = True
            Me.lnkGarantiasDeCliente.Enabled = True
            Me.garantiaList.Items.Clear()

            Dim placeHolder As String
            ' The primary consumer ID card of the client is used as display text in both group box
            ' titles.
            placeHolder = CStr(PTent.oLoans.spIDCardsTA.spIDCardPrimaria(PTent.aContract.ClienteRow.ClienteID, CoreDB.spIDCardsDS.TiposClientes.Consumidor, spIDCardsDS.TiposDeIDCards.UnoSolo))

            Me.GarantiaClienteBox.Text = "Garantías de: " & Me.PTent.aContract.ClienteRow.Nombres & " " & Me.PTent.aContract.ClienteRow.Apellidos & " ID Principal: " & placeHolder
            Me.prestamoBox.Text = curConf.curConsumidor & ": " & Me.PTent.aContract.ClienteRow.Nombres & " " & Me.PTent.aContract.ClienteRow.Apellidos & " ID Principal: " & placeHolder

            ' Actualizar la garantia:
            Me.fillGarantia(curPrestamo.ClienteID, Me.garantiaList, False, True)


            '-------------------------------------------------
            ' Update the currency and their user lable.
            '--------------------------------------------------
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(curPrestamo.Moneda)
            ' The thread culture was just switched to the loan's Moneda, so every FormatCurrency
            ' call from here on formats in that culture.
            Me.lnkMoneda.Enabled = True
            oConfig.curMoneda = curPrestamo.Moneda
            ' Removing every "0" from a formatted zero leaves only the symbol and separators.
            ' Under a culture where FormatCurrency(0) gives "$0.00", the suffix is "$.".
            Me.lnkMoneda.Text = curConf.getMonedaFromCultureInfo(Me.oConfig.curMoneda, 2) & " " & FormatCurrency(0).Replace("0", "")

            ' Print New Formas de Pagos:
            Me.marcarFormasDePagos(formaDePagos, True)

            ' Runs after the payment forms are marked and before the stored amounts are written
            ' into the text boxes below.
            Me.MontoLostFocus()

            '------------------------------------------
            ' if there is a guarantor display the guanrantor's garantia;
            '------------------------------------------
            If Not curPrestamo.IsGaranteIDNull Then
                ' Entered only for loans with a guarantor. It reads PTent.aContract.GaranteRow,
                ' which the contract built above is expected to provide.
                Me.GarantiaGaranteBox.Enabled = True
                Me.garantiaListGarante.Items.Clear()

                placeHolder = CStr(PTent.oLoans.spIDCardsTA.spIDCardPrimaria(PTent.aContract.GaranteRow.ClienteID, CoreDB.spIDCardsDS.TiposClientes.Consumidor, spIDCardsDS.TiposDeIDCards.UnoSolo))
                Me.GarantiaGaranteBox.Text = "Garantías de: " & Me.PTent.aContract.GaranteRow.Nombres & " " & Me.PTent.aContract.GaranteRow.Apellidos & " ID Principal: " & placeHolder
                ' isGaranteSelected is set both before and after fillGarantia, so it is True
                ' whatever fillGarantia does with it.
                Me.isGaranteSelected = True
                Me.fillGarantia(PTent.aContract.GaranteRow.ClienteID, Me.garantiaListGarante, True, True)
                Me.isGaranteSelected = True
            End If

            Me.txtMontoAprobado.ReadOnly = False
            Me.txtMontoAprobado.BackColor = Color.White
            ' Amounts are formatted with the configured decimal places under the loan's culture
            ' set above.
            Me.txtMontoAprobado.Text = FormatCurrency(curPrestamo.MontoAprobado, oConfig.decimalPlaces)
            Me.txtCuotas.Text = CStr(curPrestamo.CantidadDeCuotas)
            Try
                ' If smoothDecimals throws, the box gets 0, converted to the text "0".
                Me.txtIntereses.Text = Me.oConfig.smoothDecimals(curPrestamo.Interes) & "%"
            Catch ex As Exception
                Me.txtIntereses.Text = 0
            End Try
            Me.txtCostoDeCierre.Text = CStr(curPrestamo.CostosDeCierre)
            ' Called a second time, now with the loan's own payment frequency and False, after the
            ' earlier call with formaDePagos and True.
            Me.marcarFormasDePagos(curPrestamo.FrecuenciaDePagos, False)
            Me.adjustFormulaMenu(curPrestamo.Incurrimiento, False)

            ' The loan amount box shows MontoAprobado, the same value as txtMontoAprobado.
            Me.txtMontoPrestamo.Text = FormatCurrency(curPrestamo.MontoAprobado, oConfig.decimalPlaces)
            Me.txtTermino.Text = Me.oConfig.smoothDecimals(curPrestamo.Termino)
            Me.txtPagos.Text = FormatCurrency(curPrestamo.MontoPorPagos, oConfig.decimalPlaces)
            Me.txtMontoTotal.Text = FormatCurrency(curPrestamo.MontoEstimadoAlTermino, oConfig.decimalPlaces)

            Me.txtGraciaMoratoria.Text = CStr(curPrestamo.perdonMoratorioTermino)
            Me.txtGraciaMoratoriaCuota.Text = CStr(curPrestamo.FrecuenciaMoratoria)
            Me.txtPorcentageMoratorio.Text = Me.oConfig.smoothDecimals(curPrestamo.PorcentajeMoratorio) & "%"
            ' The monthly moratorium amount is derived, not stored. For example, MontoPorPagos 500
            ' and PorcentajeMoratorio 0.05 give 25.00.
            Me.txtMontoMesMoratorio.Text = FormatCurrency(curPrestamo.MontoPorPagos * curPrestamo.PorcentajeMoratorio, oConfig.decimalPlaces)
            Me.txtMontoCuotaMoratoria.Text = FormatCurrency(curPrestamo.PorcionMoratoriaPorCuota, oConfig.decimalPlaces)

            Me.ClienteToolStripButton.Enabled = True
            Me.GaranteToolStripButton.Enabled = True

            Me.prestamoComenzado = True

            ' Los seguros:
            If PTent.oLoans.spSegurosTA.spSegurosPrestamoIDCount(curPrestamo.PrestamoID) > 0 Then
                PTent.oLoans.spSegurosTable = PTent.oLoans.spSegurosTA.spSegurosPrestamoID(curPrestamo.PrestamoID)
                If Not IsNothing(PTent.oLoans.spSegurosTable) Then
                    If PTent.oLoans.spSegurosTable.Count > 0 Then
                        PTent.aContract.curSeguroRow = PTent.oLoans.spSegurosTable.Item(0)
                        PTent.aContract.seguroCreado = True
                        PTent.aContract.esNuevoSeguro = False
                        Me.lnkSeguros.Enabled = True
                    End If
                End If
            End If

            ' Copies the calculation method onto the contract's own loan row.
            PTent.aContract.PrestamoRow.Incurrimiento = curPrestamo.Incurrimiento

            ' curContract receives the contract and the same four tax values, so both references
            ' carry them.
            curContract = PTent.aContract
            curContract.curTipoDeImpuesto = curTipoDeImpuesto
            curContract.porcentajeImpuestos = porcentajeImpuestos
            curContract.ImpuestosMontoMinimo = ImpuestosMontoMinimo
            curContract.implementarImpuesto = chkIVA.Checked

            ' TerminosBox.Text and the loan mode are passed so the ID display reflects this loan.
            Me.updatePrestamoIDDisplay(PTent, TerminosBox.Text, curPrestamo.modoDePrestamo)

            '----------------------------------------------------
            ' Fecha inicio las cuotas:
            '----------------------------------------------------
            Me.lnkFecha.Enabled = True
            Me.lnkFecha.Text = Me.oConfig.shortFecha(curPrestamo.Fecha)

            Dim tipoDeCuotaInicialIgualADesembolso As Boolean = False

            ' The parameter is read with False as its default, then converted to Boolean.
            tipoDeCuotaInicialIgualADesembolso = CBool(PTent.oLoans.downloadParametro(Parametros.cuotaInicialMuestraProximavigencia, tipoDeCuotaInicialIgualADesembolso))
            Me.lnkCuotaInicial.Enabled = True

            ' Keeps the stored start date before the adjustment below.
            fechaInicial = curPrestamo.FechaInicioDeIncurrimiento

            Debug.debugg.handleMessage("fechaInicial " & fechaInicial.ToShortDateString, "editarPrestamo", Config.curConf.developingMachine, curConf.developingMachine)

            ' Según el parámetro, la cuota inicial muestra el siguiente pago o la fecha de inicio.
            If tipoDeCuotaInicialIgualADesembolso Then
                ' When the parameter is True, the contract's start date becomes the next payment
                ' date after the stored one for the loan's frequency, and the link shows that
                ' date. Otherwise the stored date is used as is.
                Me.curContract.PrestamoRow.FechaInicioDeIncurrimiento = curConf.proximaFechaDePago(curPrestamo.FrecuenciaDePagos, curPrestamo.FechaInicioDeIncurrimiento, False, 1)
                Me.lnkCuotaInicial.Text = Me.oConfig.shortFecha(Me.curContract.PrestamoRow.FechaInicioDeIncurrimiento)
            Else
                Me.curContract.PrestamoRow.FechaInicioDeIncurrimiento = curPrestamo.FechaInicioDeIncurrimiento
                Me.lnkCuotaInicial.Text = Me.oConfig.shortFecha(curPrestamo.FechaInicioDeIncurrimiento)
            End If
            '-----------------------------------------------------
            Me.cbxSucursal.DataSource = Me.PTent.oLoans.retrieveOficinas(EstadoDeSucursal.Activo).Clone
            ' The branch combo is bound to a clone of the active branches. IDs are compared as
            ' strings, and the first match is selected and the combo disabled.
            Dim curSucursal As Sucursal
            curSucursal = Nothing
            Dim contador As Integer
            contador = 0
            ' If the loan's office is not among the active branches, nothing is selected. The
            ' staff binding below then reads a null SelectedItem and ends the load in the outer
            ' Catch.
            Do Until contador >= Me.cbxSucursal.Items.Count
                curSucursal = CType(cbxSucursal.Items.Item(contador), Sucursal)
                Debug.debugg.handleMessage("oSucursal.SucursalID.ToString = curPrestamoRow.OficinaID.ToString " & curSucursal.SucursalID.ToString & " " & curPrestamo.OficinaID.ToString, "editarPrestamo", Config.curConf.developingMachine, curConf.developingMachine)
                If curSucursal.SucursalID.ToString = curPrestamo.OficinaID.ToString Then
                    Me.cbxSucursal.SelectedIndex = contador
                    Me.cbxSucursal.Enabled = False
                    Exit Do
                End If
                contador = contador + 1
            Loop
            '--------------------
            ' Termino Recalcular:
            '-------------------
            With PTent.oLoans
                ' Recalculates from the texts just placed in the boxes, so it must stay after
                ' every field assignment above. distributeCuotasNuevas then works on that result.
                Me.calculateTerms(.oLoans, Me.txtMontoAprobado.Text, Me.txtCostoDeCierre.Text, Me.txtIntereses.Text, _
                                       Me.reTerm, Me.txtTermino.Text, Me.txtCuotas.Text, _
                                       Me.txtGraciaMoratoriaCuota.Text, Me.txtMontoPrestamo.Text, Me.txtPagos.Text, _
                                       Me.txtMontoTotal.Text, Me.txtGraciaMoratoria.Text, Me.txtMontoMesMoratorio.Text, _
                                       Me.txtPorcentageMoratorio.Text, _
                                       Me.txtMontoCuotaMoratoria.Text)

                Me.distributeCuotasNuevas()
            End With
            '-------------------------------------------------------
            ' Usar la pestana de Info Adional como una forma de crear un nuevo prestamo.
            '------------------------------------------------------
            Me.PTent.switchToEditarPrestamos()

            '-------------------------------------------------------------------------------
            'Atar los empleados.
            '-------------------------------------------------------------------------------
            ' Atar el combo empleados de Presupuesto:
            Me.cbxPresEncargado.DataSource = Me.PTent.oLoans.retrieveEncargados(cbxSucursal.SelectedItem.SucursalID)
            ' Both staff combos are bound from the branch selected above. The director list and
            ' the representative list come from different retrievals.
            Me.cbxPresRepresentante.DataSource = Me.PTent.oLoans.retrieveEmpeladosPorSucursal(cbxSucursal.SelectedItem.SucursalID)

            For Each ownerEmpleado In cbxPresEncargado.Items
                ' Exit For stops at the first employee whose ID matches the stored director.
                If ownerEmpleado.EmpleadoID = curPrestamo.DirectorID Then
                    Me.cbxPresEncargado.SelectedItem = ownerEmpleado
                    Exit For
                End If
            Next

            For Each ownerEmpleado In cbxPresRepresentante.Items
                If ownerEmpleado.EmpleadoID = curPrestamo.EmpleadoID Then
                    Me.cbxPresRepresentante.SelectedItem = ownerEmpleado
                    Exit For
                End If
            Next

            ' Holds Nothing when no director matched, because CType of a null selection gives
            ' Nothing.
            PTent.curEmpleadoRow = CType(cbxPresEncargado.SelectedItem, Empleado)
            Debug.debugg.handleMessage("Ended loanControl.editarPrestamo ", "editarPrestamo", Config.curConf.developingMachine, curConf.developingMachine)
            Me.SuspenderToolStripButton.Enabled = True

        Catch ex As Exception
            Debug.debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the Revisar menu item and always opens the focused loan in Editar mode.
    ''' </summary>
    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RevisarToolStripMenuItem.Click
        Try

            Call editarPrestamo(coreTypes.tipoDeGestion.Editar)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    Private Sub ImprimirReciboToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirReciboToolStripMenuItem.Click

        Try
            ' Column 9 of the focused installment holds its receipt number. "Ninguno" means no
            ' receipt exists, so printing is skipped.
            If ListCuotas.FocusedItem.SubItems(9).Text = "Ninguno" Then
                Debug.debugg.handleMessage("La cuota no tiene recibo asignado.")
                Exit Sub
            End If

            With PTent.oLoans
                Dim oCobros As New Cobros(.oLoans)
                ' Prints the receipt through a Cobros instance built on the loans object, using
                ' the receipt number from column 9.
                oCobros.printRecibo(ListCuotas.FocusedItem.SubItems(9).Text, claseDeRecibo.nuevoRecibo, claseDeRecibo.cuotasCobradas)
            End With

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Changes the date of the focused loan and re-dates its installments through refecharCuotas.
    ''' </summary>
    Private Sub CambiarFechaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarFechaToolStripMenuItem.Click
        Dim fechaNueva As Date

        Try
            ' At least one selected loan is required. The change itself, though, applies only to
            ' the focused item.
            If Me.ListPrestamos.SelectedItems.Count <= 0 Then
                Me.PTent.statusText.Text = "Debe seleccionar por lo menos un Préstamo."
                Exit Sub
            End If
            ' The new date defaults to the current date. It is replaced only when the calendar
            ' reports a selected date.
            fechaNueva = Me.PTent.oLoans.currentDate.Date
            Using newCalendar As New CoreBase.frmCalendar(Me.PTent.oConfig, Me.PTent.oLoans.currentTime)
            newCalendar.Top = Me.PTent.getcurPoint.Y
            newCalendar.Left = Me.PTent.getcurPoint.X

            Me.PTent.oConfig.calendarTopText = "Fecha "
            newCalendar.ShowDialog()
            ' Cancelling leaves through the Using block, which disposes the calendar.
            If newCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If PTent.oConfig.selectedaDate Then
                    fechaNueva = PTent.oConfig.selectedDate
                End If
            End If
            End Using

            PTent.oConfig.calendarTopText = ""
            Me.Refresh()

            ' Reads the row by the focused item's text, as editarPrestamo does.
            Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID((Me.ListPrestamos.FocusedItem.Text))

            'Fecha valida
            If curPrestamoRow.Estado = estadoPrestamo.Solicitud_Pendiente _
                Or curPrestamoRow.Estado = estadoPrestamo.Solicitud_Rechazada Or curPrestamoRow.Estado = estadoPrestamo.Pendiente_de_aprobacion Or curPrestamoRow.Estado = estadoPrestamo.Rechazado_por_el_Director Then

                ' Both status branches do the same thing: set Fecha, re-date the installments,
                ' then refresh the list and the installment view only if refecharCuotas returns
                ' True.
                curPrestamoRow.Fecha = fechaNueva

                If PTent.oLoans.refecharCuotas(curPrestamoRow, fechaNueva, True, True, True, 0, Date.MinValue, False, Nothing) Then
                    Call updatePrestamoList(curPrestamoRow)
                    Call distributeCuotas(curPrestamoRow)
                    PTent.statusText.Text = "Los cambios de fechas se han efectuado satisfactoriamente."
                End If

            Else
                ' Ajustando la fecha del prestamo
                curPrestamoRow.Fecha = fechaNueva
                If PTent.oLoans.refecharCuotas(curPrestamoRow, fechaNueva, True, True, True, 0, Date.MinValue, False, Nothing) Then
                    Call updatePrestamoList(curPrestamoRow)
                    Call distributeCuotas(curPrestamoRow)
                    PTent.statusText.Text = "Los cambios de fechas se han efectuado satisfactoriamente."
                End If
            End If

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub lnkCostosDeTramites_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCostosDeTramites.LinkClicked
        Try

            ' Opens the parent's options view through loadOptions; any error is logged and shown.
            Me.PTent.loadOptions(8)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub lnkOpcionesMoratorias_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkOpcionesMoratorias.LinkClicked
        Try

            ' Same as the closing-costs link, but passes a different options value.
            Me.PTent.loadOptions(7)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub MétodoDeCálculoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MétodoDeCálculoToolStripMenuItem.Click

        Try

            ' Reloads the loan list filtered by the focused loan's calculation method, grouped
            ' under apartaciones.FechaIncurrimiento.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text).Incurrimiento, apartaciones.FechaIncurrimiento, 0, True)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
