' Sets up the main window after login and can later strip it of privileged actions. The
' constructor takes the configuration and the login form, reuses the login form's database object
' and splash screen, builds the loan document layer and the plan control, and then gives this
' form, the shared loan objects and the configuration to each embedded control. The login splash
' progress bar moves forward as each stage finishes, and timestamped progress messages are raised
' only on a development machine. The Finally block runs even when setup throws, so the
' splash-closing timer always starts. desAutorizar sets a long list of menus, toolbar items,
' start-page controls and permission flags on this form and its child controls to disabled, hidden
' or False.
Imports coreTech.dataManager
Imports CoreDB.PlanControl
Imports loanBase
Imports ProBase.loanDocuments
Imports Debug.debugg
Imports Config.modConfig
Imports CoreDB.coreData
Imports coreTypes.Misceláneos

Imports PresTion

Imports Respaldos.PresTentData

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' This instance is not used in the constructor; progress is shown on the login form's splash
    ''' (oLogin.nextSplash) instead.
    ''' </summary>
    Private nextSplash As SplashScreen = New SplashScreen()

    ''' <summary>
    ''' The constructor creates it from the database's coreData copy and the configuration's items
    ''' array. It is Nothing until then, so its events cannot fire before construction reaches that
    ''' step.
    ''' </summary>
    Public WithEvents oPlanControl As CoreDB.PlanControl = Nothing

    ''' <summary>
    ''' The constructor assigns the login form's database object here, so both forms share one
    ''' instance rather than opening a second one.
    ''' </summary>
    Private WithEvents oDataBase As CoreDB.DataBase = Nothing

    Public oSaldos As DataSet = Nothing

#End Region

#Region "Starters"
    ''' <summary>
    ''' Set True only after every child control has its references, just before switchStatus and
    ''' displayToolBars run. If an exception aborts the constructor earlier, it stays False.
    ''' </summary>
    Private progLoaded As Boolean = False
    Private paraGerente As Boolean = False

    Friend creatingInforme As Boolean = False
    Private managingNotifications As Boolean = False
    ''' <summary>
    ''' Starts True, unlike the other state flags in this region, which all start False.
    ''' </summary>
    Private GuardarNotificacion As Boolean = True

    Friend operationsRead As Boolean = False
    Private cobrandoReporte As Boolean = False

    Private directorLoaded As Boolean = False
    Private enListaDePrestamos As Boolean = False

    ''' <summary>
    ''' Needs frmLogingIn to already have its splash screen, its oDataBase and its loading timer,
    ''' because all three are used without null checks. Any exception is logged and construction
    ''' goes on to the Finally block, so the form can open only partly wired.
    ''' </summary>
    Public Sub New(ByRef inconfig As Config.curConf, ByRef frmLogingIn As frmLogin)

        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Enabled before any step that can throw, so the messages timer is on even when later
            ' setup fails.
            tmrMessages.Enabled = True

            ' Add any initialization after the InitializeComponent() call.
            tabFrame.SelectedIndex = 6

            ' Across the constructor the bar moves through 50, 55, 60, 65, 70, 75, 80, 95 and 100.
            frmLogingIn.nextSplash.loadProgressBar.Value = 50
            ' Both references must be stored here, because every later step reads oConfig or
            ' oLogin.
            oConfig = inconfig
            oLogin = frmLogingIn
            oLogin.nextSplash.loadProgressBar.Value = 55
            If curConf.developingMachine Then
                ' The development flag is passed for both trailing arguments, so these messages
                ' depend only on that one setting.
                handleMessage("Progress 55 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If

            ' In Visual Basic, comparing a String with <> Nothing treats Nothing as an empty
            ' string. An empty repLogoName therefore also skips copying the logo.
            If repLogoName <> Nothing Then
                logoPictureBox.Image = oLogin.nextSplash.logoPictureBox.Image
            End If
            ' Keeps the current font family and changes only the size, taking it from the
            ' configured window size.
            Me.Font = New Font(Me.Font.FontFamily, curConf.presTentWindowsSize)
            ' Turns off TopMost on the login form so that this form, which sets its own TopMost in
            ' the Finally block, can come to the front.
            oLogin.TopMost = False
            oDataBase = oLogin.oDataBase
            ' The loan layer is given this form, so it must be created before the child controls
            ' below receive its loans, loanBaseCopy and downloadParametro.
            oLoans = New ProBase.loanDocuments(Me)
            oLogin.nextSplash.loadProgressBar.Value = 60
            If curConf.developingMachine Then
                handleMessage("Progress 60 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If
            ' Depends on oDataBase being assigned two statements earlier; moving this line above
            ' that assignment would dereference Nothing.
            oPlanControl = New CoreDB.PlanControl(oDataBase.coreDataCopy, oConfig.itemsArray)
            If curConf.developingMachine Then
                handleMessage("Progress 65 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If
            ' The employee's office must be resolved before the next line, which looks up the
            ' country by that office ID. If retrieveEmpleadoRow returns Nothing, the exception
            ' skips all remaining setup.
            oConfig.curEmpleadoOficinaID = oLoans.retrieveEmpleadoRow(oConfig.curEmpleadoID).OficinaID
            oConfig.curSucursalPais = oLoans.retrieveDireccionPais(oConfig.curEmpleadoOficinaID, 7, 2)
            oLogin.nextSplash.loadProgressBar.Value = 65
            ' ManageLoan gets this form and the configuration before its Cartera and auto-load
            ' checkbox are set further down.
            ManageLoan.setReferences(Me, oConfig)
            oInicioControl.pTent = Me
            oInicioControl.oLoans = oLoans.oLoans

            oInicioControl.oConfig = oConfig

            oLogin.nextSplash.loadProgressBar.Value = 70
            If curConf.developingMachine Then
                handleMessage("Progress 70 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If
            ' The clients control gets loanBaseCopy, while the start, insurance, resources and
            ' accounting controls all share oLoans.oLoans.
            oClientes.oLoans = oLoans.loanBaseCopy
            oClientes.PTent = Me
            ' The client tab inside the control and the outer TabClientes page both take their
            ' text from curConsumidor.
            oClientes.TabCliente.Text = curConf.curConsumidor
            oLogin.nextSplash.loadProgressBar.Value = 75
            If curConf.developingMachine Then
                handleMessage("Progress 75 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If
            TabClientes.Text = curConf.curConsumidor

            oSeguros.oLoansSeguros = oLoans.oLoans
            oSeguros.oPTent = Me

            oLogin.nextSplash.loadProgressBar.Value = 80
            If curConf.developingMachine Then
                handleMessage("Progress 80 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If


            oRecursosControl.PTent = Me

            oRecursosControl.oLoans = oLoans.oLoans
            ' The portfolio is built on the same shared loan object that the other controls use.
            ManageLoan.oCartera = New Cartera(oLoans.oLoans)
            ManageLoan.chkAutoLoad.Checked = curConf.autoCargarPrestamos

            ' Both controls start disabled here. desAutorizar disables them again.
            oClientes.Enabled = False
            oRecursosControl.Enabled = False


            oContabilidadControl.pTent = Me
            oContabilidadControl.oLoans = oLoans.oLoans
            oContabilidadControl.curEmpleadoID = oConfig.curEmpleadoID
            progLoaded = True
            ' Runs after progLoaded is True, so anything in switchStatus or displayToolBars that
            ' checks that flag sees the form as loaded.
            switchStatus(False)
            displayToolBars()


            oLogin.nextSplash.loadProgressBar.Value = 95
            If curConf.developingMachine Then
                handleMessage("Progress 95 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
            End If
            isRetirandoUsuario = False

            ' Stops the login form's loading timer now that setup has reached this point.
            oLogin.tmrLoading.Enabled = False

            ' The current value of autoInfoResumida is passed as the second argument, the same
            ' position that takes a literal text for the company name below. This call goes
            ' through oDataBase, and the company-name call goes through oLoans.
            autoInfoResumida = oDataBase.downloadParametro(Parametros.enviarInfoResumidaAlCrearPrestamo, autoInfoResumida)


            nombreEmpresa = oLoans.downloadParametro(Parametros.NombreDeEmpresa, "Nombre de Empresa")


            oLogin.nextSplash.loadProgressBar.Value = 100

            ' Runs after nombreEmpresa has been loaded.
            topTitle()

            ' Flags the accounting control as loaded only at the end, after its pTent, oLoans and
            ' employee ID were set earlier in the constructor.
            oContabilidadControl.programLoaded = True
            oInicioControl.tmrArrowAlert.Enabled = True
            logoPictureBox.Image = oLogin.nextSplash.logoPictureBox.Image

        Catch ex As Exception
            ' True is passed here, whereas copyPresTent passes the configured displayMessages
            ' setting.
            debugLog(ex, True)
        Finally
            ' Runs even after a failure, so the splash-closing timer starts and this form is put
            ' on top and focused either way.
            tmrCloseSplash.Enabled = True
            Me.TopMost = True



            Me.Focus()

        End Try


    End Sub

    ''' <summary>
    ''' Gives ManageLoan a reference back to this form. Errors are logged, and are shown only when
    ''' displayMessages is on.
    ''' </summary>
    Friend Sub copyPresTent()
        Try
            ManageLoan.PTent = Me
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try

    End Sub
#End Region

#Region "Validating Master Pass"
    ''' <summary>
    ''' Every statement only sets Enabled or Visible to False or clears a flag, and nothing here
    ''' turns anything back on. The Catch is empty, so an exception partway through stops the
    ''' remaining assignments without any log.
    ''' </summary>
    Private Sub desAutorizar()

        Try
            EmpresaDatosToolStripMenuItem.Enabled = False
            OficinasToolStripMenuItem.Enabled = False
            AutorizacionesToolStripMenuItem.Enabled = False
            OpcionesToolStripMenuItem.Enabled = False
            DocumentosToolStripMenuItem.Enabled = False
            RecibosToolStripMenuItem.Enabled = False
            EncargadosToolStripMenuItem.Enabled = False
            MantenimientosToolStripMenuItem.Enabled = False
            AlertasSMSToolStripMenuItem.Enabled = False
            TipoDeCostosToolStripMenuItem.Enabled = False
            CajasToolStripMenuItem.Enabled = False
            RegistrarOtrosIngresosToolStripMenuItem.Enabled = False
            RespaldarDatosToolStripMenuItem.Enabled = False
            RestaurarDatosToolStripMenuItem.Enabled = False
            IngresarPagoToolStripMenuItem.Enabled = False
            ModoDeGestiónToolStripMenuItem.Enabled = False
            FormatosDeIDsToolStripMenuItem.Enabled = False
            DiasFeriadosToolStripMenuItem.Enabled = False
            ' Reaches directly into ManageLoan's menu items, so those members must stay accessible
            ' from this form.
            ManageLoan.SaltarFechaDeCuotaToolStripMenuItem.Enabled = False
            ComprobantesFiscalesToolStripMenuItem.Enabled = False
            ImportarDatosMenuItem.Enabled = False
            InformesToolStripMenuItem.Enabled = False
            DatosToolStripMenuItem.Enabled = False
            ManageLoan.lnkActo.Enabled = False
            ManageLoan.EliminarSegurosActivosToolStripMenuItem.Enabled = False
            ManejarCréditosToolStripMenuItem.Enabled = False
            ManageLoan.EliminarCostoToolStripMenuItem.Enabled = False

            ManageLoan.DesactivarGastoToolStripMenuItem.Enabled = False
            ManageLoan.EliminarPagoToolStripMenuItem.Enabled = False
            ManageLoan.AnularCuotaDeSeguroToolStripMenuItem.Enabled = False
            ManageLoan.RevolverToolStripMenuItem.Enabled = False
            ManageLoan.ReacreditarCuotaToolStripMenuItem.Enabled = False
            MonedasToolStripMenuItem.Enabled = False
            ManageLoan.EliminarMoraToolStripMenuItem.Enabled = False
            ManageLoan.ModificarMontoToolStripMenuItem.Enabled = False
            ManageLoan.ReducirCapitalToolStripMenuItem.Enabled = False
            ManageLoan.CambiarFechaToolStripMenuItem.Enabled = False

            ManageLoan.CambiarASaldadoToolStripMenuItem.Enabled = False
            ManageLoan.RefinanciarManualmenteToolStripMenuItem.Enabled = False
            ManageLoan.RenegociarManualmenteToolStripMenuItem.Enabled = False
            ManageLoan.CerrarPorDaciónEnPagoToolStripMenuItem.Enabled = False
            ManageLoan.CiclosDeInteresesToolStripMenuItem.Enabled = False
            ManageLoan.ReasignarSucursalToolStripMenuItem.Enabled = False
            ManageLoan.CambiarTipoDePréstamoToolStripMenuItem.Enabled = False
            ManageLoan.ExcluirDíasFeriadosToolStripMenuItem.Enabled = False
            ManageLoan.AgregarSeguroToolStripMenuItem.Enabled = False


            PréstamoToolStripMenuItem.Enabled = False
            ManejarSolicitudesToolStripMenuItem.Enabled = False
            reportarDataCredito.Enabled = False
            ReasignarRepToolStripMenuItem.Enabled = False
            ReasignarSuperiorToolStripMenuItem.Enabled = False
            AgregarPréstamoToolStripMenuItem.Enabled = False
            EstadosToolStripMenuItem.Enabled = False
            AgregarUsuarioToolStripMenuItem.Enabled = False
            BorrarUsuarioToolStripMenuItem.Enabled = False


            oClientes.Enabled = False
            oClientes.enableClienteDelete = False
            CrearWebToolStripMenuItem.Enabled = False
            BorrarWebToolStripMenuItem.Enabled = False
            CargarSolicitudesToolStripMenuItem.Enabled = False
            OtrosPlanesToolStripMenuItem.Enabled = False
            PlanCorrienteToolStripMenuItem.Enabled = False
            ActivarToolStripMenuItem.Enabled = False
            RegistrarPresTentToolStripMenuItem.Enabled = False
            ManageLoan.cmdCobros.Enabled = False
            ManageLoan.CobrarToolStripMenuItem.Enabled = False

            ' Clears ManageLoan's gestionarPrestamos flag as well as its controls.
            ManageLoan.gestionarPrestamos = False
            ManageLoan.lnkOpcionesMoratorias.Enabled = False
            ManageLoan.lnkCostosDeTramites.Enabled = False

            ' The processing menu item and the in-process button are hidden, not just disabled, so
            ' they leave the menus completely.
            ManageLoan.TramitarToolStripMenuItem.Visible = False
            ManageLoan.EnGestionToolStripButton.Visible = False

            ManageLoan.TramitarToolStripMenuItem.Enabled = False
            ManageLoan.AprobarToolStripMenuItem.Enabled = False
            ManageLoan.DesembolsarToolStripMenuItem.Enabled = False
            ManageLoan.RevisarToolStripMenuItem.Enabled = False
            ManageLoan.DeclinarToolStripMenuItem.Enabled = False
            ManageLoan.AprobarYDesembolsarToolStripMenuItem.Enabled = False

            ManageLoan.EnGestionToolStripButton.Visible = False
            ManageLoan.RecalcularMorasToolStripMenuItem.Enabled = False


            ManageLoan.EditarPréstamoToolStripMenuItem.Enabled = False
            ManageLoan.RefinanciarToolStripMenuItem.Enabled = False
            ManageLoan.RenegociarToolStripMenuItem.Enabled = False

            ManageLoan.ModificarPagosToolStripMenuItem.Enabled = False
            ManageLoan.ModificarMorasToolStripMenuItem.Enabled = False
            ManageLoan.AgregarCuotasToolStripMenuItem.Enabled = False
            ManageLoan.AgregarMorasToolStripMenuItem.Enabled = False
            ManageLoan.ManejarMorasToolStripMenuItem.Enabled = False
            ManageLoan.FechasEnCuotasToolStripMenuItem.Enabled = False
            ManageLoan.AnularToolStripMenuItem.Enabled = False
            ManageLoan.CancelarToolStripMenuItem.Enabled = False
            ManageLoan.ReactivarToolStripMenuItem.Enabled = False
            ManageLoan.RetirarComoPerdidoToolStripMenuItem.Enabled = False
            ManageLoan.RetirarPerdiendoToolStripMenuItem.Enabled = False
            ManageLoan.RetirarPorBancaRotaToolStripMenuItem.Enabled = False
            ManageLoan.ReasignarRepToolStripMenuItem1.Enabled = False

            ManageLoan.ReasignarEncargadosToolStrip.Enabled = False
            ManageLoan.ReasignarToolStrip.Enabled = False
            ManageLoan.AsignarNotarioToolStrip.Enabled = False
            ' The lawyer and bailiff combo boxes are disabled along with the reassignment
            ' toolstrips.
            ManageLoan.AsignarAbogadoComboBox.Enabled = False
            ManageLoan.AsignarAlguacilComboBox.Enabled = False


            ManageLoan.BalanceCorrienteToolStripMenuItem.Enabled = False
            ManageLoan.BalanceMoratorioToolStripMenuItem.Enabled = False
            ManageLoan.SucursalCorrienteToolStripMenuItem.Enabled = False
            ManageLoan.SucursalMoratorioCorrienteToolStripMenuItem.Enabled = False
            ManageLoan.ActosToolStripMenuItem.Enabled = False
            ManageLoan.NotifcacionesToolStripMenuItem.Enabled = False
            ManageLoan.NotificacionesPorEmailToolStripMenuItem.Enabled = False
            ManageLoan.ContratoToolStripMenuItem.Enabled = False
            ManageLoan.AgregarChequeToolStripMenuItem.Enabled = False
            ManageLoan.CostoLegalToolStripMenuItem.Enabled = False

            ' The whole resources control is disabled, and its individual menu items are also
            ' disabled, so they stay off if the control is enabled again.
            oRecursosControl.Enabled = False
            oRecursosControl.EncargadoToolStripMenuItem.Enabled = False
            oRecursosControl.CargoToolStripMenuItem.Enabled = False
            oRecursosControl.EstadoToolStripMenuItem.Enabled = False
            oRecursosControl.AutorizacionesToolStripMenuItem.Enabled = False
            oRecursosControl.OficinaToolStripMenuItem.Enabled = False

            ManageLoan.cbxSucursalesToolStrip.Enabled = False
            ManageLoan.cbxRepPrestamosToolStrip.Enabled = False
            ManageLoan.ApartarToolStripSplitButton.Enabled = False
            ManageLoan.ReapartarToolStripSplitButton.Enabled = False
            ManageLoan.cmdTipoDeMoneda.Enabled = False
            ManageLoan.allContractsToolStripB.Enabled = False
            ManageLoan.TodoConToolStripB.Enabled = False
            ManageLoan.ToolStripSaldados.Enabled = False
            ManageLoan.ToolStripRenegociado.Enabled = False
            ManageLoan.EstadosSplitButton.Enabled = False

            ' Hidden rather than disabled, unlike the Apartar split button above it.
            ManageLoan.ApartarToolStripMenuItem.Visible = False
            ManageLoan.GruoposPrestamosToolStripBox.Enabled = False
            ManageLoan.tipoDePrestamosBtn.Enabled = False
            ' Disabling and unchecking this box overrides the value the constructor took from
            ' autoCargarPrestamos.
            ManageLoan.chkAutoLoad.Enabled = False
            ManageLoan.chkAutoLoad.Checked = False
            CambiosDeMonedasToolStripMenuItem.Enabled = False

            ' On the start page, each action's label and its button are disabled as a pair.
            oInicioControl.btnContabilidad.Enabled = False
            oContabilidadControl.Enabled = False
            oInicioControl.lnkGestionarPrestamo.Enabled = False
            oInicioControl.bntGestionarPrestamo.Enabled = False
            oInicioControl.lblRecursosHumanos.Enabled = False
            oInicioControl.btnRecursosHumanos.Enabled = False
            oInicioControl.lblRefinanciarPrestamo.Enabled = False
            oInicioControl.btnRefinanciarPrestamo.Enabled = False
            oInicioControl.lblSeguros.Enabled = False
            oInicioControl.btnSeguros.Enabled = False
            oInicioControl.lblGestionarCobro.Enabled = False
            oInicioControl.btnGestionarCobro.Enabled = False
            oInicioControl.lblTiposDeCobros.Enabled = False
            oInicioControl.btnTiposDeCobros.Enabled = False
            oInicioControl.lblAdministrarMoras.Enabled = False
            oInicioControl.btnAdministrarMoras.Enabled = False
            oInicioControl.lblNuevoCliente.Enabled = False
            oInicioControl.btnNuevoCliente.Enabled = False
            oInicioControl.lblModelosdeContratos.Enabled = False
            oInicioControl.btnModelosdeContratos.Enabled = False
            oInicioControl.lblModelosdeRecibos.Enabled = False
            oInicioControl.btnModelosdeRecibos.Enabled = False
            oInicioControl.lblTipoDeCargos.Enabled = False
            oInicioControl.btnTipoDeCargos.Enabled = False
            oInicioControl.lblModosdeGestión.Enabled = False
            oInicioControl.btnModosdeGestión.Enabled = False
            oInicioControl.lblDesgloseDeCobros.Enabled = False
            oInicioControl.btnDesgloseDeCobros.Enabled = False
            oInicioControl.lblSeguimientosPorWhatsApp.Enabled = False
            oInicioControl.btnSeguimientosPorWhatsApp.Enabled = False
            oInicioControl.lblInventario.Enabled = False
            oInicioControl.btnInventario.Enabled = False
            oInicioControl.lblOpciones.Enabled = False
            oInicioControl.btnOpciones.Enabled = False
            oInicioControl.lblRegistrarIngresos.Enabled = False
            oInicioControl.btnRegistrarIngresos.Enabled = False
            oInicioControl.lblCompraMonedas.Enabled = False
            oInicioControl.btnCompraMonedas.Enabled = False
            oInicioControl.lblCuentasAportes.Enabled = False

            oInicioControl.btnCuentasAportes.Enabled = False
            ' Clears the currency, rate, voucher and loan-info permission flags together with the
            ' controls.
            editarTipoDeMonedas = False
            agregarTipoDeMonedas = False
            cambiarEstadoTipoDeMonedas = False
            revisarCambios = False
            editarTasa = False
            anularComprobante = False
            verInfoDePrestamo = False

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
