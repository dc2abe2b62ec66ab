Imports coreTypes

Partial Public Class frmPresTent
    ''' <summary>Shows the product, the company and the signed-in user in the title bar; returns that title.</summary>
    Public Function topTitle() As String
        ' The title reads "product - company - user", and the same string is returned to callers.
        Me.Text = Application.ProductName & " - " & nombreEmpresa & " - " & oConfig.curUsuario
        Return Me.Text
    End Function

    ''' <summary>
    ''' Enables what desAutorizar turns off, each group only when the signed-in role is authorized
    ''' for its function (oLoans.estaAutorizado). Runs on its own thread after the window is shown.
    ''' </summary>
    Public Sub ImplementarAutorizaciones()
        Try
            ' The role is read once, so every check below uses the same role even if oConfig
            ' changes meanwhile.
            Dim cargo As RecursoRol = oConfig.curEmpleadoCargo
            ' Each group below is enabled or disabled by one call to this check for its function.
            Dim puede = Function(funcion As Funciones) oLoans.estaAutorizado(funcion, cargo)
            Dim ml As LoanControl = ManageLoan
            Dim ini As CoreBase.InicioControl = oInicioControl

            ' Company setup, currencies, web, imports, credit lines and the matching buttons on
            ' the loan screen and home panel all follow the single systemOptions right.
            habilitar(puede(Funciones.systemOptions), EmpresaDatosToolStripMenuItem, OficinasToolStripMenuItem, AutorizacionesToolStripMenuItem,
                      OpcionesToolStripMenuItem, DocumentosToolStripMenuItem, RecibosToolStripMenuItem, EncargadosToolStripMenuItem,
                      MantenimientosToolStripMenuItem, AlertasSMSToolStripMenuItem, TipoDeCostosToolStripMenuItem, CajasToolStripMenuItem,
                      RespaldarDatosToolStripMenuItem, RestaurarDatosToolStripMenuItem, ModoDeGestiónToolStripMenuItem, FormatosDeIDsToolStripMenuItem,
                      DiasFeriadosToolStripMenuItem, ComprobantesFiscalesToolStripMenuItem, ImportarDatosMenuItem, DatosToolStripMenuItem,
                      MonedasToolStripMenuItem, CambiosDeMonedasToolStripMenuItem, CrearWebToolStripMenuItem, BorrarWebToolStripMenuItem,
                      CargarSolicitudesToolStripMenuItem, ManejarCréditosToolStripMenuItem, ml.tipoDePrestamosBtn, ml.cmdTipoDeMoneda,
                      ini.lblModelosdeContratos, ini.btnModelosdeContratos, ini.lblModelosdeRecibos, ini.btnModelosdeRecibos,
                      ini.lblTipoDeCargos, ini.btnTipoDeCargos, ini.lblModosdeGestión, ini.btnModosdeGestión, ini.lblOpciones, ini.btnOpciones,
                      ini.lblInventario, ini.btnInventario, ini.lblCompraMonedas, ini.btnCompraMonedas, ini.lblCuentasAportes, ini.btnCuentasAportes,
                      ini.lblSeguimientosPorWhatsApp, ini.btnSeguimientosPorWhatsApp)
            ' These fields are handed to frmMonedaCambios when Monedas is opened, so they take
            ' effect at the next opening. The four editing rights follow systemOptions, while rate
            ' editing and voucher cancelling have their own functions.
            editarTipoDeMonedas = puede(Funciones.systemOptions)
            agregarTipoDeMonedas = editarTipoDeMonedas
            cambiarEstadoTipoDeMonedas = editarTipoDeMonedas
            revisarCambios = editarTipoDeMonedas
            editarTasa = puede(Funciones.tasasDeGanancia)
            anularComprobante = puede(Funciones.INSERCION_NUMERO_DE_FACTURA)

            habilitar(puede(Funciones.activatingProgram), OtrosPlanesToolStripMenuItem, PlanCorrienteToolStripMenuItem, ActivarToolStripMenuItem,
                      RegistrarPresTentToolStripMenuItem)

            ' Passing oRecursosControl itself disables the whole panel when the right is missing,
            ' beside its individual menu items.
            habilitar(puede(Funciones.AgregarRecurso), AgregarUsuarioToolStripMenuItem, oRecursosControl, oRecursosControl.EncargadoToolStripMenuItem,
                      oRecursosControl.CargoToolStripMenuItem, oRecursosControl.EstadoToolStripMenuItem, oRecursosControl.AutorizacionesToolStripMenuItem,
                      oRecursosControl.OficinaToolStripMenuItem, ini.lblRecursosHumanos, ini.btnRecursosHumanos)
            habilitar(puede(Funciones.accesoControlEmpleados_empleadoDatosBorrar), BorrarUsuarioToolStripMenuItem)
            ' Client deletion follows the same right as deleting users, but is set as a flag on
            ' oClientes instead of a control state.
            oClientes.enableClienteDelete = puede(Funciones.accesoControlEmpleados_empleadoDatosBorrar)

            habilitar(puede(Funciones.COBROS), IngresarPagoToolStripMenuItem, ml.cmdCobros, ml.CobrarToolStripMenuItem,
                      ini.lblGestionarCobro, ini.btnGestionarCobro, ini.lblTiposDeCobros, ini.btnTiposDeCobros)
            habilitar(puede(Funciones.EditarOtrosIngresos), RegistrarOtrosIngresosToolStripMenuItem, ini.lblRegistrarIngresos, ini.btnRegistrarIngresos)

            ' Passing oContabilidadControl disables the whole accounting panel along with the
            ' Informes menu.
            habilitar(puede(Funciones.balance_corriente), InformesToolStripMenuItem, ml.BalanceCorrienteToolStripMenuItem, ml.SucursalCorrienteToolStripMenuItem,
                      ini.lblDesgloseDeCobros, ini.btnDesgloseDeCobros, ini.btnContabilidad, oContabilidadControl)
            habilitar(puede(Funciones.verBalanceMoratorioUno), ml.BalanceMoratorioToolStripMenuItem, ml.SucursalMoratorioCorrienteToolStripMenuItem)

            ' The PrestacioNes right is kept in a variable because it also drives visibility and
            ' two flags below.
            Dim gestiona As Boolean = puede(Funciones.PrestacioNes)
            habilitar(gestiona, PréstamoToolStripMenuItem, ManejarSolicitudesToolStripMenuItem, AgregarPréstamoToolStripMenuItem, EstadosToolStripMenuItem,
                      ReasignarRepToolStripMenuItem, ReasignarSuperiorToolStripMenuItem, ml.EditarPréstamoToolStripMenuItem, ml.lnkOpcionesMoratorias,
                      ml.lnkCostosDeTramites, ml.TramitarToolStripMenuItem, ml.FechasEnCuotasToolStripMenuItem, ml.AgregarCuotasToolStripMenuItem,
                      ml.ModificarPagosToolStripMenuItem, ml.CambiarFechaToolStripMenuItem, ml.ModificarMontoToolStripMenuItem,
                      ml.ReducirCapitalToolStripMenuItem, ml.CiclosDeInteresesToolStripMenuItem, ml.ReasignarSucursalToolStripMenuItem,
                      ml.CambiarTipoDePréstamoToolStripMenuItem, ml.ExcluirDíasFeriadosToolStripMenuItem, ml.AgregarSeguroToolStripMenuItem,
                      ml.SaltarFechaDeCuotaToolStripMenuItem, ml.ReasignarEncargadosToolStrip, ml.ReasignarToolStrip, ml.AsignarNotarioToolStrip,
                      ml.AsignarAbogadoComboBox, ml.AsignarAlguacilComboBox, ml.ActosToolStripMenuItem, ml.lnkActo, ml.NotifcacionesToolStripMenuItem,
                      ml.NotificacionesPorEmailToolStripMenuItem, ml.ContratoToolStripMenuItem, ml.AgregarChequeToolStripMenuItem,
                      ml.cbxSucursalesToolStrip, ml.cbxRepPrestamosToolStrip, ml.ApartarToolStripSplitButton, ml.ReapartarToolStripSplitButton,
                      ml.allContractsToolStripB, ml.TodoConToolStripB, ml.ToolStripSaldados, ml.ToolStripRenegociado, ml.EstadosSplitButton,
                      ml.GruoposPrestamosToolStripBox, ml.chkAutoLoad, ini.lnkGestionarPrestamo, ini.bntGestionarPrestamo, ini.lblSeguros, ini.btnSeguros,
                      ini.lblNuevoCliente, ini.btnNuevoCliente)
            ml.gestionarPrestamos = gestiona
            ' These four items are hidden, not just disabled, for roles that do not manage loans.
            ml.TramitarToolStripMenuItem.Visible = gestiona
            ml.EnGestionToolStripButton.Visible = gestiona
            ml.ApartarToolStripMenuItem.Visible = gestiona
            ' The window's loan-info flag follows the same right.
            verInfoDePrestamo = gestiona

            habilitar(puede(Funciones.confirmarPrestamo), ml.AprobarToolStripMenuItem, ml.DesembolsarToolStripMenuItem, ml.RevisarToolStripMenuItem,
                      ml.DeclinarToolStripMenuItem, ml.AprobarYDesembolsarToolStripMenuItem)
            habilitar(puede(Funciones.reestructurar), ml.RevolverToolStripMenuItem, ml.RefinanciarToolStripMenuItem, ml.RenegociarToolStripMenuItem,
                      ml.RefinanciarManualmenteToolStripMenuItem, ml.RenegociarManualmenteToolStripMenuItem, ml.CerrarPorDaciónEnPagoToolStripMenuItem,
                      ml.CambiarASaldadoToolStripMenuItem, ml.AnularToolStripMenuItem, ml.CancelarToolStripMenuItem, ml.ReactivarToolStripMenuItem,
                      ml.RetirarComoPerdidoToolStripMenuItem, ml.RetirarPerdiendoToolStripMenuItem, ml.RetirarPorBancaRotaToolStripMenuItem,
                      ini.lblRefinanciarPrestamo, ini.btnRefinanciarPrestamo)
            habilitar(puede(Funciones.PERDONAR_MORA_NORMALES), ml.EliminarMoraToolStripMenuItem, ml.ModificarMorasToolStripMenuItem,
                      ml.AgregarMorasToolStripMenuItem, ml.ManejarMorasToolStripMenuItem, ml.RecalcularMorasToolStripMenuItem, ml.EliminarCostoToolStripMenuItem,
                      ml.DesactivarGastoToolStripMenuItem, ml.EliminarPagoToolStripMenuItem, ml.AnularCuotaDeSeguroToolStripMenuItem,
                      ml.ReacreditarCuotaToolStripMenuItem, ml.EliminarSegurosActivosToolStripMenuItem, ini.lblAdministrarMoras, ini.btnAdministrarMoras)
            ' reportarDataCredito is passed as an element, so it must be a Control or a
            ' ToolStripItem like the rest.
            habilitar(puede(Funciones.LegalCobros), reportarDataCredito, ml.CostoLegalToolStripMenuItem)
            ' Without the search right, the whole clients control is disabled.
            habilitar(puede(Funciones.BuscarPrestamos), oClientes)
        Catch ex As Exception
            ' An exception stops the remaining groups, which keep whatever state they had before.
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>Names the tax columns and the tax box of the loan screen after the company's tax (IVA, ITBIS…).</summary>
    Public Sub impuestoLabels()
        Try
            ' "IVA" is used when the parameter has no stored value.
            Dim titulo As String = oLoans.downloadParametro(Parametros.tituloImpuesto, "IVA")
            ManageLoan.listCuotaImpuesto.Text = titulo
            ManageLoan.listCuotaNuevaImpuesto.Text = titulo
            ManageLoan.chkIVA.Text = titulo
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the maker's update service (curConf.servidorDeServicios) for the newest patch number.
    ''' A newer patch is downloaded by actualizarConParche when asked from the menu or accepted;
    ''' asked from the menu, an up-to-date program says so.
    ''' </summary>
    Public Sub checkActualizaciones()
        Try
            Dim versionActual As Short = CShort(Application.ProductVersion.Replace(".", ""))
            ' The server's answer is trimmed and converted the same way; a non-numeric answer also
            ' ends in the Catch.
            Dim ultima As Short = CShort(New Net.WebClient().DownloadString(curConf.servidorDeServicios & "actualizaciones/version").Trim)
            ' Example: a server answer of 1235 against 1234 offers the patch, while 1234 counts as
            ' up to date.
            If ultima > versionActual Then
                ' A manual check skips the question, because OrElse shows the message box only on
                ' automatic checks.
                If actualizacionManual OrElse MsgBox("Existe una nueva versión de " & curConf.curPresTentType.ToString & ".  ¿Desea actualizar ahora?", MsgBoxStyle.YesNo, "Actualización") = MsgBoxResult.Yes Then
                    actualizarConParche(ultima)
                End If
            ElseIf actualizacionManual Then
                debugg.handleMessage(curConf.curPresTentType.ToString & " tiene la versión más reciente.")
            End If
        Catch ex As Exception
            ' The display flag follows actualizacionManual, so failures of automatic checks are
            ' only logged.
            debugLog(ex, actualizacionManual)
        End Try
    End Sub

    ''' <summary>
    ''' Menu items are not Controls, so anything that is not a Control is cast to ToolStripItem. Any
    ''' other type throws InvalidCastException, and Nothing passes the cast but fails on .Enabled.
    ''' </summary>
    Private Shared Sub habilitar(ByVal autorizado As Boolean, ByVal ParamArray elementos() As Object)
        For Each elemento As Object In elementos
            If TypeOf elemento Is Control Then
                DirectCast(elemento, Control).Enabled = autorizado
            Else
                DirectCast(elemento, ToolStripItem).Enabled = autorizado
            End If
        Next
    End Sub
End Class
