' Handles the loan form's second guarantor, its collateral, the contract type and the money text
' boxes. Picking a second guarantor checks active-loan limits and that the guarantor is not the
' client. It then assigns the guarantor's application number, makes sure a primary ID exists and
' fills the guarantor's collateral list. The collateral menu and the guarantor flow share the
' prestamoComenzado and isGaranteSelected flags, so the collateral dialog only opens after a loan
' is started and a party is chosen. The amount boxes show a bare decimal while focused and a
' currency string once focus leaves.
Imports coreTypes
Imports CoreDB
Imports CoreBase
Imports Config
Imports Debug
Imports PresTion
Imports ProBase
Imports loanBase
Imports coreTech

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' With no row, asks the user to pick a guarantor in a dialog; with a row, copies its ID, row
    ''' and full name into the dialog object without showing it. Cancellation, a limit breach, a
    ''' self-guarantee or a missing primary ID all end in an exception. Every exception is logged
    ''' and rethrown, so the caller must handle it. The dialog is disposed in Finally on every path.
    ''' </summary>
    Private Sub elegirSegundoGarante(Optional garanteRow As CoreDB.ClientesDS.spClientesRow = Nothing)
        Dim selectGarante As frmItemList = Nothing
        Try
            selectGarante = New frmItemList(PTent.oLoans.coreDataCopy, oConfig, 0)
            Dim cantidadMaxima As Integer = 0
            Dim msgMaxD As String = Nothing
            ' The limit comes from the loan parameters table. A value of zero or less skips both
            ' active-loan count checks below.
            cantidadMaxima = CInt(PTent.oLoans.spParametrosTA.spParametroID(39))


            ' The collateral box is enabled before any check runs, so it stays enabled even when a
            ' later check throws.
            GarantiaGaranteBox.Enabled = True

            If IsNothing(garanteRow) Then
                selectGarante.Owner = PTent
                selectGarante.ShowDialog()
                ' The loan is suspended before the exception is raised, so the caller receives the
                ' error with the loan already suspended.
                If selectGarante.operacionCancelada Then
                    suspenderPrestamo()
                    Throw New Exception("La operación ha sido cancelada.")
                End If
            Else

                selectGarante.individualID = garanteRow.ClienteID
                selectGarante.curClienteRow = garanteRow
                selectGarante.individualName = garanteRow.Nombres & " " & garanteRow.Apellidos

            End If

            ' The rest of the method runs only when an ID was chosen. Otherwise the method ends
            ' quietly without raising an error.
            If selectGarante.individualID <> Nothing Then

                If cantidadMaxima > 0 Then
                    msgMaxD = selectGarante.individualName & " ya tiene el máximo de Préstamos activos que se pueden otorgar.  Para otorgarlo debe retirar o saldar los pendientes, o puede cambiar la opción para aumentar la cantidad de Préstamos máximos."
                    ' Loans where the person is the client and loans where the person is a
                    ' guarantor are counted separately, and each count is compared with the same
                    ' limit rather than summed. With a limit of 3, a person with 2 loans as client
                    ' and 2 as guarantor passes.
                    If PTent.oLoans.spPrestamosTA.spPrestamosCountClienteIDEtapas(selectGarante.individualID, 1, 4, 250, 5) >= cantidadMaxima Then
                        suspenderPrestamo()
                        MsgBox(msgMaxD, MsgBoxStyle.Critical)
                        Throw New Exception(msgMaxD)
                    ElseIf PTent.oLoans.spPrestamosTA.spPrestamosCountGaranteIDEtapas(selectGarante.individualID, 1, 4, 250, 5) >= cantidadMaxima Then
                        suspenderPrestamo()
                        MsgBox(msgMaxD, MsgBoxStyle.Critical)
                        Throw New Exception(msgMaxD)
                    End If
                End If

                'Revisar prestamo 
                If PTent.aContract.PrestamoRow.ClienteID = selectGarante.curClienteRow.ClienteID Then
                    ' Unlike the cancel and limit cases, this throw does not call
                    ' suspenderPrestamo first.
                    Throw New Exception("El " & curConf.curConsumidor & " y el garante no pueden ser la misma persona.  Debe elegir otro cliente para ser co-deudor.  Evite añadir número de solicitud para el co-deudor si desea hacer un Préstamo con un solo cliente.")
                End If

                ' An application number is assigned only while the application row's transaction
                ' is null. When automatic numbering is on, the number from processIndex is
                ' formatted with autoSolicitudFormat; otherwise the value is "NA".
                If PTent.aContract.SolicitudRow.IsTransaccionNull Then

                    ' The flag is reset to False first because it is passed to downloadParametro
                    ' as the default value.
                    autoSolicitud = False
                    autoSolicitud = PTent.oLoans.downloadParametro(Parametros.AUTO_SOLICITUD_ENABLED, autoSolicitud)
                    If autoSolicitud Then
                        autoSolicitudNumber = PTent.oLoans.processIndex(coreTypes.IndexesID.solicitudes, PTent.oConfig.curEmpleadoID, 1, 2)
                        PTent.aContract.GaranteSegundoSolicitud = Format(autoSolicitudNumber, curConf.autoSolicitudFormat)
                    Else
                        PTent.aContract.GaranteSegundoSolicitud = "NA"
                    End If

                End If

                ' The list is cleared here so that the fillGarantia call further down does not add
                ' to the previous guarantor's items.
                garantiaListGarante.Items.Clear()

                ' The chosen row is stored on the contract. The ID checks that follow read the
                ' contract's GaranteSegundoRow.
                PTent.aContract.curSegundoGaranteRow = selectGarante.curClienteRow

                ' If no primary ID card exists and the client has exactly one card, that card is
                ' promoted to Principal and saved. With zero or several cards, the user is told
                ' and the ID card dialog opens so they can set one.
                Dim segundoID As String = PTent.oLoans.spIDCardsTA.spIDCardPrimaria(PTent.aContract.GaranteSegundoRow.ClienteID, Entidades.Clientes, 0)
                If segundoID = Nothing Then
                    If PTent.oLoans.spIDCardsTA.spIDCardsEntidadIDCount(PTent.aContract.GaranteSegundoRow.ClienteID, Entidades.Clientes) = 1 Then
                        PTent.oLoans.spIDCardRow = PTent.oLoans.spIDCardsTA.spIDCardsEntidad(PTent.aContract.GaranteSegundoRow.ClienteID, Entidades.Clientes)(0)
                        PTent.oLoans.spIDCardRow.Estado = IDCardDS.idCardStates.Principal
                        PTent.oLoans.spIDCardsTA.Update(PTent.oLoans.spIDCardRow)
                    Else
                        debugg.handleMessage(PTent.aContract.GaranteSegundoRow.Nombres & " " & PTent.aContract.GaranteSegundoRow.Apellidos & " no tiene identificación principal.  Revise sus identificaciones para agregar o modificar una identificación y cambiarle el estado a ""Principal"" luego de exponer el menú con el botón derecho sobre la identificación correspondiente.")
                        Dim addID As New frmIDCards(PTent, PTent.aContract.GaranteSegundoRow.ClienteID, PTent.oConfig.curEmpleadoID, Entidades.Clientes, PTent.aContract.GaranteSegundoRow.Nombres & " " & PTent.aContract.GaranteSegundoRow.Apellidos)
                        addID.Owner = PTent
                        addID.ShowDialog()
                    End If

                End If


                ' The primary ID is looked up again because the promotion or the dialog above may
                ' have created one.
                segundoID = PTent.oLoans.spIDCardsTA.spIDCardPrimaria(PTent.aContract.GaranteSegundoRow.ClienteID, Entidades.Clientes, 0)
                If segundoID = Nothing Then
                    ' Answering Yes only updates the box title. This branch neither sets
                    ' isGaranteSelected nor fills the guarantor's collateral list. Answering No
                    ' suspends the loan and throws.
                    If MsgBox("Una identificación principal no se ha elegido. No le recomendamos que siga con la gestión del Préstamo, muy especialmetne si piensa automatizar un Préstamo de Préstamos.  Puede cambiar cualquier identificación del cliente  en la ventana de manejar identificaciones con sólo cambiarle el estado en el menú de acceso.  Si desea continuar con la gestión del Préstamo sin identificación principal elija Sí, de lo contrario, si desea comenzar de nuevo para asignar una identficación Principal elija No.", MsgBoxStyle.YesNo, "Identificación Principal") = MsgBoxResult.Yes Then
                        GarantiaGaranteBox.Text = "Bienes en garantía de: " & PTent.aContract.GaranteSegundoRow.Nombres & " " & PTent.aContract.GaranteSegundoRow.Apellidos
                    Else
                        suspenderPrestamo()
                        Throw New Exception("La operación ha sido cancelada por falta de identificación Principal para " & PTent.aContract.GaranteSegundoRow.Nombres & " " & PTent.aContract.GaranteSegundoRow.Apellidos)
                    End If
                Else
                    GarantiaGaranteBox.Text = "Bienes en garantía de: " & PTent.aContract.GaranteSegundoRow.Nombres & " " & PTent.aContract.GaranteSegundoRow.Apellidos & " ID Principal: " & segundoID
                    isGaranteSelected = True
                    ' Setting isGaranteSelected here lets the collateral menu open the guarantor's
                    ' collateral dialog.
                    fillGarantia(PTent.aContract.GaranteSegundoRow.ClienteID, garantiaListGarante, True, True)
                End If

            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
            Throw ex
        Finally
            If selectGarante IsNot Nothing Then selectGarante.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The focused list decides whose collateral is managed. The client list requires
    ''' isClienteActivated, and the guarantor list requires isGaranteSelected. After the dialog
    ''' closes, its table is kept in the matching field and the list is refilled. The guarantor list
    ''' is refilled from PrestamoRow.GaranteID.
    ''' </summary>
    Private Sub ManejarGarantíaToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ManejarGarantíaToolStripMenuItem.Click
        Dim garantiaForm As frmGarantiaPro = Nothing
        Try
            If prestamoComenzado Then
                If garantiaList.Focused Then
                    If PTent.aContract.isClienteActivated Then
                        garantiaForm = New frmGarantiaPro(PTent.aContract.PrestamoRow, PTent, 0)
                        garantiaForm.Owner = PTent
                        garantiaForm.ShowDialog()

                        curClienteGarantiasTable = garantiaForm.curGarantiasTable
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If

                ElseIf garantiaListGarante.Focused Then
                    If isGaranteSelected Then
                        garantiaForm = New frmGarantiaPro(PTent.aContract.PrestamoRow, PTent, tipoDePerfil.Garante)
                        garantiaForm.Owner = PTent
                        garantiaForm.ShowDialog()

                        curGaranteGarantiasTable = garantiaForm.curGarantiasTable
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If

                End If
            End If
        Catch ex As Exception
            ' Errors are logged with display forced on, and nothing is rethrown to the menu event.
            debugg.debugLog(ex, True, Nothing)
        Finally
            Try
                ' The dialog is destroyed only when the flags that allowed it to open still hold.
                ' The non-short-circuit And/Or evaluate every operand, including
                ' PTent.aContract.isClienteActivated.
                If garantiaForm IsNot Nothing AndAlso (prestamoComenzado And (isGaranteSelected Or PTent.aContract.isClienteActivated)) Then
                    garantiaForm.destroy()
                End If

            Catch ex As Exception
                debugg.debugLog(ex, curConf.displayMessages, Nothing)
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' The combo index is stored as TipoDeActo only after a loan is started, but the label and the
    ''' notary and witness combos are updated either way. Indexes 0 and 6 disable all three combos,
    ''' 1 enables only the witnesses, 2 only the notary, and 3 to 5 all three. Only indexes 0 and 1
    ''' clear NotarioID on the loan row.
    ''' </summary>
    Private Sub cbxTipoActo_DropDownClosed(sender As Object, e As System.EventArgs) Handles cbxTipoActo.DropDownClosed
        Try
            If progLoaded Then
                If prestamoComenzado Then
                    PTent.aContract.PrestamoRow.TipoDeActo = cbxTipoActo.SelectedIndex
                Else
                    debugg.handleMessage("Un Préstamo no ha sido comenzado.  Para editar un patrón de actos dele a la izquierda al enlace: Actos.")
                End If


                If cbxTipoActo.SelectedIndex = 0 Then

                    curActoString = "Contrato De Préstamo"
                    cbxNotario.Enabled = False
                    cbxTestigoPrimero.Enabled = False
                    cbxTestigoSegundo.Enabled = False
                    If prestamoComenzado Then PTent.aContract.PrestamoRow.SetNotarioIDNull()


                ElseIf cbxTipoActo.SelectedIndex = 1 Then

                    curActoString = "Contrato Con Testigos"
                    cbxNotario.Enabled = False
                    cbxTestigoPrimero.Enabled = True
                    cbxTestigoSegundo.Enabled = True
                    ' Lists are loaded for the selected branch through late-bound SucursalID. With
                    ' no branch selected this throws, and the Catch below logs it.
                    testigosLoad(cbxSucursal.SelectedItem.SucursalID)
                    If prestamoComenzado Then PTent.aContract.PrestamoRow.SetNotarioIDNull()

                ElseIf cbxTipoActo.SelectedIndex = 2 Then

                    curActoString = "Acto Notarial"
                    cbxNotario.Enabled = True
                    ' Witness combos are disabled here but NotarioID is left unchanged, so the
                    ' notary's value is set later by cbxNotario_SelectedIndexChanged.
                    notarioLoad(cbxSucursal.SelectedItem.SucursalID)
                    cbxTestigoPrimero.Enabled = False
                    cbxTestigoSegundo.Enabled = False

                ElseIf cbxTipoActo.SelectedIndex = 3 Then

                    curActoString = "Pagaré Notarial"
                    cbxNotario.Enabled = True
                    cbxTestigoPrimero.Enabled = True
                    cbxTestigoSegundo.Enabled = True
                    notarioLoad(cbxSucursal.SelectedItem.SucursalID)
                    testigosLoad(cbxSucursal.SelectedItem.SucursalID)

                ElseIf cbxTipoActo.SelectedIndex = 4 Then

                    curActoString = "Acto Hipotecario"
                    cbxNotario.Enabled = True
                    cbxTestigoPrimero.Enabled = True
                    cbxTestigoSegundo.Enabled = True
                    notarioLoad(cbxSucursal.SelectedItem.SucursalID)
                    testigosLoad(cbxSucursal.SelectedItem.SucursalID)

                ElseIf cbxTipoActo.SelectedIndex = 5 Then

                    curActoString = "Acto Prendario"
                    cbxNotario.Enabled = True
                    cbxTestigoPrimero.Enabled = True
                    cbxTestigoSegundo.Enabled = True
                    notarioLoad(cbxSucursal.SelectedItem.SucursalID)
                    testigosLoad(cbxSucursal.SelectedItem.SucursalID)

                ElseIf cbxTipoActo.SelectedIndex = 6 Then

                    ' Choosing index 6 does not clear NotarioID, so a notary set under an earlier
                    ' choice stays on the loan row.
                    curActoString = "Pagaré Simple"
                    cbxNotario.Enabled = False
                    cbxTestigoPrimero.Enabled = False
                    cbxTestigoSegundo.Enabled = False

                End If

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub cbxTipoActo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbxTipoActo.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Terms are recalculated only when a loan is started, both installments and interest are
    ''' filled in, installments convert to more than zero and the interest parses as a decimal. The
    ''' converted installment count is written back before calculateTerms reads the text boxes.
    ''' </summary>
    Private Sub cbxIncurrimiento_DropDownClosed(sender As Object, e As System.EventArgs) Handles cbxIncurrimiento.DropDownClosed
        Dim cuotas As Integer = 0
        Dim interses As Decimal = 0

        Try
            If progLoaded Then
                If prestamoComenzado Then
                    If txtCuotas.Text <> Nothing And txtIntereses.Text <> Nothing Then
                        cuotas = curConf.toDigits(txtCuotas.Text)
                        ' The non-short-circuit And always runs TryParse, even when cuotas is
                        ' zero.
                        If cuotas > 0 And Decimal.TryParse(oConfig.toDecimal(txtIntereses.Text), interses) Then
                            txtCuotas.Text = cuotas
                            calculateTerms(oLoans, txtMontoAprobado.Text, txtCostoDeCierre.Text, txtIntereses.Text, reTerm, txtTermino.Text, txtCuotas.Text, txtGraciaMoratoriaCuota.Text, txtMontoPrestamo.Text, txtPagos.Text, txtMontoTotal.Text, txtGraciaMoratoria.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text)
                        End If
                    End If
                Else
                    debugg.handleMessage("Debe comenzar un nuevo Préstamo para calcular Préstamos con estas casillas.")
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selection changes are ignored until the program is loaded and a loan is started.
    ''' </summary>
    Private Sub cbxNotario_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbxNotario.SelectedIndexChanged
        Try
            If progLoaded And prestamoComenzado Then
                ' The notary is stored only while the list has items and is enabled, which holds
                ' for contract types 2 to 5. Both the contract's notary and the row's ID are set.
                If cbxNotario.Items.Count > 0 And cbxNotario.Enabled Then
                    PTent.aContract.curNotario = cbxNotario.SelectedItem.EmpleadoRow
                    PTent.aContract.PrestamoRow.NotarioID = cbxNotario.SelectedItem.EmpleadoRow.EmpleadoID
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' While editing, the box shows the bare parsed value, and a value of zero or less blanks it.
    ''' Text that does not parse is left as typed. If the parsed value is 1500, the box shows 1500
    ''' while focused and FormatCurrency(1500, decimalPlaces) after the LostFocus handler runs.
    ''' </summary>
    Private Sub txtCostoDeCierre_GotFocus(sender As Object, e As System.EventArgs) Handles txtCostoDeCierre.GotFocus
        Dim toSet As Decimal = 0
        Try
            If txtCostoDeCierre.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtCostoDeCierre.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtCostoDeCierre.Text = toSet
                Else
                    txtCostoDeCierre.Text = Nothing
                End If

            End If

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Percent signs are stripped so the field can be edited as a plain number. The method handles
    ''' GotFocus for txtGraciaMoratoriaCuota.
    ''' </summary>
    Private Sub txtPorcentageMoratorio_GotFocus(sender As Object, e As System.EventArgs) Handles txtGraciaMoratoriaCuota.GotFocus
        Try
            txtGraciaMoratoriaCuota.Text = txtGraciaMoratoriaCuota.Text.Replace("%", "")
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same focus pattern as the closing cost box: bare value while editing, blank for
    ''' zero or less.
    ''' </summary>
    Private Sub txtMontoPrestamo_GotFocus(sender As Object, e As System.EventArgs) Handles txtMontoPrestamo.GotFocus
        Dim toSet As Decimal = 0
        Try
            If txtMontoPrestamo.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtMontoPrestamo.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtMontoPrestamo.Text = toSet
                Else
                    txtMontoPrestamo.Text = Nothing
                End If

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same focus pattern for the payment amount.
    ''' </summary>
    Private Sub txtPagos_GotFocus(sender As Object, e As System.EventArgs) Handles txtPagos.GotFocus
        Dim toSet As Decimal = 0
        Try
            If txtPagos.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtPagos.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtPagos.Text = toSet
                Else
                    txtPagos.Text = Nothing
                End If

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same focus pattern for the total amount.
    ''' </summary>
    Private Sub txtMontoTotal_GotFocus(sender As Object, e As System.EventArgs) Handles txtMontoTotal.GotFocus
        Dim toSet As Decimal = 0
        Try
            If txtMontoTotal.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtMontoTotal.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtMontoTotal.Text = toSet
                Else
                    txtMontoTotal.Text = Nothing
                End If

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only Enter triggers a recalculation here, while the loan amount box also reacts to Tab.
    ''' Nothing runs before the program is loaded.
    ''' </summary>
    Private Sub txtCostoDeCierre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCostoDeCierre.KeyDown
        Try
            If progLoaded Then
                If e.KeyCode = Keys.Enter Then
                    recalcularLosPagos(True)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the currency format back after editing. A value of zero or less keeps the text it has,
    ''' so a box blanked on focus stays blank.
    ''' </summary>
    Private Sub txtCostoDeCierre_LostFocus(sender As Object, e As System.EventArgs) Handles txtCostoDeCierre.LostFocus
        Dim toSet As Decimal = 0
        Try
            If txtCostoDeCierre.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtCostoDeCierre.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtCostoDeCierre.Text = FormatCurrency(toSet, oConfig.decimalPlaces)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Enter or Tab both recalculate the payments from the loan amount.
    ''' </summary>
    Private Sub txtMontoPrestamo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMontoPrestamo.KeyDown
        Try
            If progLoaded Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                    recalcularLosPagos(True)
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reformats the loan amount as currency with the configured decimal places once the value is
    ''' positive.
    ''' </summary>
    Private Sub txtMontoPrestamo_LostFocus(sender As Object, e As System.EventArgs) Handles txtMontoPrestamo.LostFocus
        Dim toSet As Decimal = 0
        Try
            If txtMontoPrestamo.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtMontoPrestamo.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtMontoPrestamo.Text = FormatCurrency(toSet, oConfig.decimalPlaces)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shared formatting for the approved amount. A value that does not parse, or one of zero or
    ''' less, leaves the text untouched.
    ''' </summary>
    Private Sub MontoLostFocus()
        Dim montoSet As Decimal = 0
        Try
            If txtMontoAprobado.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtMontoAprobado.Text, False, False), montoSet) Then
                If montoSet > 0 Then
                    txtMontoAprobado.Text = FormatCurrency(montoSet, oConfig.decimalPlaces)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Delegates to MontoLostFocus. MontoLostFocus also catches and logs its own errors, so this
    ''' Catch only sees failures outside that call.
    ''' </summary>
    Private Sub txtMontoAprobado_LostFocus(sender As Object, e As System.EventArgs) Handles txtMontoAprobado.LostFocus
        Try
            MontoLostFocus()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reformats the payment amount as currency when leaving the box, matching the other LostFocus
    ''' handlers.
    ''' </summary>
    Private Sub txtPagos_LostFocus(sender As Object, e As System.EventArgs) Handles txtPagos.LostFocus
        Dim toSet As Decimal = 0
        Try
            If txtPagos.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtPagos.Text, False, False), toSet) Then
                If toSet > 0 Then
                    txtPagos.Text = FormatCurrency(toSet, oConfig.decimalPlaces)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
