' Menu and action handlers for the loan form: each opens a modal dialog (client list, calendar,
' amount input, requests), reads the user's choice and hands it to oLoans for a report or a loan
' operation. Calendar results travel through the shared oConfig object (selectedaDate,
' selectedDate, calendarTopText) rather than through the calendar form, so the order of setting,
' showing and reading matters. Client listing and credit reporting run on background threads,
' after the state they read has been set. After a change to a loan, the ManageLoan list is
' refreshed or redistributed so it shows the new state.
Imports Debug.debugg
Imports TalteNo.precarga_table
Imports loanBase.loanManager
Imports TalteNo.DocPortes
Imports CoreBase.Reportes
Imports TalteNo.Documentos
Imports loanBase
Imports System.Data.DataTableExtensions
Imports System.Threading
Imports CoreDB.prestamosDS
Imports ProBase
Imports CoreBase
Imports coreTypes
Imports coreTypes.frmMenuMimeVik


Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

#Region "Eventos"
    ''' <summary>
    ''' Lets the user pick a client from the core data copy, then builds the client listing on a
    ''' background thread so the form stays responsive.
    ''' </summary>
    Private Sub ListaDeClientesToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ListaDeClientesToolStripMenuItem.Click
        Try
            Dim frmClientesList As New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.Cliente)
            frmClientesList.Owner = Me
            frmClientesList.ShowDialog()

            ' Cancelling the dialog ends here with a message; no thread is started.
            If frmClientesList.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' The listing only starts when the dialog returned a client ID; closing without a
            ' choice does nothing further.
            If frmClientesList.individualID <> Nothing Then
                paraGerente = True

                ' paraGerente is set before Start so the value is already in place when the work
                ' on listaDeClientesThread begins.
                listaDeClientesThread = New Threading.Thread(AddressOf oLoans.listaDeClientes)
                listaDeClientesThread.Start()
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the loans tab clears the flag that marks the loan list as the active view.
    ''' </summary>
    Private Sub TabOperaciones_Leave(sender As Object, e As System.EventArgs) Handles TabPrestamos.Leave
        enListaDePrestamos = False
    End Sub

    ''' <summary>
    ''' Opens the representative reassignment dialog modally; any error inside it is logged, not
    ''' passed on.
    ''' </summary>
    Private Sub ReasignarRepToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReasignarRepToolStripMenuItem.Click
        Try
            Dim frmAsignado As New frmAssign(Me, False)
            frmAsignado.Owner = Me
            frmAsignado.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The form is built outside the Try, so a constructor failure reaches the caller, which logs
    ''' it with displayMessages.
    ''' </summary>
    Sub someterSolicitudes()
        Dim frmSolicit As New frmSolicitud(Me)
        Try
            frmSolicit.Owner = Me
            frmSolicit.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub PréstamoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PréstamoToolStripMenuItem.Click
        Try
            someterSolicitudes()
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a start and an end day with one calendar form shown twice, then runs the general
    ''' income report over that range. Both days default to today, so if no day is picked on the
    ''' second showing, the range runs from the chosen start to today.
    ''' </summary>
    Private Sub IngresosGeneralesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IngresosGeneralesToolStripMenuItem.Click
        Try
            Dim desdeDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X
            ' The calendar reads this caption from oConfig, so it must be set before each
            ' ShowDialog.
            oConfig.calendarTopText = "Desde "

            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            ' The calendar reports a pick through oConfig, not through its own properties; without
            ' a pick the default day is kept.
            If oConfig.selectedaDate = True Then
                desdeDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            ' Switches the same calendar instance into end-date mode for its second showing.
            frmCalen.setHasta = True
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            ' Reads oConfig, not the calendar, so it still works after the Using block has
            ' disposed the form.
            If oConfig.selectedaDate = True Then
                hastaDate = oConfig.selectedDate
            End If

            ' Clears the caption so later calendars opened elsewhere do not show "Hasta ".
            oConfig.calendarTopText = ""

            Me.Refresh()

            ' Only the date range is passed; this report is not limited to the current employee.
            oLoans.IngresosGenerales(desdeDate, hastaDate)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same two-step date range as the general income report, but the earned-income report is
    ''' scoped by the current employee's office, role and ID.
    ''' </summary>
    Private Sub IngresosGanadosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Try
            Dim desdeDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X

            oConfig.calendarTopText = "Desde "
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            If oConfig.selectedaDate = True Then
                desdeDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            frmCalen.setHasta = True

            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If oConfig.selectedaDate = True Then
                hastaDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = ""
            Me.Refresh()

            oLoans.IngresosGanados(desdeDate, hastaDate, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Two-step date range, then the collected-income report, scoped by the current employee's role
    ''' and ID without an office.
    ''' </summary>
    Private Sub IngresosCobradosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IngresosCobradosToolStripMenuItem.Click

        Try
            Dim desdeDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X


            oConfig.calendarTopText = "Desde "
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            If oConfig.selectedaDate = True Then
                desdeDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            frmCalen.setHasta = True

            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If oConfig.selectedaDate = True Then
                hastaDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = ""
            Me.Refresh()

            oLoans.IngresosCobrados(desdeDate, hastaDate, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Two-step date range, then the efficiency index report for the current employee's office,
    ''' role and ID; errors are shown when displayMessages is on.
    ''' </summary>
    Private Sub indiceDeEficiencia()
        Try
            Dim desdeDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X

            oConfig.calendarTopText = "Desde "
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            If oConfig.selectedaDate = True Then
                desdeDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            frmCalen.setHasta = True

            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If oConfig.selectedaDate = True Then
                hastaDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = ""
            Me.Refresh()

            oLoans.indiceDeEficienciaReport(desdeDate, hastaDate, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Two-step date range, then the managed-loans report scoped to the current employee's office,
    ''' role and ID.
    ''' </summary>
    Sub prestamosGestionados()
        Try
            Dim desdeDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X

            oConfig.calendarTopText = "Desde "
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            If oConfig.selectedaDate = True Then
                desdeDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            frmCalen.setHasta = True

            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If oConfig.selectedaDate = True Then
                hastaDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = ""
            Me.Refresh()

            oLoans.prestamosGestionados(desdeDate, hastaDate, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Entry point for the managed-loans report from the menu.
    ''' </summary>
    Private Sub PrestamosPorMesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrestamosPorMesToolStripMenuItem.Click
        Try
            prestamosGestionados()
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Two-step date range, then the paid-off loans report scoped to the current employee's office,
    ''' role and ID.
    ''' </summary>
    Sub prestamosSaldadosReport()
        Try
            Dim desdeDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X

            oConfig.calendarTopText = "Desde "
            frmCalen.ShowDialog()
            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            If oConfig.selectedaDate = True Then
                desdeDate = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            frmCalen.setHasta = True
            frmCalen.setHasta = True
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If oConfig.selectedaDate = True Then
                hastaDate = oConfig.selectedDate
            End If


            oConfig.calendarTopText = ""
            Me.Refresh()

            oLoans.prestamosSaldados(desdeDate, hastaDate, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' No Try here; prestamosSaldadosReport catches and logs its own errors.
    ''' </summary>
    Private Sub PrestamosSaldadosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrestamosSaldadosToolStripMenuItem.Click
        prestamosSaldadosReport()
    End Sub

    ''' <summary>
    ''' Checks whether a loan still owes late fees that must be collected before this payment. The
    ''' outcome is reported only as a message: the exception is caught just below and logged, and
    ''' the caller gets no result or exception back.
    ''' </summary>
    Sub checkDescuentosMoratorios(prestamoID As String, cuotaID As Long)
        Dim prestamorow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Dim descuentosMoraInfo As DescuentosMoratorios = Nothing

        Try

            prestamorow = oLoans.retrievePrestamoRow(prestamoID)

            ' The pending late fees and the minimum to collect depend on the current employee's
            ' role.
            descuentosMoraInfo = oLoans.descuentosEnMoras(prestamorow, oConfig.curEmpleadoCargo)

            ' Both conditions must hold: pending late fees with a minimum of zero let the payment
            ' go ahead silently.
            If descuentosMoraInfo.hayMorasPendientes Then
                If descuentosMoraInfo.pagoMoratorioMinimo > 0 Then
                    ' The minimum is formatted as currency with oConfig.decimalPlaces digits, e.g.
                    ' 150 with 2 places appears as 150.00 with the culture's currency symbol.
                    Throw New Exception("Antes de proseguir con este cobro se debe cobrar por lo menos " + FormatCurrency(descuentosMoraInfo.pagoMoratorioMinimo, oConfig.decimalPlaces) + " de las moras pendietes.")

                End If
            End If

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try

    End Sub
    ''' <summary>
    ''' Starts the credit bureau report on a background thread. versionLarga and the provider are
    ''' stored on oNotificaciones first, because the thread method reads them from there.
    ''' </summary>
    Sub enviarDataCredito(versionLarga As Boolean)
        Try
            oLoans.oNotificaciones.versionLarga = versionLarga
            ' The current provider is passed along with the parameter name, and the stored
            ' parameter is taken in its place.
            oLoans.oNotificaciones.curProveedor = oLoans.downloadParametro(Parametros.ProveedorReportesCrediticios, oLoans.oNotificaciones.curProveedor)


            reporteCrediticioThread = New System.Threading.Thread(AddressOf oLoans.oNotificaciones.processReporteCrediticio)
            reporteCrediticioThread.Start()
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Cancels the late fee of one installment, shows the result text in the status bar, then
    ''' recomputes the installment distribution for that loan in ManageLoan.
    ''' </summary>
    Sub anularMora(cuotaID As Long, prestamoID As String)
        Try
            statusText.Text = oLoans.anularMora(cuotaID, prestamoID)

            ' The row is looked up again in ManageLoan's own table so the displayed installments
            ' match the change.
            ManageLoan.distributeCuotas(ManageLoan.curPrestamosTable.FindByPrestamoID(prestamoID))
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the request manager in notification-confirmation mode for approved requests, but only
    ''' for roles allowed that function; otherwise the user is told they lack authorization.
    ''' </summary>
    Private Sub RevisarSolicitudesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManejarSolicitudesToolStripMenuItem.Click
        Dim frmManejarSolicitudes As frmSolicitudes
        Try
            If oLoans.estaAutorizado(Funciones.CoreSupervisarConfirmarNotificaciones, oConfig.curEmpleadoCargo) Then
                frmManejarSolicitudes = New frmSolicitudes(Me, coreTypes.estadoDeSolicitud.Aprobada, coreTypes.startSolicitudMode.confirmacionDeNotificacion)
                frmManejarSolicitudes.Owner = Me
                frmManejarSolicitudes.Text = "Manejar Solicitudes"
                frmManejarSolicitudes.ShowDialog()
            Else
                debugg.handleMessage("El usuario " & oConfig.curUsuario & " no tine la suficiente autorización para ejercer esta función")
            End If
        Catch ex As Exception
            debugLog(ex)
        Finally
            ' The inner Try keeps the Finally from throwing when the form was never created
            ' because the user lacked authorization.
            Try
                frmManejarSolicitudes.destroy()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Confirms a notification for the loan focused in ManageLoan's list: asks for confirmation, a
    ''' date and, for some loan states, a cost, then records it and refreshes that list row.
    ''' </summary>
    Sub updateStatus(prestamoID As String)
        Try
            Dim frmIngresoMonto As CoreBase.frmInput
            Dim costoNotificacion As Decimal = 0

            Using frmCalen As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            frmIngresoMonto = New CoreBase.frmInput

            ' Answering No skips everything, including the list refresh.
            If MsgBox("Desea continuar con la confirmación de la notificación", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' Unlike the report calendars, this one is placed at the mouse position.
                frmCalen.Top = MousePosition.Y
                frmCalen.Left = MousePosition.X
                frmCalen.ShowDialog()


                If frmCalen.operacionCancelada Then
                    debugg.handleMessage("La operación ha sido cancelada")
                    Exit Sub
                End If

                ' The row is stored in oLoans.spPrestamosRow, where the notification call and the
                ' list update both read it.
                oLoans.spPrestamosRow = Me.ManageLoan.curPrestamosTable.FindByPrestamoID(Me.ManageLoan.ListPrestamos.FocusedItem.Text)

                ' The cost dialog is only shown for these Estado values; for any other state no
                ' cost is asked.
                If oLoans.spPrestamosRow.Estado = 5 Or oLoans.spPrestamosRow.Estado = 7 Or
                    oLoans.spPrestamosRow.Estado = 17 Or oLoans.spPrestamosRow.Estado = 18 Or oLoans.spPrestamosRow.Estado = 9 Then
                    frmIngresoMonto.StartPosition = FormStartPosition.CenterParent
                    frmIngresoMonto.Owner = Me
                    frmIngresoMonto.lblMonto.Text = "Costo"
                    frmIngresoMonto.ShowDialog()

                    If frmIngresoMonto.operacioCancelada Then
                        debugg.handleMessage("La operación ha sido cancelada.")
                        Exit Sub
                    End If

                End If

                ' The cost is only parsed when the input box holds text; otherwise
                ' costoNotificacion stays 0.
                If frmIngresoMonto.txtMonto.Text <> Nothing Then
                    costoNotificacion = oConfig.toDecimal(frmIngresoMonto.txtMonto.Text)
                End If

                ' Without a picked date the notification is not confirmed, but the list row is
                ' still refreshed below.
                If oConfig.selectedaDate Then
                    oLoans.oNotificaciones.confirmarNotificacion(oLoans.spPrestamosRow, oConfig.selectedDate, costoNotificacion)
                End If

                ManageLoan.updatePrestamoList(oLoans.spPrestamosRow)
            End If
            End Using

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels a loan's notification after a Yes/No prompt, then reloads the loan list and focuses
    ''' the same loan again.
    ''' </summary>
    Sub anularNotificacion(prestamoID As String)
        Try
            If MsgBox("Desea continuar con la anulación de la notificación", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.oLoans.oNotificaciones.anularNotificacion(prestamoID)

            End If

            ' The list reloads whichever answer was given.
            ManageLoan.readPrestamos()
            ' The reload leaves no focused item; the same loan is focused again for the caller.
            For Each item As ListViewItem In ManageLoan.ListPrestamos.Items
                If item.Text = prestamoID Then item.Selected = True : item.Focused = True
            Next
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the summary collections report; errors are logged.
    ''' </summary>
    Private Sub InformeResumidoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Try
            informeDeCobros()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the long version of the credit bureau report. When the credit officer e-mail parameter
    ''' is still at the default it asks for a recipient first, and cancelling that dialog stops the
    ''' report.
    ''' </summary>
    Private Sub reportarDataCredito_Click(sender As Object, e As EventArgs) Handles reportarDataCredito.Click
        Try
            ' "1" is the default passed to downloadParametro; getting it back marks the parameter
            ' as not set.
            Dim emailReporteCrediticio As String = "1"
            emailReporteCrediticio = oLoans.downloadParametro(Parametros.OficialDeCreditoEmail, emailReporteCrediticio)
            If emailReporteCrediticio = "1" Then
                Dim frmEmailReporteCrediticio As New frmEmailRecipient

                frmEmailReporteCrediticio.ShowDialog()

                If frmEmailReporteCrediticio.operacionCancelada Then
                    debugg.handleMessage("La operación ha sido cancelada por el usuario.")
                    Exit Sub

                End If

                emailReporteCrediticio = frmEmailReporteCrediticio.txtEmail.Text
            End If

            ' True selects the long version, stored on oNotificaciones before the thread starts.
            enviarDataCredito(True)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The overdue loans report takes no date range and needs no dialog.
    ''' </summary>
    Private Sub PéstamosAtrasadosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PéstamosAtrasadosToolStripMenuItem.Click
        Try
            oLoans.prestamosAtrasadosReport()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for the efficiency index report from the menu.
    ''' </summary>
    Private Sub IndiceDeEficienciaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IndiceDeEficienciaToolStripMenuItem.Click
        Try
            indiceDeEficiencia()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the notes window for a loan in the given follow-up mode, non-modally, beside this
    ''' form. Errors are logged and then thrown again, so callers see them too.
    ''' </summary>
    Sub anotaciones(prestamoRow As CoreDB.prestamosDS.spPrestamosRow, reviewMode As tipoDeSeguimientos, Optional controlBox As Boolean = True)
        Dim frmNotas As New frmAnotaciones

        Try
            ' With controlBox False the window has no title-bar close box.
            frmNotas.ControlBox = controlBox
            frmNotas.notasMode(prestamoRow.PrestamoID, prestamoRow.ClienteID, oConfig.curEmpleadoID, reviewMode, Me)

            ' The window is only shown when notes load; otherwise it is closed right away.
            If frmNotas.loadNotes Then
                frmNotas.Left = Me.Left
                frmNotas.Top = Me.Top + 30
                frmNotas.Show()
            Else
                frmNotas.Close()
            End If

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Takes an amount and then a date from the user and applies them as a late-fee discount on the
    ''' loan. It shows the result in the status bar and opens the notes window so the action can be
    ''' annotated. processDescuento is passed on to oLoans.descontarMoras.
    ''' </summary>
    Sub descontarMoras(prestamorow As CoreDB.prestamosDS.spPrestamosRow, Optional processDescuento As Boolean = True)
        Try
            Using frmCalen As New frmCalendar(oConfig, oLoans.currentTime)
            Dim frmInput As New frmInput
            Dim montoARecibir As Decimal = 0

            frmInput.Top = getcurPoint.Y
            frmInput.Left = getcurPoint.X

            frmInput.lblMonto.Text = "Monto"
            ' The amount is asked first; cancelling here ends before the calendar opens.
            frmInput.ShowDialog()

            If frmInput.operacioCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            frmCalen.Top = getcurPoint.Y
            frmCalen.Left = getcurPoint.X
            frmCalen.ShowDialog()

            If frmCalen.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            ' An amount that does not parse as Decimal skips the discount without any message,
            ' e.g. "12,5,0".
            If Decimal.TryParse(frmInput.txtMonto.Text, montoARecibir) Then
                If oConfig.selectedaDate Then
                    statusText.Text = oLoans.descontarMoras(prestamorow, montoARecibir, oConfig.selectedDate, oConfig.curEmpleadoCargo, processDescuento)

                    ' Manual follow-up mode with no close box, shown right after the discount.
                    anotaciones(prestamorow, coreTypes.tipoDeSeguimientos.manual, False)


                End If
            End If
            End Using
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
            ' Rethrown after logging so the caller sees the failure.
            Throw ex
        Finally
            Try
                ' Clears the shared date flag on every exit, cancels included, so a later dialog
                ' does not act on this date.
                oConfig.selectedaDate = False
            Catch ex As Exception

            End Try
        End Try
    End Sub


End Class
