' Main form code that finishes startup once the window is shown and drives license activation. The
' Shown handler adjusts menus and stops the program when the configured product type is not
' allowed. It then closes the splash and login, raises checkSoporte so revisarSoporte validates
' license and support, and starts background threads for taxes and updates. The activation
' routines show a frmActivar dialog, call an activation method on oDataBase, and in Finally point
' oDataBase back at oLogin.oDataBase.oData. regMessage, bound to oDataBase's event, shows the
' result and reloads the configuration on success.
Imports CoreDB
Imports CoreBase
Imports Config
Imports coreTypes
Imports System.Net.WebRequestMethods
Imports Documentos
Imports FluentFTP
Imports Debug

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every step sits inside the outer Try, so an exception skips all remaining steps and is only
    ''' logged through debugLog.
    ''' </summary>
    Private Sub frmPresTent_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Try
                If repName <> Nothing Then
                    OtrosPlanesToolStripMenuItem.Visible = False
                    ServiciosToolStripMenuItem.Visible = False
                    AdquirirLicenciaGratisToolStripMenuItem.Visible = False
                    SerDistribuidorToolStripMenuItem.Visible = False
                    VideosDeEntrenamientosToolStripMenuItem.Visible = False
                    ManualDeUsoToolStripMenuItem.Visible = False

                End If
                ' The caption uses the enum name of the current product type, so renaming an enum
                ' member changes the visible text.
                RegistrarPresTentToolStripMenuItem.Text = "Registrar " & curConf.curPresTentType.ToString


                ' The backup list, the register item and tmrBackup below all follow the same
                ' InstallationSystem flag.
                RespaldosCreadosToolStripMenuItem.Enabled = curConf.InstallationSystem
            Catch ex As Exception

            End Try

            ' Falls back to "False" when the parameter has not been stored.
            cerosEnDecimales = oLoans.downloadParametro(Parametros.cerosEnDecimales, "False")

            picRemoteServer.Visible = Not oConfig.isCurDataBaseLocal

            Try
                ' Only these four product types may open this company. On a machine not flagged as
                ' a development machine, any other type gets an error message, and End then
                ' terminates the whole process.
                If Not (curConf.curPresTentType = presTentType.presForwardingSystem _
                  Or curConf.curPresTentType = presTentType.ContabilidadDeNegocio _
                  Or curConf.curPresTentType = presTentType.presBetaVersion _
                  Or curConf.curPresTentType = presTentType.talteNo) Then

                    If Not curConf.developingMachine Then
                        oLogin.nextSplash.Close()
                        TopLevel = True
                        Me.Focus()
                        TopLevel = False
                        MsgBox("El programa de " & curConf.curPresTentType.ToString & " no está autorizado a utilizar esta empresa.", vbCritical, "Credenciales")

                        End

                    End If
                End If
            Catch ex As Exception

            End Try

            oLogin.nextSplash.loadProgressBar.Value = 95
            If curConf.developingMachine Then Debug.debugg.handleMessage("Progress 95 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)

            ' IsBackground is not set on this thread, so it runs as a foreground thread and the
            ' process stays alive until ImplementarAutorizaciones returns.
            ImplementarAutorizacionesThread = New Threading.Thread(AddressOf ImplementarAutorizaciones)
            ImplementarAutorizacionesThread.Start()


            oLogin.nextSplash.loadProgressBar.Value = 99
            If curConf.developingMachine Then Debug.debugg.handleMessage("Progress 99 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)


            If curConf.developingMachine Then Debug.debugg.handleMessage("Progress 100 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)

            ' The login form is hidden, not closed, so it remains available; the activation
            ' routines later read oLogin.oDataBase.oData from it.
            oLogin.Hide()
            oLogin.nextSplash.Close()

            handleMessage(curConf.curPresTentType.ToString & " se ha cargado satisfactoriamente.")

            TopMost = False

            RegistrarPresTentToolStripMenuItem.Enabled = curConf.InstallationSystem

            ' The country match is a lowercase substring test on curPais. Names without
            ' "dominicana" get the "Facturas SAR" caption, and the recapitulation item shows only
            ' for names containing "rico".
            If Not oConfig.curPais.ToLower.Contains("dominicana") Then
                ComprobantesFiscalesToolStripMenuItem.Text = "Facturas SAR"
            End If

            RecapitulationOfContractsToolStripMenuItem.Visible = oConfig.curPais.ToLower.Contains("rico")


            ' Raising checkSoporte runs revisarSoporte synchronously on the UI thread before the
            ' tax and update threads start.
            RaiseEvent checkSoporte()


            impuestosThread = New Threading.Thread(AddressOf impuestoLabels)
            impuestosThread.IsBackground = True
            impuestosThread.Start()

            tmrBackup.Enabled = curConf.InstallationSystem

            ' The flag is cleared before checkActualizaciones starts, so that thread reads it as
            ' False.
            actualizacionManual = False
            actualizarThread = New Threading.Thread(AddressOf checkActualizaciones)
            actualizarThread.IsBackground = True
            actualizarThread.Start()

            Debug.debugg.handleMessage("Puede encontrar VIDEOS DE ENTRENAMIENTOS desde el menú Ayuda, Videos de Entrenamientos")

            ' Each custom document, contract and act caption on ManageLoan is read from its stored
            ' parameter. The current caption is passed as the default, so a missing parameter
            ' keeps the existing text. The reads are spaced by 50 ms sleeps on the UI thread.
            Dim timeSpan As Integer = 50

            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.DocumentoPersonalizadoToolStripMenuItem44.Text = oDataBase.downloadParametro(Parametros.DocumentoPersonalizado1, ManageLoan.DocumentoPersonalizadoToolStripMenuItem44.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.DocumentoPersonalizadoDosToolStripMenuItem44.Text = oDataBase.downloadParametro(Parametros.DocumentoPersonalizado2, ManageLoan.DocumentoPersonalizadoDosToolStripMenuItem44.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.DocumentoPersonalizadoTresToolStripMenuItem44.Text = oDataBase.downloadParametro(Parametros.DocumentoPersonalizado3, ManageLoan.DocumentoPersonalizadoTresToolStripMenuItem44.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ContratoPersonalizadoUnoToolStripMenuItem44.Text = oDataBase.downloadParametro(Parametros.ContratoPersonalizado1, ManageLoan.ContratoPersonalizadoUnoToolStripMenuItem44.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ContratoPersonalizadoDosToolStripMenuItem45.Text = oDataBase.downloadParametro(Parametros.ContratoPersonalizado2, ManageLoan.ContratoPersonalizadoDosToolStripMenuItem45.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.contratoPersonalizadoTresToolStripMenuItem46.Text = oDataBase.downloadParametro(Parametros.ContratoPersonalizado3, ManageLoan.contratoPersonalizadoTresToolStripMenuItem46.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ActoPersonalizadoUnoToolStripMenuItem44.Text = oDataBase.downloadParametro(Parametros.ActoPersonalizado1, ManageLoan.ActoPersonalizadoUnoToolStripMenuItem44.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ActoPersonalizadoDosToolStripMenuItem45.Text = oDataBase.downloadParametro(Parametros.ActoPersonalizado2, ManageLoan.ActoPersonalizadoDosToolStripMenuItem45.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ActoPersonalizadoTresToolStripMenuItem46.Text = oDataBase.downloadParametro(Parametros.ActoPersonalizado3, ManageLoan.ActoPersonalizadoTresToolStripMenuItem46.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ActoPersonalizadoCuatroToolStripMenuItem44.Text = oDataBase.downloadParametro(Parametros.ActoPersonalizado4, ManageLoan.ActoPersonalizadoCuatroToolStripMenuItem44.Text)
            System.Threading.Thread.Sleep(timeSpan)
            ManageLoan.ActoPersonalizadoCincoToolStripMenuItem45.Text = oDataBase.downloadParametro(Parametros.ActoPersonalizado5, ManageLoan.ActoPersonalizadoCincoToolStripMenuItem45.Text)
            ' The loan classification is loaded the same way, then copied to both the ManageLoan
            ' button and this form's menu item.
            oConfig.clasificacionDePrestamos = oDataBase.downloadParametro(Parametros.clasificacionDePrestamos, oConfig.clasificacionDePrestamos)
            ManageLoan.tipoDePrestamosBtn.Text = oConfig.clasificacionDePrestamos
            TipoDePréstamosToolStripMenuItem.Text = oConfig.clasificacionDePrestamos

        Catch ex As Exception
            debugLog(ex)
        End Try


    End Sub
#Region "Software Update"
    ''' <summary>
    ''' The limit is refreshed only after progLoaded is set, so an earlier raise leaves maxLoans
    ''' unchanged.
    ''' </summary>
    Private Sub doUpdateMaxLoans() Handles Me.updateMaxloans
        Try
            If progLoaded Then maxLoans = oPlanControl.getMaxLoans
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
#End Region
    Private Sub mostrarCompartir() Handles Me.showCompartir
        Try
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The order of steps matters. The license is checked before the loan limit is read, and the
    ''' configuration is shared with oLoans.oLoans before frmAsistencia is built from it. The
    ''' support and hosting results are then stored through saveInMemory.
    ''' </summary>
    Private Sub revisarSoporte() Handles Me.checkSoporte
        Try
            oPlanControl.checkLicencia()
            maxLoans = oPlanControl.getMaxLoans

            oLoans.oLoans.oConfig = oConfig

            oFrmAsistencia = New frmAsistencia(oLoans.oLoans, nombreEmpresa, " ")

            oFrmAsistencia.checkSupport()

            ' Hosting is checked only when the database is remote.
            If Not oConfig.isCurDataBaseLocal Then
                oFrmAsistencia.checkHosting()
            End If

            oLoans.saveInMemory(oPlanControl.getMaxLoans, oFrmAsistencia.clienteAlDia, doUPdates)

            ' prestMax joins the loan limit times 33 and clienteAlDia with "▓", then passes the
            ' result through envolver. For example, a limit of 10 with clienteAlDia True gives
            ' "330▓True" before wrapping.
            Config.curConf.prestMax = oDataBase.envolver(CStr(oPlanControl.getMaxLoans * 33) & "▓" & CStr(oFrmAsistencia.clienteAlDia))

        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handles frmAsistencia's terminate event. End stops the process immediately, without raising
    ''' the form closing events.
    ''' </summary>
    Private Sub servicioHospedajeExpirado() Handles oFrmAsistencia.terminate
        Try
            End


        Catch ex As Exception

        End Try


    End Sub

#Region "Registro"
    Private Sub regSystem()
        Try
            oFrmRegistro.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
#End Region

#Region "Activar Licencia"
    ''' <summary>
    ''' The activation dialog opens only when estaAutorizado allows activatingProgram for the
    ''' current employee role.
    ''' </summary>
    Private Sub ActivarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarToolStripMenuItem.Click
        Try
            If oLoans.estaAutorizado(Funciones.activatingProgram, oConfig.curEmpleadoCargo) Then fuctActivar()


        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' repID comes from the first spParametroID entry. Activation runs only when the dialog reports
    ''' procesoIniciado and procesado equals 654684185. Afterwards the demo flags are recomputed
    ''' from doUPdates.
    ''' </summary>
    Private Sub fuctActivar()
        Dim oFrmActivar As frmActivar = Nothing

        Dim repID As Integer = 0

        Dim activado As Boolean = False


        Try
            repID = CInt(oLoans.spParametrosTA.spParametroID(1))

            ' For repID 415, manCodeKey is set and the plan copy further down is skipped.
            If repID = 415 Then curconf.manCodeKey = True

            oFrmActivar = New frmActivar(oLoans.oLoans.coreDataCopy())

            oFrmActivar.Owner = Me
            oFrmActivar.instalacionID = repID

            oFrmActivar.txtEndFolder.Text = curConf.PresTentReg


            ' When doUPdates returns True, the user must confirm before continuing. Answering No
            ' returns early, and the Finally block still runs.
            If doUPdates() Then
                If MsgBox(curConf.curPresTentType.ToString & " ya está activado.  Asegúrese que la licencia que desea actviar sea mayor que la actual.  ¿Desea proseguir?", MsgBoxStyle.YesNo, "Activación") = MsgBoxResult.No Then
                    Return
                End If
            End If

            oDataBase.authenticatable()
            oFrmActivar.ShowDialog()


            If oFrmActivar.procesoIniciado Then

                activado = True

                ' Any other procesado value leaves the system untouched, even though
                ' procesoIniciado was True.
                If oFrmActivar.procesado = 654684185 Then


                    statusText.Text = "Un momento mientras se actualiza el sistema..."

                    ' Uses the folder text as edited in the dialog, not necessarily the
                    ' PresTentReg value placed there beforehand.
                    oDataBase.proActivation("<ACTIVATION_KEY>", oFrmActivar.txtEndFolder.Text)

                    ' Waits three seconds on the UI thread after proActivation before
                    ' spInstalacionRow is read.
                    Threading.Thread.Sleep(3000)

                    If repID <> 415 Then
                        Try
                            ' Only plans 5050505 and 5050509 are copied into oLoans' installation
                            ' row, and the configuration is then reloaded from that row. A Nothing
                            ' row or any other plan leaves both unchanged, and errors in this
                            ' block are ignored.
                            If oDataBase.spInstalacionRow IsNot Nothing AndAlso (oDataBase.spInstalacionRow.curPlan = 5050505 Or oDataBase.spInstalacionRow.curPlan = 5050509) Then
                                oLoans.spInstalacionRow.curPlan = oDataBase.spInstalacionRow.curPlan
                                oConfig.loadItems(oLoans.spInstalacionRow.ItemArray, "<CONFIG_KEY>")

                            End If
                        Catch ex As Exception

                        End Try

                    End If

                    ' Outside development machines, demoSystem becomes True when doUPdates now
                    ' returns False, and demoInstalado mirrors it.
                    If Not curConf.developingMachine Then
                        curConf.demoSystem = Not doUPdates()
                        curConf.demoInstalado = curConf.demoSystem
                    End If

                Else

                End If

            End If


        Catch ex As Exception
            debugLog(ex)
        Finally
            Try
                ' Finally always repoints oDataBase at the login's database object. Because
                ' regMessage handles oDataBase's event, this assignment also moves that handler
                ' onto the restored object.
                oDataBase = oLogin.oDataBase.oData

                If Not oFrmActivar Is Nothing Then
                    oFrmActivar = Nothing
                End If
            Catch ex As Exception

            End Try


        End Try


    End Sub

    ''' <summary>
    ''' Unlike fuctActivar, this builds frmActivar with True and skips both the already-activated
    ''' prompt and the procesoIniciado check. It calls proActivationMovil once the dialog closes.
    ''' </summary>
    Private Sub functActivarMovil()
        Dim oFrmActivar As frmActivar = Nothing

        Dim repID As Integer = 0

        Dim activado As Boolean = False


        Try
            repID = CInt(oLoans.spParametrosTA.spParametroID(1))

            oFrmActivar = New frmActivar(True)


            oFrmActivar.Owner = Me
            oFrmActivar.instalacionID = repID
            oFrmActivar.txtEndFolder.Text = curConf.PresTentReg
            oFrmActivar.ShowDialog()

            activado = True

            statusText.Text = "Un momento mientras se actualiza el sistema..."

            oDataBase.proActivationMovil("<ACTIVATION_KEY>", oFrmActivar.txtEndFolder.Text)


        Catch ex As Exception
            debugLog(ex)
        Finally
            Try
                oDataBase = oLogin.oDataBase.oData

                If Not oFrmActivar Is Nothing Then
                    oFrmActivar = Nothing
                End If
            Catch ex As Exception

            End Try


        End Try


    End Sub


    ''' <summary>
    ''' Follows the same sequence as functActivarMovil but ends in activationAPI.
    ''' </summary>
    Private Sub activarAPI()
        Dim oFrmActivar As frmActivar = Nothing

        Dim repID As Integer = 0

        Dim activado As Boolean = False


        Try
            repID = CInt(oLoans.spParametrosTA.spParametroID(1))

            oFrmActivar = New frmActivar(True)


            oFrmActivar.Owner = Me
            oFrmActivar.instalacionID = repID
            oFrmActivar.txtEndFolder.Text = curConf.PresTentReg
            oFrmActivar.ShowDialog()

            activado = True

            statusText.Text = "Un momento mientras se actualiza el sistema..."

            oDataBase.activationAPI("<ACTIVATION_KEY>", oFrmActivar.txtEndFolder.Text)


        Catch ex As Exception
            debugLog(ex)
        Finally
            Try
                oDataBase = oLogin.oDataBase.oData

                If Not oFrmActivar Is Nothing Then
                    oFrmActivar = Nothing
                End If
            Catch ex As Exception

            End Try


        End Try


    End Sub

    ''' <summary>
    ''' Follows the same sequence again but ends in activationSoporteEquipos. Its Finally block
    ''' restores oDataBase like the other activation routines.
    ''' </summary>
    Private Sub functActivarSoporteEquipos()
        Dim oFrmActivar As frmActivar = Nothing
        Dim repID As Integer = 0


        Try
            repID = CInt(oLoans.spParametrosTA.spParametroID(1))

            oFrmActivar = New frmActivar(True)

            oFrmActivar.Owner = Me
            oFrmActivar.instalacionID = repID
            oFrmActivar.txtEndFolder.Text = curConf.PresTentReg
            oFrmActivar.ShowDialog()

            statusText.Text = "Un momento mientras se actualiza el sistema..."

            oDataBase.activationSoporteEquipos("<ACTIVATION_KEY>", oFrmActivar.txtEndFolder.Text)

        Catch ex As Exception
            debugLog(ex)
        Finally
            Try
                oDataBase = oLogin.oDataBase.oData
                If Not oFrmActivar Is Nothing Then
                    oFrmActivar = Nothing
                End If
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' The message goes to the status bar. When acreditada is True, the configuration is reloaded
    ''' from the database's installation row.
    ''' </summary>
    Private Sub regMessage(msg As String, acreditada As Boolean) Handles oDataBase.regMessage
        Try
            statusText.Text = msg

            If acreditada Then
                oConfig.loadItems(oDataBase.spInstalacionRow.ItemArray, "<CONFIG_KEY>")
            End If

        Catch ex As Exception
            debugLog(ex)
        End Try


    End Sub


#End Region


End Class
