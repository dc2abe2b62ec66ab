' Prepares the loan control when it opens and lets the user pick a guarantor for the current
' contract. LoanControl_Load takes the shared configuration from PTent, then sets up the toolbar,
' search box, installment columns and currency captions, loads the loan types, loads teams and
' loans on first use, and applies default selections and rate parameters before showing
' installments. PTent.operationsRead is shared, so teams and loans are read only while it is
' False, and this load sets it True at the end. elegirGarante picks the guarantor from a dialog or
' a given row, checks it against several rules, then lists its collateral.
Imports coreTypes
Imports Config
Imports CoreDB
Imports coreTech

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits
#Region "Load"

    ''' <summary>
    ''' Builds the form's display state from configuration and stored parameters: search options,
    ''' caption toggles, column order and widths, then currency captions. Any exception is logged
    ''' and the rest of the steps are skipped, so later captions may stay unset.
    ''' </summary>
    Private Sub loadControlBoxes()
        Try

            DirectoresToolStrip.Visible = True
            curEstiloDeImporteEnLinea = PTent.oLoans.downloadParametro(Parametros.OpcionesEnLinea,
                                                                       coreTypes.OpcionesEnLineaDeImportes.prestadoEnLinea)

            updateCarterasBox(oCartera.retrieveCarteras(tipoDeCarteras.cartera), True)
            busquedaComboBox.ComboBox.Items.Clear()
            busquedaComboBox.ComboBox.Items.AddRange(PTent.oLoans.retrieveIDFormats)
            ' ID formats go first and the other search options after them, so indices 0 to
            ' IDIndicesLimit are ID formats: with 3 formats the limit is 2 and other options start
            ' at 3. With no formats, neither the other options nor a selection are added. A
            ' configured default index out of range throws and ends this method.
            If busquedaComboBox.ComboBox.Items.Count > 0 Then
                IDIndicesLimit = busquedaComboBox.ComboBox.Items.Count - 1
                busquedaComboBox.ComboBox.Items.AddRange(otrosParametros)
                busquedaComboBox.ComboBox.SelectedIndex = curConf.defaultSearchTermIndex
            End If
            SuspenderToolStripButton.Visible = True
            ' The menu item names the format it would switch to, so with the long format off it
            ' offers "Larga", and the long header is padded with spaces.
            If Not curConf.fechaDeSaldoLarga Then
                FechaDeSaldoCortaToolStripMenuItem.Text = "Fecha De Saldo Larga"
                listCuotaSaldada.Text = "Saldada El"
            Else
                FechaDeSaldoCortaToolStripMenuItem.Text = "Fecha De Saldo Corta"
                listCuotaSaldada.Text = "                Saldada El"
            End If
            If Not curConf.fechaDeVencimientoLarga Then
                FechaDeVencimientoCortaToolStripMenuItem.Text = "Fecha De Vencimiento Larga"
                listCuotaVence.Text = "Vence El"
            Else
                FechaDeVencimientoCortaToolStripMenuItem.Text = "Fecha De Vencimiento Corta"
                listCuotaVence.Text = "                Vence El"
            End If

            listCuotaNumero.DisplayIndex = curConf.listCuotaNumeroDisplayIndex
            listCuotaMonto.DisplayIndex = curConf.listCuotaMontoDisplayIndex
            listCuotaVence.DisplayIndex = curConf.listCuotaVenceDisplayIndex
            listCuotaMoras.DisplayIndex = curConf.listCuotaMorasDisplayIndex
            listCuotaSaldada.DisplayIndex = curConf.listCuotaSaldadaDisplayIndex
            listRecibo.DisplayIndex = curConf.listReciboDisplayIndex
            listCuotaSeguro.DisplayIndex = curConf.listCuotaSeguroDisplayIndex
            listCuotaTotal.DisplayIndex = curConf.listCuotaTotalDisplayIndex
            ' The tax column takes its order here and its saved width below from the
            ' configuration's Descuento entries.
            listCuotaImpuesto.DisplayIndex = curConf.listCuotaDescuentoDisplayIndex
            listCuotaPrincipal.DisplayIndex = curConf.listCuotaPrincipalDisplayIndex
            listCuotaIntereses.DisplayIndex = curConf.listCuotaInteresesDisplayIndex
            listCuotaCobrado.DisplayIndex = curConf.listCuotaCobradoDisplayIndex

            ' Starting widths come from parameter rows by ID; a zero keeps the column hidden,
            ' because the saved widths below are applied only to columns already visible.
            listCuotaImpuesto.Width = PTent.oLoans.spParametrosTA.spParametroID(25)
            listCuotaPrincipal.Width = PTent.oLoans.spParametrosTA.spParametroID(24)
            listCuotaIntereses.Width = PTent.oLoans.spParametrosTA.spParametroID(26)
            listCuotaCobrado.Width = PTent.oLoans.spParametrosTA.spParametroID(27)
            listPrestamosCodigo.Width = PTent.oLoans.spParametrosTA.spParametroID(58)

            ' The ID, loan ID and collection type columns are always hidden.
            listCuotaID.Width = 0
            listCuotaPrestamoID.Width = 0
            listCuotaTipoDeCobro.Width = 0
            listCuotaNumero.Width = curConf.listCuotaNumero
            listCuotaMonto.Width = curConf.listCuotaMonto
            listCuotaVence.Width = curConf.listCuotaVence
            listCuotaMoras.Width = curConf.listCuotaMoras
            listCuotaSaldada.Width = curConf.listCuotaSaldada
            listRecibo.Width = curConf.listRecibo
            ' A saved width replaces the parameter width only when the column is visible and the
            ' saved width exceeds 5: parameter 80 with saved 3 stays 80, with saved 120 becomes
            ' 120.
            If listCuotaImpuesto.Width > 0 And curConf.listCuotaDescuento > 5 Then
                listCuotaImpuesto.Width = curConf.listCuotaDescuento
            End If
            If listCuotaPrincipal.Width > 0 And curConf.listCuotaPrincipal > 5 Then
                listCuotaPrincipal.Width = curConf.listCuotaPrincipal
            End If
            If listCuotaIntereses.Width > 0 And curConf.listCuotaIntereses > 5 Then
                listCuotaIntereses.Width = curConf.listCuotaIntereses
            End If
            If listCuotaCobrado.Width > 0 And curConf.listCuotaAbonado > 5 Then
                listCuotaCobrado.Width = curConf.listCuotaAbonado
            End If
            busquedaComboBox.ComboBox.Refresh()
            ListPrestamos.Refresh()


            ClienteToolStripMenuItem1.Text = curConf.curConsumidor
            ClienteToolStripMenuItem.Text = curConf.curConsumidor
            Dim culturaAmericana As String = Nothing
            ' The country parameter is turned into a culture name and made the thread culture, so
            ' FormatCurrency uses its symbol. Stripping zeros leaves the symbol and separators: in
            ' en-US FormatCurrency(0) gives "$0.00", which becomes "$.".
            culturaAmericana = curConf.getCultureInfo(PTent.oLoans.downloadParametro(Parametros.Pais,
                                                                                     "Estados Unidos"))
            System.Threading.Thread.CurrentThread.CurrentCulture =
                New System.Globalization.CultureInfo(culturaAmericana)
            cmdMonedaExtragera.Text = curConf.getMonedaFromCultureInfo(culturaAmericana, 2) +
                " " +
                FormatCurrency(0) _
                    .Replace("0", "")

            MonedaExtrangeraToolStripMenuItem.Text = curConf.getMonedaFromCultureInfo(culturaAmericana, 2) +
                " " +
                FormatCurrency(0) _
                    .Replace("0", "")
            ' The thread culture is switched to the national currency here, so the foreign
            ' captions above have to be built before this step. After this method the national
            ' culture stays in effect for later formatting.
            oConfig.curPais = PTent.oLoans.spParametrosTA.spParametroID(13)

            oConfig.curMoneda = curConf.getCultureInfo(PTent.oLoans.downloadParametro(Parametros.moneda,
                                                                                      oConfig.curPais))
            System.Threading.Thread.CurrentThread.CurrentCulture =
                New System.Globalization.CultureInfo(oConfig.curMoneda)
            lnkMoneda.Text = curConf.getMonedaFromCultureInfo(oConfig.curMoneda, 2) + " " +
                             FormatCurrency(0) _
                                 .Replace("0", "")
            cmdMonedaNacional.Text = curConf.getMonedaFromCultureInfo(oConfig.curMoneda, 2) +
                                     " " +
                                     FormatCurrency(0) _
                                         .Replace("0", "")
            MonedaNacionalToolStripMenuItem.Text = curConf.getMonedaFromCultureInfo(oConfig.curMoneda, 2) + " " + FormatCurrency(0).Replace("0", "")
            cmdTipoDeMoneda.Text = FormatCurrency(0).Replace("0", "")

            ' The national currency is recorded as the currency resolved at load.
            oConfig.curMonedaNacional = oConfig.curMoneda

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs loadTeams only until LoanControl_Load sets PTent.operationsRead, so later loads skip
    ''' it.
    ''' </summary>
    Private Sub loadControlTeams()
        Try
            If Not PTent.operationsRead Then
                loadTeams()
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Step order matters: oConfig must be set before loadControlBoxes writes curPais and curMoneda
    ''' onto it. The inner Try keeps a failed parameter read from stopping verCuotas, and progLoaded
    ''' is set even when loading fails.
    ''' </summary>
    Private Sub LoanControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            oConfig = PTent.oConfig

            clearSaldosFields()
            loadControlBoxes()
            loadTipoDePrestamos()
            loadControlTeams()
            ' Loans are read automatically only on the first load and only when the configuration
            ' asks for it.
            If Not PTent.operationsRead AndAlso curConf.autoCargarPrestamos Then
                readPrestamos()

            End If

            ' These defaults need at least two incurrimiento items and one item in each of the
            ' other two boxes; otherwise the outer handler logs the error and the rest of the load
            ' is skipped.
            cbxIncurrimiento.SelectedIndex = 1
            cbxModoDePrestamo.SelectedIndex = 0
            cbxTipoActo.SelectedIndex = 0
            ClienteToolStripMenuItem1.Text = curConf.curConsumidor
            Try
                ' The moratorium percentage is shown with a "%" suffix, as is the default
                ' interest.
                txtPorcentageMoratorio.Text = PTent.oLoans.downloadParametro(Parametros.porcentageMoratorio,
                                                                             10) & "%"
                txtIntereses.Text = oConfig.InteresPredeterminado & "%"

                Try
                    porcentajeImpuestos = PTent.oLoans.downloadParametro(Parametros.PorcentageImpuesto,
                                                                         porcentajeImpuestos)
                Catch ex As Exception
                    porcentajeImpuestos = 0
                    PTent.oLoans.changeParametro(Parametros.PorcentageImpuesto, porcentajeImpuestos)
                End Try
                Try
                    curTipoDeImpuesto = PTent.oLoans.downloadParametro(Parametros.TipoDeImpuesto,
                                                                       curTipoDeImpuesto)
                Catch ex As Exception
                    PTent.oLoans.changeParametro(Parametros.TipoDeImpuesto, curTipoDeImpuesto)
                End Try

                adjustFormulaMenu(curConf.IncurrimientoIndex, False)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True, Nothing)
            End Try

            ' operationsRead is set only after the installments are shown without an outer
            ' exception, so a failed load repeats the first-time reads next time.
            verCuotas()
            PTent.operationsRead = True

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        Finally
            progLoaded = True
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the loan types into the shared table and wraps each row in a TipoDePrestamos item
    ''' for the combo box.
    ''' </summary>
    Private Sub loadTipoDePrestamos()

        Try
            PTent.oLoans.spTiposDePrestamosTable = PTent.oLoans.spTiposDePrestamosTA.spTiposDePrestamos
            ' With an empty table the box is not cleared, and the selection below still runs.
            If PTent.oLoans.spTiposDePrestamosTable.Count > 0 Then

                Dim TipoDePrestamosrecord As coreTech.TipoDePrestamos = Nothing
                cbxTipoDePrestamo.Items.Clear()

                ' The loop variable is the shared spTiposDePrestamoRow field, so after the loop it
                ' holds the last row read.
                For Each PTent.oLoans.spTiposDePrestamoRow In PTent.oLoans.spTiposDePrestamosTable

                    TipoDePrestamosrecord = New coreTech.TipoDePrestamos(PTent.oLoans.spTiposDePrestamoRow)

                    cbxTipoDePrestamo.Items.Add(TipoDePrestamosrecord)

                Next

            End If
            ' Selecting index 1 needs at least two loan types; with fewer it throws and the error
            ' is logged.
            cbxTipoDePrestamo.SelectedIndex = 1
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' With no row given, the user chooses the guarantor in a modal client list; with a row, the
    ''' form's fields are filled from it and no dialog is shown. The form is disposed at End Using.
    ''' Every failure is logged and rethrown, so callers must handle cancellations and rule
    ''' failures.
    ''' </summary>
    Private Sub elegirGarante(Optional garanteRow As CoreDB.ClientesDS.spClientesRow = Nothing)
        Try
            Using oIcForm As New CoreBase.frmItemList(PTent.oLoans.coreDataCopy, oConfig,
                                                    coreTypes.loadingOption.ModoConClientes)


            Dim maxPrestamosGarant As Integer = 0
            ' Parameter 39 is the guarantor's loan limit; 0 or less turns the check off.
            maxPrestamosGarant = CInt(PTent.oLoans.spParametrosTA.spParametroID(39))

            GarantiaGaranteBox.Enabled = True

            If IsNothing(garanteRow) Then
                oIcForm.Owner = PTent

                oIcForm.ShowDialog()
                ' Cancelling the list suspends the loan and throws, so nothing below runs.
                If oIcForm.operacionCancelada Then
                    suspenderPrestamo()
                    Throw New Exception("La operación ha sido cancelada.")
                End If

            Else
                oIcForm.individualID = garanteRow.ClienteID
                oIcForm.curClienteRow = garanteRow
                oIcForm.individualName = garanteRow.Nombres & " " & garanteRow.Apellidos
            End If

            ' With no client chosen nothing further happens, and the guarantor box stays enabled.
            If oIcForm.individualID <> Nothing Then

                ' Counts the guarantor's loans in stages 1, 4, 9 and 5; reaching the limit rejects
                ' them. With a limit of 2 and 2 such loans, the loan is suspended, a message shown
                ' and an exception thrown.
                If maxPrestamosGarant > 0 _
                    AndAlso
                    PTent.oLoans.spPrestamosTA.spPrestamosCountClienteIDEtapas(CInt(oIcForm.individualID),
                                                                               1,
                                                                               4,
                                                                               9,
                                                                               5) >= maxPrestamosGarant Then

                    suspenderPrestamo()
                    Dim texto2 As String = oIcForm.individualName & " ya tiene el máximo de Préstamos activos que se pueden otorgar" &
                                  ".  Para otorgarlo debe retirar o saldar los pendientes, o puede cambiar la opción para aumentar la cantidad de Préstamos máximos."
                    MsgBox(texto2, MsgBoxStyle.Critical)
                    Throw New Exception(texto2)
                End If

                ' The borrower cannot be their own guarantor; this check throws without suspending
                ' the loan.
                If PTent.aContract.PrestamoRow.ClienteID = oIcForm.curClienteRow.ClienteID Then
                    Throw New Exception("El " & curConf.curConsumidor &
                                " y el garante no pueden ser la misma persona.  Debe elegir otro cliente para ser co-deudor.  Evite añadir número de solicitud para el co-deudor si desea hacer un Préstamo con un solo cliente.")
                End If
                ' A request number is set only when the request has no guarantor yet.
                ' autoSolicitud is reset to False before being passed, so the stored parameter
                ' decides whether a number is generated and formatted or "NA" is used.
                If PTent.aContract.SolicitudRow.IsSolicitudGaranteNull() Then
                    autoSolicitud = False
                    autoSolicitud = PTent.oLoans.downloadParametro(Parametros.CreacionAutomaticaNumeroDeSolicitud,
                                                                   autoSolicitud)
                    If autoSolicitud Then
                        autoSolicitudNumber = PTent.oLoans.processIndex(33060, PTent.oConfig.curEmpleadoID, 1, 2)
                        PTent.aContract.GaranteSolicitud = Format(autoSolicitudNumber, curConf.autoSolicitudFormat)
                    Else
                        PTent.aContract.GaranteSolicitud = "NA"
                    End If
                End If
                garantiaListGarante.Items.Clear()

                PTent.aContract.curGaranteRow =
                    oIcForm.curClienteRow
                ' Looks up the guarantor's primary ID. If there is none and the guarantor has
                ' exactly one ID card, that card's Estado is set to 0 and saved; otherwise the
                ' user is told and the ID card form opens modally.
                Dim garanteFicha As String = PTent.oLoans.spIDCardsTA.spIDCardPrimaria(PTent.aContract.GaranteRow.ClienteID,
                                                                                       Entidades.Cliente, 0)

                If garanteFicha = Nothing Then
                    If PTent.oLoans.spIDCardsTA.spIDCardsEntidadIDCount(PTent.aContract.GaranteRow.ClienteID, 1) = 1 Then
                        PTent.oLoans.spIDCardRow =
                            PTent.oLoans.spIDCardsTA.spIDCardsEntidad(PTent.aContract.GaranteRow.ClienteID, 1)(0)
                        PTent.oLoans.spIDCardRow.Estado = 0
                        PTent.oLoans.spIDCardsTA.Update(PTent.oLoans.spIDCardRow)
                    Else
                        Debug.debugg.handleMessage(
                            PTent.aContract.GaranteRow.Nombres & " " & PTent.aContract.GaranteRow.Apellidos &
                            " no tiene identificación principal.  Revise sus identificaciones para agregar o modificar " &
                            "una identificación y cambiarle el estado a ""Principal"" luego de exponer el menú con el botón derecho sobre la identificación correspondiente.")
                        Dim identificaciones As Form = New CoreBase.frmIDCards(PTent,
                                                                               PTent.aContract.GaranteRow.ClienteID,
                                                                               PTent.oConfig.curEmpleadoID,
                                                                               Entidades.Cliente,
                                                                               PTent.aContract.GaranteRow.Nombres & " " &
                                                                               PTent.aContract.GaranteRow.Apellidos)
                        identificaciones.Owner = PTent
                        identificaciones.ShowDialog()
                    End If
                End If
                ' The lookup is repeated, because the steps above may have changed the guarantor's
                ' ID cards.
                garanteFicha =
                    PTent.oLoans.spIDCardsTA.spIDCardPrimaria(PTent.aContract.GaranteRow.ClienteID, Entidades.Cliente, 0)

                If garanteFicha = Nothing Then

                    Dim reply As MsgBoxResult = MsgBox(
                        "Una identificación principal no se ha elegido. No le recomendamos que siga con la gestión del Préstamo, muy especialmetne si piensa automatizar un Préstamo de Préstamos.  Puede cambiar cualquier identificación del cliente  en la ventana de manejar identificaciones con sólo cambiarle el estado en el menú de acceso.  Si desea continuar con la gestión del Préstamo sin identificación principal elija Sí, de lo contrario elija No.",
                        MsgBoxStyle.YesNo, "Identificación Principal")

                    ' Choosing Yes keeps the loan going but only relabels the client boxes;
                    ' isGaranteSelected stays unset and no collateral is listed. Choosing No
                    ' suspends the loan and throws.
                    If reply = MsgBoxResult.Yes Then

                        GarantiaClienteBox.Text = "Garantías de: " & PTent.aContract.ClienteRow.Nombres & " " &
                                                  PTent.aContract.ClienteRow.Apellidos
                        prestamoBox.Text = curConf.curConsumidor & ": " & PTent.aContract.ClienteRow.Nombres & " " &
                                           PTent.aContract.ClienteRow.Apellidos
                    Else
                        suspenderPrestamo()
                        Throw New Exception(
                            "La operación ha sido cancelada por falta de identificación Principal para " &
                            PTent.aContract.GaranteRow.Nombres & " " & PTent.aContract.GaranteRow.Apellidos)
                    End If
                Else
                    ' Only with a primary ID is the guarantor marked as selected and its
                    ' collateral loaded into garantiaListGarante.
                    GarantiaGaranteBox.Text = "Bienes en garantía de: " & PTent.aContract.GaranteRow.Nombres & " " &
                                              PTent.aContract.GaranteRow.Apellidos & " ID Principal: " & garanteFicha
                    isGaranteSelected = True
                    fillGarantia(PTent.aContract.GaranteRow.ClienteID, garantiaListGarante, True, True)
                End If
            End If
            End Using
        Catch ex As Exception
            ' The error is logged, shown only if the configuration enables messages, and rethrown
            ' to the caller.
            Debug.debugg.debugLog(ex, curConf.displayMessages, Nothing)
            Throw ex
        End Try
    End Sub
#End Region

End Class
